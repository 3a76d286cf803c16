' Stand-in for the NetSpell spell checker library, which no package registry here serves. It holds
' only what QTC calls and hands the checking on to the WeCantSpell.Hunspell package, with the en_US
' dictionary of Debian's hunspell-en-us package.
Imports System.Text.RegularExpressions
Imports WeCantSpell.Hunspell

Namespace NetSpell.SpellChecker

    Public Class SpellingEventArgs
        Inherits EventArgs

        Public ReadOnly Word As String
        ''' <summary>Where the word starts in the text as it stands when the event is raised.</summary>
        Public ReadOnly TextIndex As Integer

        Public Sub New(ByVal strWord As String, ByVal iTextIndex As Integer)
            Word = strWord
            TextIndex = iTextIndex
        End Sub
    End Class

    Public Class ReplaceWordEventArgs
        Inherits SpellingEventArgs

        Public ReadOnly ReplacementWord As String

        Public Sub New(ByVal strWord As String, ByVal iTextIndex As Integer, ByVal strReplacement As String)
            MyBase.New(strWord, iTextIndex)
            ReplacementWord = strReplacement
        End Sub
    End Class

    Public Class Spelling

        Public Const DictionaryFile As String = "/usr/share/hunspell/en_US.dic"
        Private Shared oWordList As WordList

        Public Text As String = ""

        Public Event DeletedWord(ByVal sender As Object, ByVal e As SpellingEventArgs)
        Public Event ReplacedWord(ByVal sender As Object, ByVal e As ReplaceWordEventArgs)

        ''' <summary>
        ''' Offers each word the dictionary lacks in a modal dialog. Replace and Delete change Text
        ''' and raise their event, Ignore goes on, Cancel ends the check.
        ''' </summary>
        Public Sub SpellCheck()
            Dim oWordPattern As New Regex("\p{L}+('\p{L}+)*")
            Dim oMatch As Match
            Dim iStart As Integer = 0

            If oWordList Is Nothing Then oWordList = WordList.CreateFromFiles(DictionaryFile)

            oMatch = oWordPattern.Match(Text, iStart)
            While oMatch.Success
                iStart = oMatch.Index + oMatch.Length
                If Not oWordList.Check(oMatch.Value) Then
                    Dim strSuggestion As String = ""
                    For Each strWord As String In oWordList.Suggest(oMatch.Value)
                        strSuggestion = strWord
                        Exit For
                    Next
                    Select Case AskUser(oMatch.Value, strSuggestion)
                        Case DialogResult.Yes
                            Text = Text.Remove(oMatch.Index, oMatch.Length).Insert(oMatch.Index, strSuggestion)
                            iStart = oMatch.Index + strSuggestion.Length
                            RaiseEvent ReplacedWord(Me, New ReplaceWordEventArgs(oMatch.Value, oMatch.Index, strSuggestion))
                        Case DialogResult.No
                            Text = Text.Remove(oMatch.Index, oMatch.Length)
                            iStart = oMatch.Index
                            RaiseEvent DeletedWord(Me, New SpellingEventArgs(oMatch.Value, oMatch.Index))
                        Case DialogResult.Cancel
                            Exit Sub
                    End Select
                End If
                oMatch = oWordPattern.Match(Text, iStart)
            End While
        End Sub

        ''' <summary>
        ''' Shows the word with its suggestion in an editable box. Yes is Replace, No is Delete,
        ''' Ignore is Ignore and Cancel is Cancel. strSuggestion comes back as the user left it.
        ''' </summary>
        Private Function AskUser(ByVal strWord As String, ByRef strSuggestion As String) As DialogResult
            Dim oForm As New Form
            Dim txtReplacement As New TextBox
            Dim iButton As Integer = 0

            oForm.Text = "Check Spelling"
            oForm.FormBorderStyle = FormBorderStyle.FixedDialog
            oForm.StartPosition = FormStartPosition.CenterParent
            oForm.ClientSize = New Size(340, 90)
            oForm.Controls.Add(New Label With {.Text = "Not in dictionary: " & strWord, .Location = New Point(8, 8), .Size = New Size(320, 16)})
            txtReplacement.Location = New Point(8, 28)
            txtReplacement.Size = New Size(320, 20)
            txtReplacement.Text = strSuggestion
            oForm.Controls.Add(txtReplacement)
            For Each oPair As Object() In New Object()() {New Object() {"Replace", DialogResult.Yes}, New Object() {"Ignore", DialogResult.Ignore}, New Object() {"Delete", DialogResult.No}, New Object() {"Cancel", DialogResult.Cancel}}
                oForm.Controls.Add(New Button With {.Text = CStr(oPair(0)), .DialogResult = CType(oPair(1), DialogResult), .Location = New Point(8 + iButton * 82, 58), .Size = New Size(76, 24)})
                iButton += 1
            Next

            AskUser = oForm.ShowDialog()
            strSuggestion = txtReplacement.Text
            oForm.Dispose()
        End Function

    End Class

End Namespace
