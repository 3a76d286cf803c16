Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Finds test cases in the comments of a source file. Inside a comment, TESTCASE: starts a case and
''' names it, and OWNER:, DESCRIPTION: and DESIREDRESULTS: give that field of the latest case. Each
''' tag may be in any case and carries the rest of its line.
''' </summary>
Public Class clsScanCode

    ''' <summary>The four lists are keyed alike, by the case's number in the file counted from 1.</summary>
    Public CaseList As New Hashtable
    Public OwnerList As New Hashtable
    Public DescList As New Hashtable
    Public DesiredResult As New Hashtable

    ''' <summary>
    ''' strStyle is "VB" (after '), "CPP" (after //), "FOXPRO" (a line starting with *, or after &amp;&amp;)
    ''' or "SCRIPT" (after #). Returns the number of cases found.
    ''' </summary>
    Public Function ScanDocument(ByVal strStyle As String, ByVal strFile As String) As Integer

        Dim strCommentPattern As String
        Dim oComment As Match
        Dim oTag As Match
        Dim iCase As Integer = 0

        Select Case strStyle
            Case "VB"
                strCommentPattern = "'(?<text>.*)"
            Case "CPP"
                strCommentPattern = "//(?<text>.*)"
            Case "FOXPRO"
                strCommentPattern = "^\s*\*(?<text>.*)|&&(?<text>.*)"
            Case Else
                strCommentPattern = "#(?<text>.*)"
        End Select

        For Each strLine As String In File.ReadAllLines(strFile)

            oComment = Regex.Match(strLine, strCommentPattern)
            If oComment.Success Then

                oTag = Regex.Match(oComment.Groups("text").Value, "\b(TESTCASE|OWNER|DESCRIPTION|DESIREDRESULTS):(.*)", RegexOptions.IgnoreCase)
                If oTag.Success Then

                    ' A field tag before the first TESTCASE: belongs to no case and is dropped.
                    Select Case oTag.Groups(1).Value.ToUpper
                        Case "TESTCASE"
                            iCase += 1
                            CaseList(iCase) = oTag.Groups(2).Value.Trim
                        Case "OWNER"
                            If iCase > 0 Then OwnerList(iCase) = oTag.Groups(2).Value.Trim
                        Case "DESCRIPTION"
                            If iCase > 0 Then DescList(iCase) = oTag.Groups(2).Value.Trim
                        Case "DESIREDRESULTS"
                            If iCase > 0 Then DesiredResult(iCase) = oTag.Groups(2).Value.Trim
                    End Select

                End If

            End If

        Next

        Return iCase

    End Function

End Class
