''' <summary>
''' Answers the modal dialogs that the program opens while a test runs, in order: each action gets
''' the next modal form that appears. Captions lists the title of every dialog that was answered.
''' </summary>
Friend Class DialogAnswers
    Implements IDisposable

    Private WithEvents oTimer As New Timer With {.Interval = 100}
    Private oActions As New Queue(Of Action(Of Form))
    Private oAnswered As New List(Of Form)
    Public Captions As New List(Of String)

    Public Sub New(ByVal ParamArray oAnswers() As Action(Of Form))
        For Each oAnswer As Action(Of Form) In oAnswers
            oActions.Enqueue(oAnswer)
        Next
        oTimer.Start()
    End Sub

    ''' <summary>Runs oAction with its dialogs answered in order, and returns their titles.</summary>
    Public Shared Function Captured(ByVal oAction As Action, ByVal ParamArray oAnswers() As Action(Of Form)) As String()
        Using oDialogs As New DialogAnswers(oAnswers)
            oAction()
            Return oDialogs.Captions.ToArray()
        End Using
    End Function

    ''' <summary>Clicks the button whose text, without its mnemonic, is strText.</summary>
    Public Shared Function Click(ByVal strText As String) As Action(Of Form)
        Return Sub(oForm) FindButton(oForm, strText).PerformClick()
    End Function

    ''' <summary>Accepts a file dialog with strFile in its name box.</summary>
    Public Shared Function ChooseFile(ByVal strFile As String) As Action(Of Form)
        Return Sub(oForm)
                   FindControl(oForm, Function(c) c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = strFile
                   oForm.AcceptButton.PerformClick()
               End Sub
    End Function

    Public Shared Function FindButton(ByVal oParent As Control, ByVal strText As String) As Button
        Return CType(FindControl(oParent, Function(c) TypeOf c Is Button AndAlso c.Text.Replace("&", "") = strText), Button)
    End Function

    Public Shared Function FindControl(ByVal oParent As Control, ByVal oTest As Func(Of Control, Boolean)) As Control
        For Each oChild As Control In oParent.Controls
            If oTest(oChild) Then Return oChild
            Dim oFound As Control = FindControl(oChild, oTest)
            If oFound IsNot Nothing Then Return oFound
        Next
        Return Nothing
    End Function

    Private Sub oTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles oTimer.Tick
        For Each oForm As Form In Application.OpenForms
            If oForm.Modal AndAlso oForm.Visible AndAlso Not oAnswered.Contains(oForm) AndAlso oActions.Count > 0 Then
                oAnswered.Add(oForm)
                Captions.Add(oForm.Text)
                oActions.Dequeue()(oForm)
                Exit For
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        oTimer.Dispose()
        Assert.Empty(oActions)
    End Sub

End Class
