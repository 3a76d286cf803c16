''' <summary>
''' Tests clsScanCode by writing source lines to one shared temp file, scanning it under a comment
''' style and checking the dictionaries it fills. Every test goes through Scan, which overwrites
''' that file; Dispose deletes it afterwards.
''' </summary>
Public Class ScanCodeTests
    Implements IDisposable

    Private strFile As String = Path.GetTempFileName()

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(strFile)
    End Sub

    Private Function Scan(ByVal strStyle As String, ByVal ParamArray strLines() As String) As QTC.clsScanCode
        Dim oScan As New QTC.clsScanCode
        File.WriteAllLines(strFile, strLines)
        Dim iFound As Integer = oScan.ScanDocument(strStyle, strFile)
        ' The count ScanDocument returns must equal the number of collected cases, so any mismatch
        ' fails every test.
        Assert.Equal(oScan.CaseList.Count, iFound)
        Return oScan
    End Function

    <Fact>
    Public Sub EachStyleReadsTagsOnlyFromItsOwnComments()
        Dim oStyles As String()() = {
            New String() {"VB", "x = 1 ' TESTCASE: vb case", "// TESTCASE: not vb"},
            New String() {"CPP", "x = 1; // TESTCASE: cpp case", "# TESTCASE: not cpp"},
            New String() {"FOXPRO", "* TESTCASE: foxpro case", "x = 1 && OWNER: fox", "x = 2 * 3 // TESTCASE: not foxpro"},
            New String() {"SCRIPT", "echo # TESTCASE: script case", "' TESTCASE: not script"}}

        For Each strStyle As String() In oStyles
            Dim oScan As QTC.clsScanCode = Scan(strStyle(0), strStyle.Skip(1).ToArray())
            ' Each style yields exactly one case, its text being the lowercased style name plus "
            ' case", so the line using a foreign marker must be ignored.
            Assert.Equal({strStyle(0).ToLower & " case"}, oScan.CaseList.Values.Cast(Of String).ToArray())
        Next
        Assert.Equal("fox", Scan("FOXPRO", "* TESTCASE: a", "x = 1 && OWNER: fox").OwnerList(1))
    End Sub

    <Fact>
    Public Sub FieldsBelongToTheLatestCaseWhateverTheirCase()
        ' The owner before any TESTCASE is dropped, and tag names match whatever their letter
        ' case.
        Dim oScan As QTC.clsScanCode = Scan("CPP", "// owner: nobody", "// TestCase: first", "// Owner: ann", "// TESTCASE: second", "// description: checks it", "// DesiredResults: it works")

        Assert.Equal(2, oScan.CaseList.Count)
        Assert.Equal("first", oScan.CaseList(1))
        Assert.Equal("second", oScan.CaseList(2))
        ' Keys are case numbers starting at 1, and only the first case got an owner.
        Assert.Equal({1}, oScan.OwnerList.Keys.Cast(Of Integer).ToArray())
        Assert.Equal("ann", oScan.OwnerList(1))
        Assert.Equal("checks it", oScan.DescList(2))
        Assert.Equal("it works", oScan.DesiredResult(2))
    End Sub

    <Fact>
    Public Sub CommentsWithoutTagsFindNothing()
        ' An OWNER tag with no TESTCASE before it records no case.
        Assert.Equal(0, Scan("VB", "' just a comment", "x = 1 ' OWNER: orphan").CaseList.Count)
    End Sub

End Class
