''' <summary>
''' Drives frmCase as the program joins it: through its menus, buttons and dialogs, on case files
''' in a folder of the test's own. The settings file beside the program is put back afterwards.
''' </summary>
Public Class CaseEditorTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own folder under the temp
    ''' path, and Dispose deletes it with all it holds.
    ''' </summary>
    Private strFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private strConfigFile As String = Path.Combine(Path.GetDirectoryName(GetType(QTC.frmCase).Assembly.Location), "qtcconfig.xml")
    ''' <summary>
    ''' Read when the instance is built, so the settings file must already exist beside the program;
    ''' Dispose writes this text back, undoing ChangeSettings and the Options dialog before the next
    ''' test.
    ''' </summary>
    Private strSavedConfig As String = File.ReadAllText(strConfigFile)
    ''' <summary>
    ''' Holds every editor opened through ShowEditor so that Dispose can dispose it, including one
    ''' the test has already closed.
    ''' </summary>
    Private oForms As New List(Of Form)

    Public Sub New()
        Directory.CreateDirectory(strFolder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each oForm As Form In oForms
            oForm.Dispose()
        Next
        File.WriteAllText(strConfigFile, strSavedConfig)
        Directory.Delete(strFolder, True)
    End Sub

    Private Function ShowEditor() As QTC.frmCase
        Dim oForm As New QTC.frmCase
        oForms.Add(oForm)
        ' Show, not ShowDialog, lets the test go on while the editor is open; a click made outside
        ' a DialogAnswers block must then open no modal dialog, because nothing would close it and
        ' the click would not return.
        oForm.Show()
        Return oForm
    End Function

    ''' <summary>A new document holding iCases new cases.</summary>
    Private Function ShowNewDocument(ByVal iCases As Integer) As QTC.frmCase
        Dim oForm As QTC.frmCase = ShowEditor()
        ' On a fresh editor MenuItem13 starts an empty document without any prompt; each btnNew
        ' click then adds one case.
        oForm.MenuItem13.PerformClick()
        For i As Integer = 1 To iCases
            oForm.btnNew.PerformClick()
        Next
        Return oForm
    End Function

    Private Shared Function Listed(ByVal oForm As QTC.frmCase) As String()
        ' Item texts in list order, each in the form ID :: short description, for example TC00000
        ' :: New Case.
        Return (From oItem As ListViewItem In oForm.lvCases.Items Select oItem.Text).ToArray()
    End Function

    Private Sub ChangeSettings(ByVal oChange As Action(Of QTC.clsConfiguration))
        Dim oConfig As New QTC.clsConfiguration
        ' Each test that uses this makes its change before it creates the editor that is to follow
        ' the change.
        oConfig.LoadConfiguration()
        oChange(oConfig)
        oConfig.SaveConfiguration()
    End Sub

    <Fact>
    Public Sub FileNewGivesABlankDocumentOnceTheChangesAreSavedOrDropped()
        Dim oForm As QTC.frmCase = ShowNewDocument(1)
        ' Yes on the File Not Saved prompt, then Cancel on the dialog that follows, must leave the
        ' one case in place.
        Using New DialogAnswers(DialogAnswers.Click("Yes"), DialogAnswers.Click("Cancel"))
            oForm.MenuItem13.PerformClick()
        End Using
        Assert.Equal(1, oForm.lvCases.Items.Count)

        ' No drops the changes; the title then shows NEW without the asterisk that marks unsaved
        ' changes, and the entry tabs are disabled.
        Assert.Equal({"File Not Saved"}, DialogAnswers.Captured(AddressOf oForm.MenuItem13.PerformClick, DialogAnswers.Click("No")))
        Assert.Equal("QTC - NEW", oForm.Text)
        Assert.Empty(Listed(oForm))
        Assert.False(oForm.tabEntry.Enabled)
    End Sub

    <Fact>
    Public Sub NewCaseTakesTheNextFreeIdAndTheDefaultIcon()
        ChangeSettings(Sub(c)
                           c.CasePrefix = "QA"
                           c.IconDefault = 3
                       End Sub)

        Dim oForm As QTC.frmCase = ShowNewDocument(2)

        ' An ID is the prefix plus a five-digit number counted from zero, so with prefix QA two
        ' cases become QA00000 and QA00001, and each gets IconDefault as its image index.
        Assert.Equal({"QA00000 :: New Case", "QA00001 :: New Case"}, Listed(oForm))
        Assert.Equal(3, oForm.lvCases.Items(1).ImageIndex)
        Assert.Equal("QTC - *NEW", oForm.Text)
    End Sub

    <Fact>
    Public Sub DeleteCaseAsksFirstAndFreesItsId()
        Dim oForm As QTC.frmCase = ShowNewDocument(2)

        Using New DialogAnswers(DialogAnswers.Click("No"))
            oForm.btnDelete.PerformClick()
        End Using
        Assert.Equal(2, oForm.lvCases.Items.Count)

        Using New DialogAnswers(DialogAnswers.Click("Yes"))
            oForm.btnDelete.PerformClick()
        End Using
        ' TC00001 is left, and the next new case takes the lowest free number, TC00000, rather
        ' than TC00002.
        Assert.Equal({"TC00001 :: New Case"}, Listed(oForm))

        oForm.btnNew.PerformClick()
        Assert.Equal({"TC00000 :: New Case", "TC00001 :: New Case"}, Listed(oForm))
    End Sub

    <Fact>
    Public Sub SaveKeepsTheFieldsAndTheIconFollowsTheResult()
        Dim oForm As QTC.frmCase = ShowNewDocument(2)

        oForm.txtShortDesc.Text = "Login"
        oForm.rtDesc.Text = "first" & vbLf & "second"
        oForm.txtOwner.Text = "tester"
        oForm.cmbTestList.SelectedItem = "Failed"
        ' After btnSave the entry counts as unchanged, so the selections below raise no prompt.
        oForm.btnSave.PerformClick()
        oForm.lvCases.Items(1).Selected = True
        ' The second case shows its own empty description, which proves that returning to the
        ' first reloads the saved values.
        Assert.Equal("", oForm.rtDesc.Text.Trim)
        oForm.lvCases.Items(0).Selected = True

        Assert.Equal("TC00000 :: Login", oForm.lvCases.Items(0).Text)
        ' The icon follows the result: Failed gives index 2 here, and Passed gives 1 in the test
        ' of old files.
        Assert.Equal(2, oForm.lvCases.Items(0).ImageIndex)
        ' Carriage returns are removed so that the check holds whichever line ending the rich text
        ' box stores.
        Assert.Equal("first" & vbLf & "second", oForm.rtDesc.Text.Replace(vbCr, ""))
        Assert.Equal("tester", oForm.txtOwner.Text)
        Assert.Equal("Failed", oForm.cmbTestList.Text)
    End Sub

    <Fact>
    Public Sub PickingAnotherCaseOrAddingOneAsksToSaveAnEditedEntry()
        Dim oForm As QTC.frmCase = ShowNewDocument(2)

        oForm.rtDesc.Text = "kept"
        ' Selecting another case after an edit raises a prompt; Yes saves the entry, and the
        ' selection still moves on.
        Using New DialogAnswers(DialogAnswers.Click("Yes"))
            oForm.lvCases.Items(1).Selected = True
        End Using
        Assert.Equal(1, oForm.lvCases.SelectedItems(0).Index)
        oForm.lvCases.Items(0).Selected = True

        Assert.Equal("kept", oForm.rtDesc.Text)

        oForm.txtShortDesc.Text = "Edited"
        ' Adding a case while the short description is edited asks under Save Confirmation, and
        ' Yes writes the new text into the list item.
        Assert.Equal({"Save Confirmation"}, DialogAnswers.Captured(AddressOf oForm.btnNew.PerformClick, DialogAnswers.Click("Yes")))
        Assert.Equal("TC00000 :: Edited", oForm.lvCases.Items(0).Text)
    End Sub

    <Fact>
    Public Sub SaveAsWritesAFileThatOpenReadsBackAndACancelledDialogChangesNothing()
        Dim strFile As String = Path.Combine(strFolder, "cases.xml")
        Dim oForm As QTC.frmCase = ShowNewDocument(2)

        Using New DialogAnswers(DialogAnswers.ChooseFile(strFile))
            oForm.MenuItem4.PerformClick()
        End Using
        Assert.Equal("QTC - " & strFile, oForm.Text)
        oForm.txtShortDesc.Text = "Renamed"
        ' btnSave keeps the edit in the document, and MenuItem3 then writes it to cases.xml, as
        ' the second editor's read below shows.
        oForm.btnSave.PerformClick()
        oForm.MenuItem3.PerformClick()
        ' The document was just written, so no prompt appears here.
        oForm.MenuItem13.PerformClick()
        oForm.btnNew.PerformClick()
        ' A cancelled MenuItem4 must leave cases.xml as it was: the second editor still finds its
        ' two cases and not this one new case.
        Using New DialogAnswers(DialogAnswers.Click("Cancel"))
            oForm.MenuItem4.PerformClick()
        End Using

        Dim oOther As QTC.frmCase = ShowEditor()
        Using New DialogAnswers(DialogAnswers.ChooseFile(strFile))
            oOther.MenuItem2.PerformClick()
        End Using
        Assert.Equal({"TC00000 :: Renamed", "TC00001 :: New Case"}, Listed(oOther))

        oOther.btnNew.PerformClick()
        ' btnNew made the document changed; No on the prompt, then Cancel on the file dialog, must
        ' leave all three cases in place.
        Using New DialogAnswers(DialogAnswers.Click("No"), DialogAnswers.Click("Cancel"))
            oOther.MenuItem2.PerformClick()
        End Using
        Assert.Equal(3, oOther.lvCases.Items.Count)
    End Sub

    <Fact>
    Public Sub ACaseWithoutAnIconGetsIconZeroAndSaveAddsTheIcon()
        Dim strFile As String = Path.Combine(strFolder, "old.xml")
        File.WriteAllText(strFile, "<?xml-stylesheet type='text/xsl' href='defaultview.xsl'?>" & vbLf & "<CASES><TESTCASE ID='TC00007' name='Old'><DESCRIPTION/><TESTRESULT/><OWNER/></TESTCASE></CASES>")
        Dim oForm As QTC.frmCase = ShowEditor()
        Using New DialogAnswers(DialogAnswers.ChooseFile(strFile))
            oForm.MenuItem2.PerformClick()
        End Using
        ' A result without an ICON attribute shows image 0; choosing Passed, saving and writing
        ' with MenuItem3 then puts ICON 1 in the file.
        Assert.Equal(0, oForm.lvCases.Items(0).ImageIndex)

        oForm.cmbTestList.SelectedItem = "Passed"
        oForm.btnSave.PerformClick()
        oForm.MenuItem3.PerformClick()

        Dim xmlSaved As New XmlDocument
        xmlSaved.Load(strFile)
        Assert.Equal("1", xmlSaved.SelectSingleNode("/CASES/TESTCASE/TESTRESULT/@ICON").Value)
        Assert.Equal(1, oForm.lvCases.Items(0).ImageIndex)
    End Sub

    <Fact>
    Public Sub ClosingAChangedDocumentAsksToSave()
        Dim oForm As QTC.frmCase = ShowNewDocument(1)
        Using New DialogAnswers(DialogAnswers.ChooseFile(Path.Combine(strFolder, "closing.xml")))
            oForm.MenuItem4.PerformClick()
        End Using
        ' The document is saved under a name and then changed, so closing has something to ask
        ' about.
        oForm.btnNew.PerformClick()

        ' Yes then Cancel keeps the editor open; No closes it without saving.
        Using New DialogAnswers(DialogAnswers.Click("Yes"), DialogAnswers.Click("Cancel"))
            oForm.MenuItem6.PerformClick()
        End Using
        Assert.True(oForm.Visible)

        Assert.Equal({"File Not Saved"}, DialogAnswers.Captured(AddressOf oForm.MenuItem6.PerformClick, DialogAnswers.Click("No")))
        Assert.False(oForm.Visible)
    End Sub

    <Fact>
    Public Sub OptionsOkKeepsTheSettingsAndCancelDoesNot()
        Dim oForm As QTC.frmCase = ShowEditor()
        ' Checks cbOwner and cbLastFile, sets hsImage2 to 4, then on tab 1 adds the value Blocked
        ' with hsImage at 3.
        Dim oEdit As Action(Of Form) = Sub(oDialog)
                                           Dim oOptions As QTC.frmConfig = CType(oDialog, QTC.frmConfig)
                                           oOptions.txtPrefix.Text = "ZZ"
                                           oOptions.cbOwner.Checked = True
                                           oOptions.cbLastFile.Checked = True
                                           oOptions.hsImage2.Value = 4
                                           oOptions.tabConfig.SelectedIndex = 1
                                           oOptions.txtValueToAdd.Text = "Blocked"
                                           oOptions.hsImage.Value = 3
                                           oOptions.btnAddValue.PerformClick()
                                       End Sub

        Using New DialogAnswers(Sub(oDialog)
                                    oEdit(oDialog)
                                    DialogAnswers.Click("Cancel")(oDialog)
                                End Sub)
            oForm.MenuItem8.PerformClick()
        End Using
        ' Cancel must leave the settings file text exactly as it was when the test began.
        Assert.Equal(strSavedConfig, File.ReadAllText(strConfigFile))

        Using New DialogAnswers(Sub(oDialog)
                                    oEdit(oDialog)
                                    ' Only Failed is selected, so Delete removes just that value
                                    ' before OK stores everything.
                                    For Each oItem As ListViewItem In CType(oDialog, QTC.frmConfig).lvTstValues.Items
                                        oItem.Selected = (oItem.Text = "Failed")
                                    Next
                                    DialogAnswers.Click("Delete")(oDialog)
                                    DialogAnswers.Click("OK")(oDialog)
                                End Sub)
            oForm.MenuItem8.PerformClick()
        End Using

        Dim oConfig As New QTC.clsConfiguration
        oConfig.LoadConfiguration()
        ' cbOwner becomes LoginForName, cbLastFile stores SAVELAST, and hsImage2 becomes
        ' IconDefault.
        Assert.Equal("ZZ", oConfig.CasePrefix)
        Assert.True(oConfig.LoginForName)
        Assert.Equal("SAVELAST", oConfig.LoadFile)
        Assert.Equal(4, oConfig.IconDefault)
        Assert.Equal(3, oConfig.TestingValues("Blocked"))
        Assert.False(oConfig.TestingValues.ContainsKey("Failed"))

        ' The new prefix applies to the already open editor, so its first new case is ZZ00000.
        oForm.MenuItem13.PerformClick()
        oForm.btnNew.PerformClick()
        Assert.Equal({"ZZ00000 :: New Case"}, Listed(oForm))
    End Sub

    <Fact>
    Public Sub LoadLastFileAtStartupOpensTheLastFileAgain()
        Dim strFile As String = Path.Combine(strFolder, "last.xml")
        Dim oForm As QTC.frmCase = ShowNewDocument(1)
        Using New DialogAnswers(DialogAnswers.ChooseFile(strFile))
            oForm.MenuItem4.PerformClick()
        End Using
        ' The open below is made with SAVELAST already on, and a new editor is expected to reopen
        ' that file by itself.
        ChangeSettings(Sub(c) c.LoadFile = "SAVELAST")

        Using New DialogAnswers(DialogAnswers.ChooseFile(strFile))
            ShowEditor().MenuItem2.PerformClick()
        End Using
        ' No dialog is answered here, so the new editor must reopen the file at startup without
        ' any prompt.
        Dim oRestarted As QTC.frmCase = ShowEditor()

        Assert.Equal("QTC - " & strFile, oRestarted.Text)
        Assert.Equal({"TC00000 :: New Case"}, Listed(oRestarted))

        ' Once the last file is gone, a new editor starts with no document and a bare QTC title,
        ' again without a dialog.
        File.Delete(strFile)
        Assert.Equal("QTC", ShowEditor().Text)
    End Sub

    <Fact>
    Public Sub OwnerIsFilledWithTheLoginWhenTheOptionIsOn()
        ChangeSettings(Sub(c) c.LoginForName = True)
        Dim oForm As QTC.frmCase = ShowNewDocument(1)

        ' With the option on, focusing an empty owner box fills in the login name; a name already
        ' typed stays on a later focus.
        oForm.txtOwner.Focus()
        Assert.Equal(Environment.UserName, oForm.txtOwner.Text)

        oForm.txtOwner.Text = "someone"
        oForm.rtDesc.Focus()
        oForm.txtOwner.Focus()
        Assert.Equal("someone", oForm.txtOwner.Text)
    End Sub

    <Fact>
    Public Sub SignaturesGoAtTopBottomAndCaret()
        Dim oForm As QTC.frmCase = ShowNewDocument(1)
        oForm.rtHistory.Text = "middle"
        oForm.tabEntry.SelectedIndex = 3
        oForm.rtHistory.Focus()
        ' Only the ends of a signature are checked: the login name with ' [ ' at its start and ' ]
        ' - ' at its close.
        Dim strSignature As String = Environment.UserName & " [ "

        oForm.MenuItem12.PerformClick()
        Assert.StartsWith(strSignature, oForm.rtHistory.Text)
        oForm.MenuItem19.PerformClick()
        Assert.EndsWith(" ] - ", oForm.rtHistory.Text)
        ' The bottom signature starts on a new line after the existing text.
        Assert.Contains("middle" & vbLf & strSignature, oForm.rtHistory.Text.Replace(vbCr, ""))

        ' MenuItem20 inserts at the caret: with ab and the caret at 1, the result is a, a line
        ' break, the signature, then b right after ' ] - '.
        oForm.rtHistory.Text = "ab"
        oForm.rtHistory.SelectionStart = 1
        oForm.MenuItem20.PerformClick()
        Assert.StartsWith("a" & vbLf & strSignature, oForm.rtHistory.Text.Replace(vbCr, ""))
        Assert.EndsWith(" ] - b", oForm.rtHistory.Text)
    End Sub

    <Fact>
    Public Sub SpellingReplacesAndDeletesWordsInTheLastTextBox()
        Dim oForm As QTC.frmCase = ShowNewDocument(1)
        oForm.rtDesc.Text = "This is a tset of speling here"
        oForm.rtDesc.Focus()
        oForm.rtDesc.Select(0, 4)

        ' Two words fail the check, tset and then speling; the first gets test typed into its box
        ' and Replace, the second gets Delete, and DialogAnswers' Dispose asserts that both
        ' answers were used.
        Using New DialogAnswers(Sub(oDialog)
                                    DialogAnswers.FindControl(oDialog, Function(c) TypeOf c Is TextBox).Text = "test"
                                    DialogAnswers.Click("Replace")(oDialog)
                                End Sub, DialogAnswers.Click("Delete"))
            oForm.MenuItem17.PerformClick()
        End Using

        ' Delete removes only the word, so the spaces on both sides stay, leaving two spaces
        ' before here.
        Assert.Equal("This is a test of  here", oForm.rtDesc.Text)
        Assert.Equal(0, oForm.rtDesc.SelectionStart)
        Assert.Equal(4, oForm.rtDesc.SelectionLength)
    End Sub

    <Fact>
    Public Sub ImportAddsOneCaseForEachCaseInTheSource()
        Dim strSource As String = Path.Combine(strFolder, "login.vbs")
        ' Tags match in any letter case and also in a comment after code, so the first four lines
        ' fill one case and TestCase starts a second case with no other fields.
        File.WriteAllLines(strSource, {"' TESTCASE: Login works", "' owner: ann", "Dim x ' Description: Log in", "' DESIREDRESULTS: Logged in", "' TestCase: Logout works"})
        Dim oForm As QTC.frmCase = ShowEditor()
        Assert.Equal({"No case open"}, DialogAnswers.Captured(AddressOf oForm.MenuItem25.PerformClick, DialogAnswers.Click("OK")))

        oForm.MenuItem13.PerformClick()
        Using New DialogAnswers(DialogAnswers.ChooseFile(strSource))
            oForm.MenuItem25.PerformClick()
        End Using
        ' A cancelled file dialog imports nothing, so the count stays at the two cases from the
        ' single import.
        Using New DialogAnswers(DialogAnswers.Click("Cancel"))
            oForm.MenuItem25.PerformClick()
        End Using

        Assert.Equal(2, oForm.lvCases.Items.Count)
        ' The list order is not relied on, so each case is told apart by its short description.
        For Each oItem As ListViewItem In oForm.lvCases.Items
            oItem.Selected = True
            If oForm.txtShortDesc.Text = "Login works" Then
                Assert.Equal("ann", oForm.txtOwner.Text.Trim)
                Assert.Equal("Log in", oForm.rtDesc.Text.Trim)
                Assert.Equal("Logged in", oForm.rtDesired.Text.Trim)
            Else
                Assert.Equal("Logout works", oForm.txtShortDesc.Text)
            End If
        Next
    End Sub

    <Fact>
    Public Sub ReportCopyNamesTheReportsStylesheet()
        Dim strFile As String = Path.Combine(strFolder, "report.xml")
        File.WriteAllText(strFile, "<?xml-stylesheet type='text/xsl' href='old.xsl'?>" & vbLf & "<CASES>" & vbLf & "</CASES>" & vbLf)
        Dim oForm As QTC.frmCase = ShowEditor()

        For Each strReport As String In {"SUMMARY", "DETAIL"}
            ' For either report the copy's path ends in .XML, its first line becomes a stylesheet
            ' instruction naming summary.xsl or defaultview.xsl, and the other lines are copied
            ' unchanged.
            Dim strCopy As String = oForm.ReportCopy(strFile, strReport)
            Dim strLines As String() = File.ReadAllLines(strCopy)
            File.Delete(strCopy)
            Assert.EndsWith(".XML", strCopy)
            Assert.EndsWith(If(strReport = "SUMMARY", "summary.xsl'?>", "defaultview.xsl'?>"), strLines(0))
            Assert.Equal({"<CASES>", "</CASES>"}, strLines.Skip(1).ToArray())
        Next
    End Sub

    <Fact>
    Public Sub AReportOfAnUnsavedDocumentAsksToSaveFirst()
        Dim oForm As QTC.frmCase = ShowNewDocument(1)

        ' Answering No leaves the document unsaved, with the asterisk still in the title.
        Assert.Equal({"Reporting Error"}, DialogAnswers.Captured(AddressOf oForm.MenuItem11.PerformClick, DialogAnswers.Click("No")))
        Assert.Equal("QTC - *NEW", oForm.Text)
    End Sub

    <Fact>
    Public Sub AboutShowsItsDialog()
        Assert.Equal({"About QTC"}, DialogAnswers.Captured(AddressOf ShowEditor().MenuItem10.PerformClick, DialogAnswers.Click("OK")))
    End Sub

    <Fact>
    Public Sub ResizingLaysTheControlsOut()
        Dim oForm As QTC.frmCase = ShowEditor()

        ' The layout is checked for this one width only.
        oForm.Width = 973

        Assert.Equal(619, oForm.tabEntry.Width)
        Assert.Equal(632, oForm.lvCases.Left)
    End Sub

End Class
