' Edits a set of test cases kept as TESTCASE elements under a CASES root in an XML document, never
' editing the user's file directly. Opening a file copies it to a temp working copy. Each add,
' save, delete or import writes that copy, and LoadFile then reloads it to rebuild the list. Save
' and Save As copy the working copy back over the user's file. Each list row's text "ID :: name"
' is the key back into the XML: selecting, saving and deleting split it on " :: " and look up the
' TESTCASE by ID. bEntryChanged tracks unsaved field edits, bModified tracks unsaved document
' changes, and iNewIndex and iCurrentEntry carry the row to keep selected across a reload.
Option Strict Off
Option Explicit On
Imports System.Xml
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.IO
Imports System.Environment
Imports System.Security.Principal


Public Class frmCase

    ''' <summary>
    ''' In-memory form of the temp working copy. LoadFile fills it, and every editing handler saves
    ''' it back to strLoadedXML.
    ''' </summary>
    Dim xmlCaseDoc As New XmlDocument
    ''' <summary>
    ''' Holds two different kinds of result: the TESTCASE list after LoadFile, and the child
    ''' elements of one case in the save and select handlers. Its meaning depends on which method
    ''' set it last.
    ''' </summary>
    Dim xmlCases As XmlNodeList
    ''' <summary>
    ''' Scratch node shared by several methods and also used as their For Each loop variable. Each
    ''' method sets it before reading it, so no value carries between calls.
    ''' </summary>
    Dim xmlCurrentNode As XmlNode

    ''' <summary>
    ''' Path of the temp working copy. It is empty until a file is opened or created, and several
    ''' handlers stop early while it is empty.
    ''' </summary>
    Dim strLoadedXML As String
    ''' <summary>
    ''' The user's file that the working copy is saved to. "" or "NEW" means no file has been chosen
    ''' yet, which sends Save on to Save As.
    ''' </summary>
    Dim strActiveFile As String = ""
    Dim clsConfig As New clsConfiguration

    ''' <summary>
    ''' True while the working copy differs from strActiveFile. It is cleared only after a copy back
    ''' in Save or Save As, so cancelling Save As leaves it set.
    ''' </summary>
    Dim bModified As Boolean = False
    ''' <summary>
    ''' Set by the TextChanged handlers of the entry fields. Filling the fields from code fires
    ''' those handlers too, so LoadFile and lvCases_SelectedIndexChanged reset it after filling.
    ''' </summary>
    Dim bEntryChanged As Boolean = False

    ''' <summary>
    ''' Row whose case is shown in the fields. btnSave_Click and btnDelete_Click act on this row
    ''' rather than on the current selection.
    ''' </summary>
    Dim iCurrentEntry As Integer

    ''' <summary>
    ''' Normally -1. While set, LoadFile reselects this row after a reload, and
    ''' lvCases_SelectedIndexChanged returns at once, so a reload during a save neither prompts nor
    ''' refills the fields.
    ''' </summary>
    Dim iNewIndex As Integer = -1

    ''' <summary>
    ''' Spell checker whose DeletedWord and ReplacedWord events write corrections back into
    ''' oLastObject.
    ''' </summary>
    Private WithEvents objSpell As New NetSpell.SpellChecker.Spelling
    ''' <summary>
    ''' Rich text box that last had focus. It is late bound (Option Strict Off), so Text and Select
    ''' are called without a cast. It stays Nothing until one of the boxes has had focus.
    ''' </summary>
    Private oLastObject As Object

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Reads the settings, then reopens the configured start-up file through a temp working copy.
    ''' The tabs stay disabled until LoadFile finds at least one case.
    ''' </summary>
    Private Sub frmCase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call clsConfig.LoadConfiguration()
        Me.tabEntry.Enabled = False

        ' "SAVELAST" and "NEW" are configuration keywords, not paths. Only a real path to a file that
        ' still exists is opened at start.
        If Me.clsConfig.LoadFile.Trim <> "" And Me.clsConfig.LoadFile <> "SAVELAST" And Me.clsConfig.LoadFile <> "NEW" And File.Exists(Me.clsConfig.LoadFile) Then

            Me.strActiveFile = Me.clsConfig.LoadFile

            Me.Text = "QTC - " & Me.strActiveFile

            ' GetTempFileName creates an empty file. Copying over it with overwrite on means edits
            ' reach only the copy until the user saves.
            Me.strLoadedXML = System.IO.Path.GetTempFileName()
            File.Copy(Me.strActiveFile, Me.strLoadedXML, True)
            Me.LoadFile(Me.strLoadedXML)
        End If

    End Sub

    Private Sub rtDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtDesc.KeyPress
        ' These boxes accept tabs, so Tab is caught here to move to the next page instead of
        ' inserting a tab.
        If e.KeyChar = ControlChars.Tab Then
            Me.tabEntry.SelectedIndex = 1
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Tab in the desired-results box moves to the third tab page instead of inserting a tab.
    ''' </summary>
    Private Sub rtDesired_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtDesired.KeyPress
        If e.KeyChar = ControlChars.Tab Then
            Me.tabEntry.SelectedIndex = 2
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Tab in the history box moves focus to the Save button, ending the tab order.
    ''' </summary>
    Private Sub rtHistory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtHistory.KeyPress
        If e.KeyChar = ControlChars.Tab Then
            Me.btnSave.Select()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The pending entry is offered for saving first, because LoadFile clears the fields afterwards
    ''' and would lose unsaved edits. With no document open, both AddNewNode and LoadFile return at
    ''' once.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Me.AskToSaveEntry(sender, e)

        AddNewNode(Me.strLoadedXML)

        Call LoadFile(Me.strLoadedXML)

    End Sub

    ''' <summary>
    ''' Builds a TESTCASE from a template, gives it the first free ID, appends it under CASES and
    ''' saves the working copy. The caller must run LoadFile to show it. strCaseDesc becomes the
    ''' name attribute (default "New Case"), strCaseDetail goes into DESCRIPTION, and the other
    ''' texts fill DESIREDRESULTS and OWNER.
    ''' </summary>
    Private Sub AddNewNode(ByVal strXMLFile As String, Optional ByVal strCaseDesc As String = "", Optional ByVal strCaseOwner As String = "", Optional ByVal strCaseDetail As String = "", Optional ByVal strCaseResult As String = "")

        Dim xmlTemplate As New XmlDocument
        Dim i As Integer = 0
        Dim bFound As Boolean = False

        Dim oFrag As XmlDocumentFragment
        Dim oTmpNode As XmlNode
        Dim oTmpList As XmlNodeList

        ' No working copy means no document is open.
        If strXMLFile = "" Then Exit Sub

        Me.bModified = True
        Me.Text = "QTC - *" & Me.strActiveFile

        ' Caller texts go inside CDATA sections, so markup characters in them are stored as text
        ' rather than parsed.
        xmlTemplate.LoadXml("<TESTCASE ID='' name=''>" & _
                        "<DESCRIPTION><![CDATA[ " & strCaseDetail & " ]]></DESCRIPTION>" & _
                        "<FUNCTIONTEST><![CDATA[ ]]></FUNCTIONTEST>" & _
                        "<ENVIRONMENT></ENVIRONMENT>" & _
                        "<DESIREDRESULTS><![CDATA[" & strCaseResult & " ]]></DESIREDRESULTS>" & _
                        "<TESTSETUP><![CDATA[ ]]></TESTSETUP>" & _
                        "<TESTEXECUTION><![CDATA[ ]]></TESTEXECUTION>" & _
                        "<TESTRESULT ICON=''><![CDATA[ ]]></TESTRESULT>" & _
                        "<HISTORY></HISTORY>" & _
                        "<OWNER><![CDATA[" & strCaseOwner & " ]]></OWNER>" & _
                        "</TESTCASE>")

        ' The element belongs to the template document. It is placed in a fragment, and ImportNode
        ' with deep set to True copies it into xmlCaseDoc.
        oFrag = xmlTemplate.CreateDocumentFragment()
        oFrag.AppendChild(xmlTemplate.SelectSingleNode("/TESTCASE"))

        While Not bFound
            Me.xmlCurrentNode = Me.xmlCaseDoc.SelectSingleNode("/CASES/TESTCASE[@ID=" & ControlChars.Quote & Me.clsConfig.CasePrefix & i.ToString.Trim.PadLeft(5, "0") & ControlChars.Quote & "]/*")

            If Me.xmlCurrentNode Is Nothing Then
                bFound = True
            Else
                i = i + 1
            End If
        End While


        oTmpNode = oFrag.SelectSingleNode("/TESTCASE/TESTRESULT")
        ' New cases start with the configured default icon index.
        oTmpNode.Attributes.GetNamedItem("ICON").Value = CStr(Me.clsConfig.IconDefault)

        oTmpNode = oFrag.SelectSingleNode("/TESTCASE")
        oTmpNode.Attributes.GetNamedItem("ID").Value = clsConfig.CasePrefix & i.ToString.Trim.PadLeft(5, "0")
        oTmpNode.Attributes.GetNamedItem("name").Value = CStr(IIf(strCaseDesc = "", "New Case", strCaseDesc))

        ' The case is appended under the root CASES element, which CreateBlankXML writes for new
        ' documents.
        Me.xmlCurrentNode = Me.xmlCaseDoc.SelectSingleNode("/CASES")

        Me.xmlCurrentNode.AppendChild(Me.xmlCaseDoc.ImportNode(oFrag, True))

        Me.xmlCaseDoc.Save(strXMLFile)

    End Sub

    ''' <summary>
    ''' Parses the file into xmlCaseDoc and rebuilds the list with one row per TESTCASE, using its
    ''' TESTRESULT ICON value as the image index. On a missing file or a parse error it shows a
    ''' message and returns with the earlier document and list left as they were.
    ''' </summary>
    Private Sub LoadFile(ByVal strXMLFile As String)

        ' loads the designated xml file, reads nodes for test cases and populates the listview

        Dim i As Integer
        Dim oNode As IEnumerator

        If strXMLFile = "" Then Exit Sub

        If Not System.IO.File.Exists(strXMLFile) Then
            MessageBox.Show("File Not Found: " & strXMLFile, "Error Loading File")
            Exit Sub
        End If

        Try
            Me.xmlCaseDoc.Load(strXMLFile)
            Me.xmlCases = Me.xmlCaseDoc.SelectNodes("/CASES/TESTCASE")
        Catch e As Exception
            MessageBox.Show("Error Loading XML: " & strXMLFile, "Error Loading File")
            Exit Sub
        End Try

        ' When the start-up setting is not blank, it is replaced with strActiveFile and saved, so
        ' the next start can reopen this document.
        If Me.clsConfig.LoadFile.Trim <> "" Then

            Me.clsConfig.LoadFile = Me.strActiveFile
            Me.clsConfig.SaveConfiguration()

        End If

        ' Clearing the fields also refills the result combo from the current TestingValues.
        Me.ClearInputFields()

        Me.lvCases.Items.Clear()

        ' An empty document leaves no row to select, so the tabs are disabled.
        If Me.xmlCases.Count = 0 Then
            Me.tabEntry.Enabled = False
            Exit Sub
        End If

        Me.tabEntry.Enabled = True

        For Each Me.xmlCurrentNode In Me.xmlCases

            oNode = Me.xmlCurrentNode.ChildNodes.GetEnumerator()

            While oNode.MoveNext

                ' Only the first TESTRESULT child is read. A missing or non-numeric ICON falls to
                ' the catch and uses image 0.
                If oNode.Current.Name = "TESTRESULT" Then

                    Try

                        i = CInt(oNode.Current.attributes.Getnameditem("ICON").Value)

                    Catch e As Exception

                        i = 0

                    End Try

                    Exit While

                End If

            End While

            ' This row text is the key that other handlers split on " :: ". Example: ID TC00003
            ' with name "Login" becomes "TC00003 :: Login".
            Me.lvCases.Items.Add(Me.xmlCurrentNode.Attributes.GetNamedItem("ID").Value & " :: " & Me.xmlCurrentNode.Attributes.GetNamedItem("name").Value, i)

            oNode = Nothing
            i = 0

        Next

        ' Clearing the fields fired the TextChanged handlers, so the flag is reset only
        ' afterwards.
        Me.bEntryChanged = False

        ' Selecting a row raises SelectedIndexChanged. With iNewIndex set, that handler returns
        ' early and the saved row stays selected. Otherwise row 0 is selected and the handler
        ' fills the fields from it.
        If Me.iNewIndex <> -1 Then

            Me.lvCases.Items(Me.iNewIndex).Selected = True
            Me.iCurrentEntry = Me.iNewIndex

        Else

            Me.lvCases.Items(0).Selected = True
            Me.iCurrentEntry = 0

        End If
    End Sub

    ''' <summary>
    ''' Writes the fields into the case shown at iCurrentEntry, saves and reloads the working copy,
    ''' then calls the selection handler to refill the fields from the reloaded document.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim i As Integer
        Dim oException As Exception
        Dim oException2 As Exception

        If Me.lvCases.Items.Count = 0 Then Exit Sub

        ' The selected row is stored in iNewIndex so that LoadFile reselects it and the selection
        ' handler stays quiet during the reload.
        Me.iNewIndex = Me.lvCases.SelectedItems(0).Index

        Me.bModified = True
        Me.Text = "QTC - *" & Me.strActiveFile

        Dim strNodeList As String()

        ' iCurrentEntry is used here, not the selection: when called from
        ' lvCases_SelectedIndexChanged, the selection has already moved to a new row while the
        ' fields still hold the old case.
        strNodeList = Split(Me.lvCases.Items(Me.iCurrentEntry).Text, " :: ")

        ' The ID and name attributes sit on the parent TESTCASE of the first child element. Both
        ' are taken from txtCase and txtShortDesc, so editing txtCase renames the case's ID.
        Me.xmlCases = Me.xmlCaseDoc.SelectNodes("/CASES/TESTCASE[@ID=" & ControlChars.Quote & strNodeList(0) & ControlChars.Quote & "]" & "/*")
        Me.xmlCases.Item(0).ParentNode.Attributes.GetNamedItem("ID").Value = Me.txtCase.Text.Trim
        Me.xmlCases.Item(0).ParentNode.Attributes.GetNamedItem("name").Value = Me.txtShortDesc.Text.Trim

        For Each Me.xmlCurrentNode In Me.xmlCases

            Select Case Me.xmlCurrentNode.Name

                Case "DESCRIPTION"

                    ' Line feeds are stored as the literal text "<BR>" inside CDATA, and the
                    ' selection handler turns "<BR>" back into CrLf. Example: "a" LF "b" is stored
                    ' as "a<BR>b" and shown again as "a" CrLf "b".
                    Me.xmlCurrentNode.InnerXml = "<![CDATA[" & Me.rtDesc.Text.Replace(ControlChars.Lf, "<BR>") & "]]>"

                Case "FUNCTIONTEST"

                    Me.xmlCurrentNode.InnerXml = "<![CDATA[" & Me.rtFunction.Text.Replace(ControlChars.Lf, "<BR>") & "]]>"

                Case "ENVIRONMENT"

                    ' ENVIRONMENT and HISTORY start without CDATA in the template; setting
                    ' InnerXml here gives them a CDATA section.
                    Me.xmlCurrentNode.InnerXml = "<![CDATA[" & Me.rtEnvironment.Text.Replace(ControlChars.Lf, "<BR>") & "]]>"

                Case "DESIREDRESULTS"

                    Me.xmlCurrentNode.InnerXml = "<![CDATA[" & Me.rtDesired.Text.Replace(ControlChars.Lf, "<BR>") & "]]>"

                Case "TESTSETUP"

                    Me.xmlCurrentNode.InnerXml = "<![CDATA[" & Me.rtTesting.Text.Replace(ControlChars.Lf, "<BR>") & "]]>"

                Case "TESTEXECUTION"

                    Me.xmlCurrentNode.InnerXml = "<![CDATA[" & Me.rtExecution.Text.Replace(ControlChars.Lf, "<BR>") & "]]>"

                Case "TESTRESULT"

                    Me.xmlCurrentNode.InnerXml = "<![CDATA[" & Me.cmbTestList.Text.Replace(ControlChars.Lf, "<BR>") & "]]>"

                    ' The icon index is looked up in TestingValues by the chosen result text. Text
                    ' that is not a key, such as typed text, gets IconDefault.
                    If Me.clsConfig.TestingValues.ContainsKey(Me.cmbTestList.Text.Replace(ControlChars.Lf, "<BR>")) Then

                        i = CInt(Me.clsConfig.TestingValues.Item(Me.cmbTestList.Text.Replace(ControlChars.Lf, "<BR>")))

                    Else

                        i = Me.clsConfig.IconDefault

                    End If

                    ' When TESTRESULT has no ICON attribute, GetNamedItem returns Nothing and
                    ' setting Value throws. The catch then creates the attribute and sets it.
                    Try
                        Me.xmlCurrentNode.Attributes.GetNamedItem("ICON").Value = CStr(i)
                    Catch oException
                        System.Diagnostics.Debug.WriteLine(oException)
                        Try

                            Me.xmlCurrentNode.Attributes.SetNamedItem(Me.xmlCaseDoc.CreateAttribute("ICON"))

                            Me.xmlCurrentNode.Attributes.GetNamedItem("ICON").Value = CStr(i)
                        Catch oException2
                            System.Diagnostics.Debug.WriteLine(oException2)
                        End Try
                    End Try

                Case "HISTORY"

                    Me.xmlCurrentNode.InnerXml = "<![CDATA[" & Me.rtHistory.Text.Replace(ControlChars.Lf, "<BR>") & "]]>"

                Case "OWNER"

                    Me.xmlCurrentNode.InnerXml = "<![CDATA[" & Me.txtOwner.Text.Replace(ControlChars.Lf, "<BR>") & "]]>"

            End Select

        Next

        ' Saving and reloading updates the row text when the ID or name has changed.
        Me.xmlCaseDoc.Save(Me.strLoadedXML)

        LoadFile(Me.strLoadedXML)

        ' iNewIndex is reset before the call below so the handler does not exit early and refills
        ' the fields from the reloaded document. LoadFile has already cleared bEntryChanged, so no
        ' prompt appears.
        Me.iNewIndex = -1

        Me.lvCases_SelectedIndexChanged(sender, e)

        Me.tabEntry.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Opens the user's saved file, not the working copy, with the shell "open" verb, so the
    ''' program associated with that file type shows it. A document without a chosen file must go
    ''' through Save As first.
    ''' </summary>
    Private Sub MenuItem11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem11.Click

        Dim oInfo As ProcessStartInfo

        If Me.strLoadedXML = "" Then

            MessageBox.Show("No Case document has been opened", "Error Running File")
            Exit Sub

        End If

        If Me.strActiveFile = "" Or Me.strActiveFile = "NEW" Then

            If MessageBox.Show("You must save your file before creating reports.  Would you like to do that now?", "Reporting Error", MessageBoxButtons.YesNo) = DialogResult.Yes Then

                Me.MenuItem4_Click(sender, e)

                ' Save As may have been cancelled, leaving no file to open.
                If Me.strActiveFile = "" Or Me.strActiveFile = "NEW" Then Exit Sub

            Else

                Exit Sub

            End If

        End If

        oInfo = New ProcessStartInfo

        oInfo.Verb = "open"
        oInfo.WindowStyle = ProcessWindowStyle.Normal
        oInfo.FileName = Me.strActiveFile
        oInfo.UseShellExecute = True

        Process.Start(oInfo)

    End Sub

    ''' <summary>
    ''' Removes the case shown at iCurrentEntry after confirmation, then saves and reloads the
    ''' working copy. LoadFile then selects row 0, or disables the tabs when no case remains.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim strNodeList As String()

        ' With no rows there is nothing to delete.
        If Me.lvCases.Items.Count < 1 Then

            Me.tabEntry.Enabled = False
            Exit Sub

        End If

        If MessageBox.Show("Are you sure you want to remove this test case?" & ControlChars.CrLf & ControlChars.CrLf & "This can not be undone!", "Confirm Test Case Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

            Me.bModified = True
            Me.Text = "QTC - *" & Me.strActiveFile

            strNodeList = Split(Me.lvCases.Items(Me.iCurrentEntry).Text, " :: ")

            Me.xmlCurrentNode = Me.xmlCaseDoc.SelectSingleNode("/CASES/TESTCASE[@ID=" & ControlChars.Quote & strNodeList(0) & ControlChars.Quote & "]")

            Me.xmlCurrentNode.ParentNode.RemoveChild(Me.xmlCurrentNode)

            Me.xmlCaseDoc.Save(Me.strLoadedXML)

            Me.LoadFile(Me.strLoadedXML)

        End If

    End Sub

    ''' <summary>
    ''' Empties every entry field and refills the result combo with the keys of TestingValues.
    ''' Setting Text fires the TextChanged handlers, so callers must reset bEntryChanged afterwards.
    ''' </summary>
    Private Sub ClearInputFields()

        Me.txtCase.Text = ""
        Me.txtShortDesc.Text = ""
        Me.txtOwner.Text = ""
        Me.rtDesc.Text = ""
        Me.rtFunction.Text = ""
        Me.rtEnvironment.Text = ""
        Me.rtDesired.Text = ""
        Me.rtTesting.Text = ""
        Me.rtExecution.Text = ""
        Me.rtHistory.Text = ""

        Dim oEnum As IDictionaryEnumerator

        oEnum = Me.clsConfig.TestingValues.GetEnumerator()

        Me.cmbTestList.Items.Clear()

        While oEnum.MoveNext

            Me.cmbTestList.Items.Add(oEnum.Key)

        End While

    End Sub

    ''' <summary>
    ''' Asks to save an edited entry before LoadFile clears the fields. With no case listed there is
    ''' no entry to save.
    ''' </summary>
    Private Sub AskToSaveEntry(ByVal sender As Object, ByVal e As System.EventArgs)

        If Me.bEntryChanged And Me.lvCases.Items.Count > 0 Then

            If MessageBox.Show("Entry has changed, save changes?", "Save Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                Me.btnSave_Click(sender, e)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Asks to save a changed document before its working copy is replaced. Returns False when the
    ''' user agreed but then cancelled the Save As dialog, so the caller stops.
    ''' </summary>
    Private Function AskToSaveFile(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean

        If Me.bModified Then

            If MessageBox.Show("File has been changed, would you like to save it first?", "File Not Saved", MessageBoxButtons.YesNo) = DialogResult.Yes Then

                ' Save goes on to Save As when strActiveFile is "" or "NEW", so the user may still
                ' cancel at the dialog.
                Me.MenuItem3_Click(sender, e)

                ' Still modified if the user cancelled the Save As dialog.
                Return Not Me.bModified

            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Reloads the settings after the modal dialog closes, so a new prefix, icon or result list
    ''' takes effect. The combo shows the new results only after the next ClearInputFields.
    ''' </summary>
    Private Sub MenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem8.Click

        Dim oForm As New frmConfig

        oForm.ShowDialog()

        Call clsConfig.LoadConfiguration()

    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A right click shows the signature menu. Its items act on oLastObject, which this box set
    ''' when it took focus.
    ''' </summary>
    Private Sub rtHistory_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtHistory.MouseUp

        If e.Button = MouseButtons.Right Then

            Me.cmnuHistory.Show(Me, New System.Drawing.Point(e.X, e.Y))

        End If

    End Sub

    ''' <summary>
    ''' Opening replaces the working copy, so an unsaved document is offered for saving first, and
    ''' the whole open is abandoned if that save is cancelled.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        If Not Me.AskToSaveFile(sender, e) Then Exit Sub

        If Me.ofdMain.ShowDialog() <> DialogResult.OK Then Exit Sub

        If Me.ofdMain.FileName <> "" Then

            Me.strActiveFile = Me.ofdMain.FileName

            Me.Text = "QTC - " & Me.strActiveFile

            ' The user's file is copied to a fresh temp file, which becomes the working copy.
            Me.strLoadedXML = System.IO.Path.GetTempFileName()
            File.Copy(Me.strActiveFile, Me.strLoadedXML, True)
            Me.LoadFile(Me.strLoadedXML)

        End If
    End Sub

    ''' <summary>
    ''' Offers to save the pending entry into the working copy, then copies the working copy to the
    ''' user's file, or runs Save As when no file has been chosen.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click

        If Me.bEntryChanged Then

            If MessageBox.Show("Entry has changed, save changes?", "Save Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                Me.btnSave_Click(sender, e)

            End If

        End If

        ' "" and "NEW" both mean the document has never been saved to a file the user chose.
        If Me.strLoadedXML <> "" And (Me.strActiveFile = "" Or Me.strActiveFile = "NEW") Then

            Me.MenuItem4_Click(sender, e)

        ElseIf Me.strLoadedXML <> "" And Me.strActiveFile <> "" Then

            File.Copy(Me.strLoadedXML, Me.strActiveFile, True)
            Me.bModified = False
            Me.Text = "QTC - " & Me.strActiveFile

        End If

    End Sub

    ''' <summary>
    ''' Asks for a target path, copies the working copy there and makes that path the active file.
    ''' bModified is cleared only when the dialog returns OK, which callers check to see whether the
    ''' save happened.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click

        If Me.bEntryChanged Then

            If MessageBox.Show("Entry has changed, save changes?", "Save Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                Me.btnSave_Click(sender, e)

            End If

        End If

        If Me.strLoadedXML = "" Then Exit Sub

        If Me.sfdMain.ShowDialog() <> DialogResult.OK Then Exit Sub

        If Me.sfdMain.FileName <> "" Then

            Me.strActiveFile = Me.sfdMain.FileName

            File.Copy(Me.strLoadedXML, Me.strActiveFile, True)
            Me.bModified = False
            Me.Text = "QTC - " & Me.strActiveFile

        End If

    End Sub

    ''' <summary>
    ''' Writes an empty CASES document. Its stylesheet instruction points to defaultview.xsl in the
    ''' program's folder, found by upper-casing the executable path and removing the executable's
    ''' file name.
    ''' </summary>
    Private Sub CreateBlankXML(ByVal strFileToCreate As String)

        Dim sw As StreamWriter = File.CreateText(strFileToCreate)

        sw.WriteLine("<?xml-stylesheet type='text/xsl' href='" & Application.ExecutablePath.ToUpper.Replace("QTC.EXE", "") & "defaultview.xsl'?>")
        sw.WriteLine("<CASES>")
        sw.WriteLine("</CASES>")
        sw.Close()

    End Sub

    ''' <summary>
    ''' A new document has no file yet: strActiveFile becomes "NEW" and bModified is set, so closing
    ''' or reporting asks for a save location.
    ''' </summary>
    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click

        If Not Me.AskToSaveFile(sender, e) Then Exit Sub

        Me.strActiveFile = "NEW"
        Me.bEntryChanged = False
        Me.bModified = True
        Me.Text = "QTC - " & Me.strActiveFile

        Me.strLoadedXML = System.IO.Path.GetTempFileName()

        CreateBlankXML(Me.strLoadedXML)

        LoadFile(strLoadedXML)

        System.Diagnostics.Debug.WriteLine(Me.strLoadedXML)

    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Dim oAbout As New frmAbout

        oAbout.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the help page kept in the program's folder with the program associated with its type.
    ''' </summary>
    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click

        Dim oInfo As ProcessStartInfo

        oInfo = New ProcessStartInfo

        oInfo.Verb = "open"
        oInfo.WindowStyle = ProcessWindowStyle.Normal
        oInfo.FileName = Application.ExecutablePath.ToUpper.Replace("QTC.EXE", "") & "qtchelp.html"
        oInfo.UseShellExecute = True

        Process.Start(oInfo)

    End Sub

    ''' <summary>
    ''' Opens the site address with the default browser through the shell.
    ''' </summary>
    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click

        Dim oInfo As ProcessStartInfo

        oInfo = New ProcessStartInfo

        oInfo.Verb = "open"
        oInfo.WindowStyle = ProcessWindowStyle.Normal
        oInfo.FileName = "http://www.devsite.example"
        oInfo.UseShellExecute = True

        Process.Start(oInfo)

    End Sub

    ''' <summary>
    ''' Answering Yes runs Save As. If that dialog is cancelled, bModified stays True and the close
    ''' is cancelled. Answering No closes without saving.
    ''' </summary>
    Private Sub frmCase_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Me.bModified Then

            If MessageBox.Show("File has been changed would you like save before exiting?", "File Not Saved", MessageBoxButtons.YesNo) = DialogResult.Yes Then

                Me.MenuItem4_Click(sender, e)

                If Me.bModified Then
                    e.Cancel = True
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Copies a case file into a new temp .XML file whose first line is a stylesheet instruction
    ''' for summary.xsl or, for any other report name, defaultview.xsl. Returns the new path. The
    ''' source's first line is skipped, so a file written by CreateBlankXML keeps one stylesheet
    ''' line.
    ''' </summary>
    Public Function ReportCopy(ByVal strFileName As String, ByVal strReport As String) As String

        Dim srSource As StreamReader
        Dim swReport As StreamWriter
        Dim tmpFileName As String

        srSource = New StreamReader(File.OpenRead(strFileName))

        ' Example: "C:\TEMP\TMP1A.TMP" becomes "C:\TEMP\TMP1A.XML". The whole path is upper-cased.
        ' GetTempFileName creates the .TMP file, which is deleted at once since only its name is
        ' used, so the loop only checks that the .XML name is free.
        tmpFileName = Path.GetTempFileName()
        File.Delete(tmpFileName)
        tmpFileName = tmpFileName.ToUpper.Replace(".TMP", ".XML")

        Do While (System.IO.File.Exists(tmpFileName))
            tmpFileName = Path.GetTempFileName()
            File.Delete(tmpFileName)
            tmpFileName = tmpFileName.ToUpper.Replace(".TMP", ".XML")
        Loop

        ' The name was checked to be free, so AppendText creates a new file.
        swReport = File.AppendText(tmpFileName)

        Select Case strReport

            Case "SUMMARY"
                swReport.WriteLine("<?xml-stylesheet type='text/xsl' href='" & Application.ExecutablePath.ToUpper.Replace("QTC.EXE", "") & "summary.xsl'?>")

            Case Else
                swReport.WriteLine("<?xml-stylesheet type='text/xsl' href='" & Application.ExecutablePath.ToUpper.Replace("QTC.EXE", "") & "defaultview.xsl'?>")

        End Select

        srSource.ReadLine()

        swReport.Write(srSource.ReadToEnd())

        swReport.Close()
        srSource.Close()

        Return tmpFileName

    End Function

    ''' <summary>
    ''' Asks clsCheckVersion whether a newer version is listed. If so, it offers to open the listed
    ''' download address, and if not, it shows both version numbers.
    ''' </summary>
    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        Dim oCheckVer As New clsCheckVersion

        If oCheckVer.CheckVersion(System.Windows.Forms.Application.ProductVersion, "http://www.devsite.example/qtc_pad_file.xml") Then

            If MessageBox.Show("Version " & oCheckVer.ListedVersion & " is now available.  Would you like to download it now?", "New Version Available!", MessageBoxButtons.YesNo) = DialogResult.Yes Then

                Dim oInfo As ProcessStartInfo

                oInfo = New ProcessStartInfo

                oInfo.Verb = "open"
                oInfo.WindowStyle = ProcessWindowStyle.Normal

                ' The address comes from a file read over plain HTTP, so only a web address is handed
                ' to the shell.
                Dim oUri As Uri = Nothing

                If Uri.TryCreate(oCheckVer.PrimaryDownloadURL, UriKind.Absolute, oUri) AndAlso (oUri.Scheme = Uri.UriSchemeHttp Or oUri.Scheme = Uri.UriSchemeHttps) Then

                    oInfo.FileName = oUri.AbsoluteUri

                End If

                oInfo.UseShellExecute = True

                ' Nothing is started when the listed address was not a valid http or https
                ' address.
                If oInfo.FileName <> "" Then Process.Start(oInfo)

            End If

        Else

            MessageBox.Show("You seem to be running the latest version.  " & ControlChars.CrLf & ControlChars.CrLf & "Current Version: " & oCheckVer.ListedVersion & ", Your Version: " & Application.ProductVersion, "No New Update Available")

        End If

    End Sub

    ''' <summary>
    ''' These TextChanged handlers mark the entry as edited. Code that fills the fields triggers
    ''' them too, which is why the flag is reset after every fill.
    ''' </summary>
    Private Sub txtCase_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCase.TextChanged
        Me.bEntryChanged = True
    End Sub

    Private Sub txtShortDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShortDesc.TextChanged
        Me.bEntryChanged = True
    End Sub

    Private Sub txtOwner_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOwner.TextChanged
        Me.bEntryChanged = True
    End Sub


    Private Sub rtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtDesc.TextChanged
        Me.bEntryChanged = True
    End Sub

    Private Sub rtFunction_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtFunction.TextChanged
        Me.bEntryChanged = True
    End Sub

    Private Sub rtEnvironment_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtEnvironment.TextChanged
        Me.bEntryChanged = True
    End Sub

    Private Sub rtDesired_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtDesired.TextChanged
        Me.bEntryChanged = True
    End Sub

    Private Sub rtTesting_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtTesting.TextChanged
        Me.bEntryChanged = True
    End Sub

    Private Sub rtExecution_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtExecution.TextChanged
        Me.bEntryChanged = True
    End Sub

    ''' <summary>
    ''' Only a change of list selection counts as an edit here; typed text in the combo does not
    ''' raise this event.
    ''' </summary>
    Private Sub cmbTestList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTestList.SelectedIndexChanged
        Me.bEntryChanged = True
    End Sub

    Private Sub rtHistory_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtHistory.TextChanged
        Me.bEntryChanged = True
    End Sub

    ''' <summary>
    ''' The text of the last focused box is copied into the checker, and corrections come back
    ''' through its events. Failures, such as no box having had focus yet, go only to debug output.
    ''' </summary>
    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click

        Try
            Me.objSpell.Text = Me.oLastObject.Text
            Me.objSpell.SpellCheck()
        Catch ex As Exception
            Debug.WriteLine(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the flagged word at the checker's index, then restores the user's earlier selection.
    ''' The checker's text was copied from this box, so its indexes match the box's text.
    ''' </summary>
    Private Sub objSpell_DeletedWord(ByVal sender As Object, ByVal e As NetSpell.SpellChecker.SpellingEventArgs) Handles objSpell.DeletedWord

        Dim iStart As Integer
        Dim iLen As Integer

        iStart = Me.oLastObject.SelectionStart
        iLen = Me.oLastObject.SelectionLength

        Me.oLastObject.Select(e.TextIndex, e.Word.Length)
        Me.oLastObject.SelectedText = ""

        ' Deletion can leave the old selection running past the end of the text, in which case
        ' only the start is kept. Example: text of 20 characters with a selection at 14 of length
        ' 5; deleting a 4-letter word leaves 16 characters, and since 14 + 5 > 16 the call becomes
        ' Select(14, 0).
        If iStart + iLen > Me.oLastObject.Text.Length Then

            iLen = 0

        End If

        Me.oLastObject.Select(iStart, iLen)

    End Sub

    ''' <summary>
    ''' Swaps the flagged word for the replacement at the checker's index, then restores the earlier
    ''' selection. The length check only takes effect when the replacement shortened the text past
    ''' the old selection's end.
    ''' </summary>
    Private Sub objSpell_ReplacedWord(ByVal sender As Object, ByVal e As NetSpell.SpellChecker.ReplaceWordEventArgs) Handles objSpell.ReplacedWord

        Dim iStart As Integer
        Dim iLen As Integer

        iStart = Me.oLastObject.SelectionStart
        iLen = Me.oLastObject.SelectionLength

        Me.oLastObject.Select(e.TextIndex, e.Word.Length)
        Me.oLastObject.SelectedText = e.ReplacementWord

        If iStart + iLen > Me.oLastObject.Text.Length Then

            iLen = 0

        End If

        Me.oLastObject.Select(iStart, iLen)

    End Sub

    ''' <summary>
    ''' GotFocus and LostFocus both point oLastObject at this box, so it still names the last used
    ''' rich text box while a menu has focus.
    ''' </summary>
    Private Sub rtDesc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtDesc.LostFocus

        Me.oLastObject = Me.rtDesc

    End Sub

    Private Sub rtDesc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtDesc.GotFocus

        Me.oLastObject = Me.rtDesc

    End Sub

    Private Sub rtFunction_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtFunction.GotFocus

        Me.oLastObject = Me.rtFunction

    End Sub

    Private Sub rtFunction_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtFunction.LostFocus

        Me.oLastObject = Me.rtFunction

    End Sub

    Private Sub rtEnvironment_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtEnvironment.GotFocus

        Me.oLastObject = Me.rtEnvironment

    End Sub

    Private Sub rtEnvironment_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtEnvironment.LostFocus

        Me.oLastObject = Me.rtEnvironment

    End Sub

    Private Sub rtDesired_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtDesired.GotFocus

        Me.oLastObject = Me.rtDesired

    End Sub

    Private Sub rtDesired_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtDesired.LostFocus

        Me.oLastObject = Me.rtDesired

    End Sub

    Private Sub rtTesting_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtTesting.LostFocus

        Me.oLastObject = Me.rtTesting

    End Sub

    Private Sub rtTesting_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtTesting.GotFocus

        Me.oLastObject = Me.rtTesting

    End Sub

    Private Sub rtExecution_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtExecution.LostFocus

        Me.oLastObject = Me.rtExecution

    End Sub

    Private Sub rtExecution_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtExecution.GotFocus

        Me.oLastObject = Me.rtExecution

    End Sub

    Private Sub rtHistory_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtHistory.GotFocus

        Me.oLastObject = Me.rtHistory

    End Sub

    Private Sub rtHistory_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtHistory.LostFocus

        Me.oLastObject = Me.rtHistory

    End Sub

    ''' <summary>
    ''' Returns the current Windows account name, or with no argument that name followed by the
    ''' local date and time in brackets and " - ", as a header for a signed note.
    ''' </summary>
    Private Function GetLoginSignature(Optional ByVal bJustName As Boolean = False) As String

        If bJustName Then
            Return WindowsIdentity.GetCurrent.Name
        Else
            Return WindowsIdentity.GetCurrent.Name & " [ " & Now.ToString & " ] - "
        End If

    End Function

    ''' <summary>
    ''' Fills a blank owner with the account name when the LoginForName setting is on. This fires
    ''' TextChanged and so marks the entry as edited.
    ''' </summary>
    Private Sub txtOwner_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOwner.GotFocus

        If Me.txtOwner.Text.Trim = "" And Me.clsConfig.LoginForName Then

            Me.txtOwner.Text = Me.GetLoginSignature(True)
        End If

    End Sub

    ''' <summary>
    ''' The same signature menu is shown for each rich text box, and its items act on oLastObject.
    ''' </summary>
    Private Sub rtDesc_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtDesc.MouseUp

        If e.Button = MouseButtons.Right Then

            Me.cmnuHistory.Show(Me, New System.Drawing.Point(e.X, e.Y))

        End If

    End Sub

    Private Sub rtExecution_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtExecution.MouseUp

        If e.Button = MouseButtons.Right Then

            Me.cmnuHistory.Show(Me, New System.Drawing.Point(e.X, e.Y))

        End If

    End Sub

    Private Sub rtTesting_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtTesting.MouseUp

        If e.Button = MouseButtons.Right Then

            Me.cmnuHistory.Show(Me, New System.Drawing.Point(e.X, e.Y))

        End If

    End Sub

    Private Sub rtDesired_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtDesired.MouseUp

        If e.Button = MouseButtons.Right Then

            Me.cmnuHistory.Show(Me, New System.Drawing.Point(e.X, e.Y))

        End If

    End Sub

    Private Sub rtEnvironment_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtEnvironment.MouseUp

        If e.Button = MouseButtons.Right Then

            Me.cmnuHistory.Show(Me, New System.Drawing.Point(e.X, e.Y))

        End If

    End Sub

    Private Sub rtFunction_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtFunction.MouseUp

        If e.Button = MouseButtons.Right Then

            Me.cmnuHistory.Show(Me, New System.Drawing.Point(e.X, e.Y))

        End If

    End Sub

    ''' <summary>
    ''' Puts a signature line at the top of the box. The caret lands at the end of the signature,
    ''' before the line break. Example: a 30-character signature puts it at 30.
    ''' </summary>
    Private Sub MenuItem12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem12.Click

        Dim strSignature As String

        strSignature = GetLoginSignature()

        Me.oLastObject.Text = strSignature & ControlChars.CrLf & Me.oLastObject.Text

        Me.oLastObject.SelectionStart = Len(strSignature)

    End Sub

    ''' <summary>
    ''' Adds the signature on a new line at the end and moves the caret to the end of the text.
    ''' </summary>
    Private Sub MenuItem19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem19.Click

        Dim strSignature As String

        strSignature = GetLoginSignature()

        Me.oLastObject.Text = Me.oLastObject.Text & ControlChars.CrLf & strSignature

        Me.oLastObject.SelectionStart = Me.oLastObject.text.length

    End Sub

    ''' <summary>
    ''' Inserts a line break and a signature at the caret. Example: with the caret at 10 and a
    ''' 30-character signature, the text becomes text[0..10] + CrLf + signature + rest, and the
    ''' caret is set to 40.
    ''' </summary>
    Private Sub MenuItem20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem20.Click

        Dim iLoc As Integer
        Dim strSignature As String

        strSignature = GetLoginSignature()

        iLoc = Me.oLastObject.SelectionStart

        Me.oLastObject.Text = Me.oLastObject.Text.substring(0, iLoc) & ControlChars.CrLf & strSignature & Me.oLastObject.Text.substring(iLoc)

        Me.oLastObject.SelectionStart = iLoc + Len(strSignature)

    End Sub

    ''' <summary>
    ''' Runs the same spell check as the other menu item.
    ''' </summary>
    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        MenuItem17_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Fills the fields from the selected case after offering to save edits to the case shown
    ''' before. The ID and name come from the row text; the other fields come from the case's child
    ''' elements.
    ''' </summary>
    Private Sub lvCases_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvCases.SelectedIndexChanged

        Dim strNodeList As String()

        If Me.lvCases.SelectedItems.Count = 0 Then Exit Sub

        ' btnSave_Click's reload is under way, and it refills the fields itself once done.
        If Me.iNewIndex <> -1 Then

            Exit Sub

        End If

        ' On Yes, btnSave_Click saves the old case through iCurrentEntry, still the previous row,
        ' reloads, and reselects this row. On No, the edits are dropped. In both cases the fields
        ' are filled below from the selected row.
        If Me.bEntryChanged Then

            If MessageBox.Show("Entry has changed, save changes?", "Save Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                Me.iNewIndex = Me.lvCases.SelectedItems(0).Index

                Me.btnSave_Click(sender, e)

                Me.iNewIndex = -1
                Me.iCurrentEntry = Me.lvCases.SelectedItems(0).Index

            End If

        Else

            Me.iNewIndex = -1
            Me.iCurrentEntry = Me.lvCases.SelectedItems(0).Index

        End If

        strNodeList = Split(Me.lvCases.Items(Me.lvCases.SelectedItems(0).Index).Text, " :: ")

        ' A row whose ID no longer matches a case with child elements disables the tabs instead of
        ' filling them.
        Me.xmlCases = Me.xmlCaseDoc.SelectNodes("/CASES/TESTCASE[@ID=" & ControlChars.Quote & strNodeList(0) & ControlChars.Quote & "]" & "/*")

        Me.ClearInputFields()

        If Me.xmlCases.Count > 0 Then

            Me.iCurrentEntry = Me.lvCases.SelectedItems(0).Index

            Me.tabEntry.Enabled = True

            Me.txtCase.Text = strNodeList(0)
            Me.txtShortDesc.Text = strNodeList(1)

            For Each Me.xmlCurrentNode In Me.xmlCases

                Select Case Me.xmlCurrentNode.Name

                    Case "DESCRIPTION"

                        ' Reverses the "<BR>" encoding applied by btnSave_Click, restoring line
                        ' breaks.
                        Me.rtDesc.Text = Me.xmlCurrentNode.InnerText.Replace("<BR>", ControlChars.CrLf)

                    Case "FUNCTIONTEST"

                        Me.rtFunction.Text = Me.xmlCurrentNode.InnerText.Replace("<BR>", ControlChars.CrLf)

                    Case "ENVIRONMENT"

                        Me.rtEnvironment.Text = Me.xmlCurrentNode.InnerText.Replace("<BR>", ControlChars.CrLf)

                    Case "DESIREDRESULTS"

                        Me.rtDesired.Text = Me.xmlCurrentNode.InnerText.Replace("<BR>", ControlChars.CrLf)

                    Case "TESTSETUP"

                        Me.rtTesting.Text = Me.xmlCurrentNode.InnerText.Replace("<BR>", ControlChars.CrLf)

                    Case "TESTEXECUTION"

                        Me.rtExecution.Text = Me.xmlCurrentNode.InnerText.Replace("<BR>", ControlChars.CrLf)

                    Case "TESTRESULT"

                        ' Setting Text rather than the selection shows the stored result even when
                        ' it is not in the configured list.
                        Me.cmbTestList.Text = Me.xmlCurrentNode.InnerText.Replace("<BR>", ControlChars.CrLf)

                    Case "HISTORY"

                        Me.rtHistory.Text = Me.xmlCurrentNode.InnerText.Replace("<BR>", ControlChars.CrLf)

                    Case "OWNER"

                        Me.txtOwner.Text = Me.xmlCurrentNode.InnerText.Replace("<BR>", ControlChars.CrLf)

                End Select

            Next

            ' Filling the fields fired the TextChanged handlers, so the entry is marked unchanged
            ' only now.
            Me.bEntryChanged = False

        Else

            Me.tabEntry.Enabled = False

            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Lays out controls from a base design width of 773. Half of any extra width goes to the tabs
    ''' and half to the list, which moves right. Example: width 973 gives iExtra 100, tabs 619 wide,
    ''' and the list 328 wide at left 632. The "/" results are Doubles converted to Integer on
    ''' assignment, which rounds half to even.
    ''' </summary>
    Private Sub frmCase_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        Dim iRich As Integer
        Dim iExtra As Integer

        iExtra = (Me.Width - 773) / 2

        Me.tabEntry.Height = Me.Height - 86

        Me.btnSave.Top = Me.Height - 76
        Me.btnDelete.Top = Me.Height - 76
        Me.btnNew.Top = Me.Height - 76

        Me.lvCases.Height = Me.Height - 108

        Me.btnDelete.Left = Me.Width - 86

        Me.tabEntry.Width = 519 + iExtra
        Me.lvCases.Width = 228 + iExtra
        Me.lvCases.Left = 532 + iExtra
        Me.lvCases.Columns(0).Width = Me.lvCases.Width - 5

        Me.txtShortDesc.Width = Me.tabEntry.Width - 5
        Me.txtOwner.Width = Me.tabEntry.Width - 5
        Me.rtDesc.Width = Me.tabEntry.Width - 7

        Me.rtDesc.Height = Me.tabEntry.Height - 130
        Me.rtHistory.Height = Me.tabEntry.Height - 44

        ' Extra tab height is shared by three boxes on one page and two on another. Example: tab
        ' height 614 gives (614 - 519) / 3 = 31.67, rounded to 32, so those boxes are 179 high,
        ' and 95 / 2 = 47.5, rounded to 48, so the other two are 258.
        iRich = (Me.tabEntry.Height - 519) / 3

        Me.rtFunction.Height = 147 + iRich
        Me.rtEnvironment.Height = 147 + iRich
        Me.rtDesired.Height = 147 + iRich

        iRich = (Me.tabEntry.Height - 519) / 2

        Me.rtTesting.Height = 210 + iRich
        Me.rtExecution.Height = 210 + iRich

    End Sub

    ''' <summary>
    ''' Scans a source file for test cases and adds each one through AddNewNode, giving it the next
    ''' free ID. Owner, description and desired result are taken from the scanner's other
    ''' dictionaries under the same key when present.
    ''' </summary>
    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click

        Dim oScanCode As clsScanCode
        Dim iNumCases As Integer
        Dim strParts As String()
        Dim strLang As String
        Dim oVal As IDictionaryEnumerator

        If Me.strLoadedXML = "" Then

            MessageBox.Show("No case document is opened.  Please open one or create a new one before importing from source code.", "No case open")
            Exit Sub

        End If

        Me.ofdImport.Filter = "VB Files (*.vb;*.vbp;*.asp;*.vbs)|*.vb;*.vbp;*.asp;*.vbs|C#/CPP Files (*.cs;*.cpp)|*.cs;*.cpp|PHP Files (*.php;*.inc)|*.php;*.inc|FoxPro Files (*.prg)|*.prg|Java Files (*.java;*.js)|*.java;*.js|Script Files (*.awk;*.sh;*.pl)|*.awk;*.sh;*.pl"
        Me.ofdImport.Multiselect = False

        If Me.ofdImport.ShowDialog() <> DialogResult.OK Then Exit Sub

        oScanCode = New clsScanCode

        If Me.ofdImport.FileName = "" Then Exit Sub

        Try

            ' The extension is the text after the last dot, upper-cased. A name without a dot
            ' gives the whole path, which matches no case below, so nothing is imported.
            strParts = Me.ofdImport.FileName.Split(".")

            strLang = strParts(strParts.GetUpperBound(0)).ToUpper
            System.Diagnostics.Debug.WriteLine(strLang)
        Catch ex As Exception

        End Try

        If strLang = "" Then

            MessageBox.Show("Unsupported file extension", "Error Reading File")
            Exit Sub

        End If

        ' Extensions map to four scanner modes. Any other extension leaves iNumCases at 0, so
        ' nothing is added and no message is shown.
        Select Case strLang

            Case "VB", "VBS", "VBP", "ASP"

                iNumCases = oScanCode.ScanDocument("VB", Me.ofdImport.FileName)

            Case "CPP", "CS", "PHP", "INC", "JAVA", "JS"

                iNumCases = oScanCode.ScanDocument("CPP", Me.ofdImport.FileName)

            Case "PRG"

                iNumCases = oScanCode.ScanDocument("FOXPRO", Me.ofdImport.FileName)

            Case "SH", "AWK", "PL"

                iNumCases = oScanCode.ScanDocument("SCRIPT", Me.ofdImport.FileName)

            Case Else

        End Select

        If iNumCases > 0 Then

            ' The pending entry is offered for saving before the cases are added, because the
            ' final LoadFile clears the fields.
            Me.AskToSaveEntry(sender, e)

            oVal = oScanCode.CaseList.GetEnumerator()

            While oVal.MoveNext

                ' Each AddNewNode call saves the working copy; the list is rebuilt only once,
                ' after the loop.
                Me.AddNewNode(Me.strLoadedXML, CStr(oVal.Value), CStr(IIf(oScanCode.OwnerList.ContainsKey(oVal.Key), oScanCode.OwnerList(oVal.Key), "")), CStr(IIf(oScanCode.DescList.ContainsKey(oVal.Key), oScanCode.DescList(oVal.Key), "")), CStr(IIf(oScanCode.DesiredResult.ContainsKey(oVal.Key), oScanCode.DesiredResult(oVal.Key), "")))

            End While

            Me.LoadFile(Me.strLoadedXML)

        End If

    End Sub
End Class
