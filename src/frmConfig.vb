' A settings dialog that loads a clsConfiguration when it opens and shows its case prefix, default
' icon, testing values and two flags in controls. Testing values and LoadFile change on clsConfig
' at once as the user edits them, while prefix, owner flag and icon are copied over in
' btnOK_Click. This form calls SaveConfiguration only from btnOK_Click.
Partial Public Class frmConfig

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private clsConfig As New clsConfiguration

    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        clsConfig.LoadConfiguration()
        txtPrefix.Text = clsConfig.CasePrefix
        ' Maximum is Count - 1, so a scroll value is a direct image index.
        hsImage.Maximum = ImageList1.Images.Count - 1
        hsImage.Minimum = 0
        hsImage.Value = 0
        pbImage.Image = ImageList1.Images(hsImage.Value)

        hsImage2.Maximum = ImageList1.Images.Count - 1
        hsImage2.Minimum = 0
        ' IconDefault must lie from 0 to Count - 1, or setting Value throws.
        hsImage2.Value = clsConfig.IconDefault
        pbImage2.Image = ImageList1.Images(hsImage2.Value)
        'load testing values
        Dim myEnumerator As System.Collections.IDictionaryEnumerator = clsConfig.TestingValues.GetEnumerator()
        While (myEnumerator.MoveNext())
            ' Each key becomes the item text and its value the image index, so a value of 2 shows
            ' the third image.
            lvTstValues.Items.Add(CStr(myEnumerator.Key), CInt(myEnumerator.Value))
        End While
        ' Any non-blank LoadFile counts as checked; if this changes the box's state,
        ' cbLastFile_CheckedChanged rewrites LoadFile to "SAVELAST" or blank.
        If clsConfig.LoadFile.Trim <> "" Then
            cbLastFile.Checked = True
        Else
            cbLastFile.Checked = False
        End If
        cbOwner.Checked = clsConfig.LoginForName
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        clsConfig.CasePrefix = txtPrefix.Text
        clsConfig.LoginForName = cbOwner.Checked
        clsConfig.IconDefault = hsImage2.Value
        clsConfig.SaveConfiguration()
        Me.Close()
    End Sub

    Private Sub btnAddValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddValue.Click
        Try
            ' Adding to TestingValues first means a duplicate key throws before the list view
            ' changes, so both stay in step.
            clsConfig.TestingValues.Add(txtValueToAdd.Text, hsImage.Value)
            lvTstValues.Items.Add(txtValueToAdd.Text, hsImage.Value)
            txtValueToAdd.Clear()
        Catch exc As Exception
            MessageBox.Show("You have entered a duplicate or invalid value, please try again", _
                            "ERROR Adding Key")
        End Try

    End Sub

    Private Sub btnDeleteValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteValue.Click
        ' Only the first selected item is removed, and only if its text is a key in TestingValues.
        If lvTstValues.SelectedItems.Count > 0 AndAlso lvTstValues.SelectedItems.Item(0).Index <> -1 Then
            If (clsConfig.TestingValues.ContainsKey(lvTstValues.Items(lvTstValues.SelectedItems.Item(0).Index).Text)) Then
                clsConfig.TestingValues.Remove(lvTstValues.Items(lvTstValues.SelectedItems.Item(0).Index).Text)
                lvTstValues.Items.Remove(lvTstValues.Items(lvTstValues.SelectedItems.Item(0).Index))
            End If
        End If
    End Sub

    Private Sub cbLastFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLastFile.CheckedChanged
        If cbLastFile.Checked Then
            ' The "SAVELAST" marker is kept on clsConfig and stored only when OK saves.
            clsConfig.LoadFile = "SAVELAST"
        Else
            clsConfig.LoadFile = ""
        End If
    End Sub

    Private Sub hsImage_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsImage.Scroll
        ' hsImage picks the image for new testing values; hsImage2 picks the default icon.
        pbImage.Image = ImageList1.Images(hsImage.Value)
    End Sub

    Private Sub hsImage2_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsImage2.Scroll
        pbImage2.Image = ImageList1.Images(hsImage2.Value)
    End Sub
End Class
