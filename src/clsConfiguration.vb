Imports System.IO
Imports System.Xml

''' <summary>
''' The editor's settings, kept in the plain XML file qtcconfig.xml beside the program.
''' </summary>
Public Class clsConfiguration

    Public CasePrefix As String = "TC"
    ''' <summary>Index into the forms' ImageList1 of the icon that new cases and unknown results get.</summary>
    Public IconDefault As Integer = 0
    ''' <summary>"" when no file is opened at start. Otherwise "SAVELAST", "NEW" or the path of the last file.</summary>
    Public LoadFile As String = ""
    Public LoginForName As Boolean = False
    ''' <summary>Maps each testing status text to the index of its icon in ImageList1.</summary>
    Public TestingValues As New Hashtable

    Private strConfigFile As String = Path.Combine(Path.GetDirectoryName(GetType(clsConfiguration).Assembly.Location), "qtcconfig.xml")

    Public Sub LoadConfiguration()

        Dim xmlConfig As New XmlDocument

        xmlConfig.Load(strConfigFile)

        CasePrefix = xmlConfig.SelectSingleNode("/CONFIG/CASEPREFIX").InnerText
        IconDefault = CInt(xmlConfig.SelectSingleNode("/CONFIG/ICONDEFAULT").InnerText)
        LoadFile = xmlConfig.SelectSingleNode("/CONFIG/LOADFILE").InnerText
        LoginForName = CBool(xmlConfig.SelectSingleNode("/CONFIG/LOGINFORNAME").InnerText)

        TestingValues.Clear()
        For Each xmlValue As XmlNode In xmlConfig.SelectNodes("/CONFIG/TESTINGVALUES/VALUE")
            TestingValues.Add(xmlValue.InnerText, CInt(xmlValue.Attributes.GetNamedItem("ICON").Value))
        Next

    End Sub

    Public Sub SaveConfiguration()

        Dim oWriter As XmlWriter = XmlWriter.Create(strConfigFile, New XmlWriterSettings With {.Indent = True})

        oWriter.WriteStartElement("CONFIG")
        oWriter.WriteElementString("CASEPREFIX", CasePrefix)
        oWriter.WriteElementString("ICONDEFAULT", CStr(IconDefault))
        oWriter.WriteElementString("LOADFILE", LoadFile)
        oWriter.WriteElementString("LOGINFORNAME", CStr(LoginForName))
        oWriter.WriteStartElement("TESTINGVALUES")
        For Each oEntry As DictionaryEntry In TestingValues
            oWriter.WriteStartElement("VALUE")
            oWriter.WriteAttributeString("ICON", CStr(oEntry.Value))
            oWriter.WriteString(CStr(oEntry.Key))
            oWriter.WriteEndElement()
        Next
        oWriter.WriteEndElement()
        oWriter.WriteEndElement()
        oWriter.Close()

    End Sub

End Class
