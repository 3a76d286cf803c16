''' <summary>
''' Tests clsCheckVersion.CheckVersion against a PAD file written to a fresh temporary file, which
''' Dispose deletes. Against 1.0.0, only 1.2.0 counts as newer, while an equal 1.0.0 and an older
''' 0.9 do not. Both read-back fields are set whatever the outcome, and text that is not XML gives
''' False.
''' </summary>
Public Class CheckVersionTests
    Implements IDisposable

    Private strPad As String = Path.GetTempFileName()

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(strPad)
    End Sub

    <Theory>
    <InlineData("1.2.0", True)>
    <InlineData("1.0.0", False)>
    <InlineData("0.9", False)>
    Public Sub OnlyANewerListedVersionIsAnUpdate(ByVal strListed As String, ByVal bNewer As Boolean)
        File.WriteAllText(strPad, "<XML_DIZ_INFO><Program_Info><Program_Version>" & strListed & "</Program_Version></Program_Info>" &
                          "<Web_Info><Download_URLs><Primary_Download_URL>http://example.test/qtc.zip</Primary_Download_URL></Download_URLs></Web_Info></XML_DIZ_INFO>")
        Dim oCheck As New QTC.clsCheckVersion

        Assert.Equal(bNewer, oCheck.CheckVersion("1.0.0", strPad))
        Assert.Equal(strListed, oCheck.ListedVersion)
        Assert.Equal("http://example.test/qtc.zip", oCheck.PrimaryDownloadURL)
    End Sub

    <Fact>
    Public Sub AnUnreadablePadFileIsNoUpdate()
        File.WriteAllText(strPad, "not xml")

        Assert.False(New QTC.clsCheckVersion().CheckVersion("1.0.0", strPad))
    End Sub

End Class
