Partial Public Class frmConfig
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabConfig As System.Windows.Forms.TabControl
    Friend WithEvents tabPgMain As System.Windows.Forms.TabPage
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPrefix As System.Windows.Forms.TextBox
    Friend WithEvents tabPgStatus As System.Windows.Forms.TabPage
    Friend WithEvents txtValueToAdd As System.Windows.Forms.TextBox
    Friend WithEvents btnAddValue As System.Windows.Forms.Button
    Friend WithEvents btnDeleteValue As System.Windows.Forms.Button
    Friend WithEvents cbLastFile As System.Windows.Forms.CheckBox
    Friend WithEvents cbOwner As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents hsImage As System.Windows.Forms.HScrollBar
    Friend WithEvents pbImage As System.Windows.Forms.PictureBox
    Friend WithEvents lvTstValues As System.Windows.Forms.ListView
    Friend WithEvents hsImage2 As System.Windows.Forms.HScrollBar
    Friend WithEvents pbImage2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmConfig))
        Me.tabConfig = New System.Windows.Forms.TabControl()
        Me.tabPgMain = New System.Windows.Forms.TabPage()
        Me.cbOwner = New System.Windows.Forms.CheckBox()
        Me.cbLastFile = New System.Windows.Forms.CheckBox()
        Me.txtPrefix = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabPgStatus = New System.Windows.Forms.TabPage()
        Me.hsImage = New System.Windows.Forms.HScrollBar()
        Me.pbImage = New System.Windows.Forms.PictureBox()
        Me.btnDeleteValue = New System.Windows.Forms.Button()
        Me.btnAddValue = New System.Windows.Forms.Button()
        Me.txtValueToAdd = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lvTstValues = New System.Windows.Forms.ListView()
        Me.hsImage2 = New System.Windows.Forms.HScrollBar()
        Me.pbImage2 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.tabConfig.SuspendLayout()
        Me.tabPgMain.SuspendLayout()
        Me.tabPgStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabConfig
        '
        Me.tabConfig.Controls.Add(Me.tabPgMain)
        Me.tabConfig.Controls.Add(Me.tabPgStatus)
        Me.tabConfig.Location = New System.Drawing.Point(2, 3)
        Me.tabConfig.Name = "tabConfig"
        Me.tabConfig.SelectedIndex = 0
        Me.tabConfig.Size = New System.Drawing.Size(446, 257)
        Me.tabConfig.TabIndex = 0
        '
        'tabPgMain
        '
        Me.tabPgMain.Controls.Add(Me.Label3)
        Me.tabPgMain.Controls.Add(Me.hsImage2)
        Me.tabPgMain.Controls.Add(Me.pbImage2)
        Me.tabPgMain.Controls.Add(Me.cbOwner)
        Me.tabPgMain.Controls.Add(Me.cbLastFile)
        Me.tabPgMain.Controls.Add(Me.txtPrefix)
        Me.tabPgMain.Controls.Add(Me.Label1)
        Me.tabPgMain.Location = New System.Drawing.Point(4, 22)
        Me.tabPgMain.Name = "tabPgMain"
        Me.tabPgMain.Size = New System.Drawing.Size(438, 231)
        Me.tabPgMain.TabIndex = 0
        Me.tabPgMain.Text = "General"
        '
        'cbOwner
        '
        Me.cbOwner.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbOwner.Location = New System.Drawing.Point(13, 54)
        Me.cbOwner.Name = "cbOwner"
        Me.cbOwner.Size = New System.Drawing.Size(199, 17)
        Me.cbOwner.TabIndex = 3
        Me.cbOwner.Text = "Use My Login For Case Owner"
        '
        'cbLastFile
        '
        Me.cbLastFile.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbLastFile.Location = New System.Drawing.Point(13, 35)
        Me.cbLastFile.Name = "cbLastFile"
        Me.cbLastFile.Size = New System.Drawing.Size(199, 17)
        Me.cbLastFile.TabIndex = 2
        Me.cbLastFile.Text = "Load Last File At Startup"
        '
        'txtPrefix
        '
        Me.txtPrefix.Location = New System.Drawing.Point(146, 11)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(66, 20)
        Me.txtPrefix.TabIndex = 1
        Me.txtPrefix.Text = "TC"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(13, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Case Prefix"
        '
        'tabPgStatus
        '
        Me.tabPgStatus.Controls.Add(Me.hsImage)
        Me.tabPgStatus.Controls.Add(Me.pbImage)
        Me.tabPgStatus.Controls.Add(Me.btnDeleteValue)
        Me.tabPgStatus.Controls.Add(Me.btnAddValue)
        Me.tabPgStatus.Controls.Add(Me.txtValueToAdd)
        Me.tabPgStatus.Controls.Add(Me.lvTstValues)
        Me.tabPgStatus.Location = New System.Drawing.Point(4, 22)
        Me.tabPgStatus.Name = "tabPgStatus"
        Me.tabPgStatus.Size = New System.Drawing.Size(438, 231)
        Me.tabPgStatus.TabIndex = 1
        Me.tabPgStatus.Text = "Testing Status"
        '
        'hsImage
        '
        Me.hsImage.LargeChange = 1
        Me.hsImage.Location = New System.Drawing.Point(7, 198)
        Me.hsImage.Name = "hsImage"
        Me.hsImage.Size = New System.Drawing.Size(59, 20)
        Me.hsImage.TabIndex = 6
        '
        'pbImage
        '
        Me.pbImage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbImage.Location = New System.Drawing.Point(78, 198)
        Me.pbImage.Name = "pbImage"
        Me.pbImage.Size = New System.Drawing.Size(20, 20)
        Me.pbImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbImage.TabIndex = 5
        Me.pbImage.TabStop = False
        '
        'btnDeleteValue
        '
        Me.btnDeleteValue.Location = New System.Drawing.Point(360, 197)
        Me.btnDeleteValue.Name = "btnDeleteValue"
        Me.btnDeleteValue.TabIndex = 4
        Me.btnDeleteValue.Text = "Delete"
        '
        'btnAddValue
        '
        Me.btnAddValue.Location = New System.Drawing.Point(280, 197)
        Me.btnAddValue.Name = "btnAddValue"
        Me.btnAddValue.TabIndex = 3
        Me.btnAddValue.Text = "Add"
        '
        'txtValueToAdd
        '
        Me.txtValueToAdd.Location = New System.Drawing.Point(99, 198)
        Me.txtValueToAdd.Name = "txtValueToAdd"
        Me.txtValueToAdd.Size = New System.Drawing.Size(173, 20)
        Me.txtValueToAdd.TabIndex = 2
        Me.txtValueToAdd.Text = ""
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(372, 266)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(291, 266)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'lvTstValues
        '
        Me.lvTstValues.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvTstValues.LargeImageList = Me.ImageList1
        Me.lvTstValues.Location = New System.Drawing.Point(7, 5)
        Me.lvTstValues.MultiSelect = False
        Me.lvTstValues.Name = "lvTstValues"
        Me.lvTstValues.Size = New System.Drawing.Size(427, 185)
        Me.lvTstValues.SmallImageList = Me.ImageList1
        Me.lvTstValues.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvTstValues.TabIndex = 9
        Me.lvTstValues.View = System.Windows.Forms.View.Details
        '
        'hsImage2
        '
        Me.hsImage2.LargeChange = 1
        Me.hsImage2.Location = New System.Drawing.Point(331, 11)
        Me.hsImage2.Name = "hsImage2"
        Me.hsImage2.Size = New System.Drawing.Size(59, 20)
        Me.hsImage2.TabIndex = 8
        '
        'pbImage2
        '
        Me.pbImage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbImage2.Location = New System.Drawing.Point(402, 11)
        Me.pbImage2.Name = "pbImage2"
        Me.pbImage2.Size = New System.Drawing.Size(20, 20)
        Me.pbImage2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbImage2.TabIndex = 7
        Me.pbImage2.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(229, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Default Icon"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Testing Status Values"
        Me.ColumnHeader1.Width = 423
        '
        'frmConfig
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(452, 295)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabConfig)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(372, 324)
        Me.Name = "frmConfig"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "QTC Configuration"
        Me.tabConfig.ResumeLayout(False)
        Me.tabPgMain.ResumeLayout(False)
        Me.tabPgStatus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
