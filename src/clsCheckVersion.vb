Imports System.Xml

''' <summary>
''' Reads a PAD file (XML_DIZ_INFO) and tells whether the version it lists is newer than the one
''' running.
''' </summary>
Public Class clsCheckVersion

    Public ListedVersion As String = ""
    Public PrimaryDownloadURL As String = ""

    ''' <summary>
    ''' Sets ListedVersion and PrimaryDownloadURL from the PAD file at strPadURL and returns True
    ''' when the listed version is newer than strCurrentVersion. An unreadable file gives False.
    ''' </summary>
    Public Function CheckVersion(ByVal strCurrentVersion As String, ByVal strPadURL As String) As Boolean

        Dim xmlPad As New XmlDocument

        Try
            xmlPad.Load(strPadURL)
            ListedVersion = xmlPad.SelectSingleNode("/XML_DIZ_INFO/Program_Info/Program_Version").InnerText.Trim
            PrimaryDownloadURL = xmlPad.SelectSingleNode("/XML_DIZ_INFO/Web_Info/Download_URLs/Primary_Download_URL").InnerText.Trim
            Return New Version(ListedVersion) > New Version(strCurrentVersion)
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine(ex)
            Return False
        End Try

    End Function

End Class
