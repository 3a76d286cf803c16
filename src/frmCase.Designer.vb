Partial Public Class frmCase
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tabDesc As System.Windows.Forms.TabPage
    Friend WithEvents rtDesc As System.Windows.Forms.RichTextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtCase As System.Windows.Forms.TextBox
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents tabTest As System.Windows.Forms.TabPage
    Friend WithEvents rtFunction As System.Windows.Forms.RichTextBox
    Friend WithEvents lblFunction As System.Windows.Forms.Label
    Friend WithEvents rtDesired As System.Windows.Forms.RichTextBox
    Friend WithEvents lblDesired As System.Windows.Forms.Label
    Friend WithEvents rtEnvironment As System.Windows.Forms.RichTextBox
    Friend WithEvents lblEnvrion As System.Windows.Forms.Label
    Friend WithEvents tabInst As System.Windows.Forms.TabPage
    Friend WithEvents rtTesting As System.Windows.Forms.RichTextBox
    Friend WithEvents lblTestSetup As System.Windows.Forms.Label
    Friend WithEvents lblLastResult As System.Windows.Forms.Label
    Friend WithEvents rtExecution As System.Windows.Forms.RichTextBox
    Friend WithEvents lblExecute As System.Windows.Forms.Label
    Friend WithEvents tabHist As System.Windows.Forms.TabPage
    Friend WithEvents rtHistory As System.Windows.Forms.RichTextBox
    Friend WithEvents lblHistory As System.Windows.Forms.Label
    Friend WithEvents tabEntry As System.Windows.Forms.TabControl
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtShortDesc As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuHistory As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents ofdMain As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents sfdMain As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents cmbTestList As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOwner As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents lvCases As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents colCase As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents ofdImport As System.Windows.Forms.OpenFileDialog
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCase))
        Me.tabEntry = New System.Windows.Forms.TabControl
        Me.tabDesc = New System.Windows.Forms.TabPage
        Me.txtOwner = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtShortDesc = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.rtDesc = New System.Windows.Forms.RichTextBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtCase = New System.Windows.Forms.TextBox
        Me.lblID = New System.Windows.Forms.Label
        Me.tabTest = New System.Windows.Forms.TabPage
        Me.rtDesired = New System.Windows.Forms.RichTextBox
        Me.lblDesired = New System.Windows.Forms.Label
        Me.rtEnvironment = New System.Windows.Forms.RichTextBox
        Me.lblEnvrion = New System.Windows.Forms.Label
        Me.rtFunction = New System.Windows.Forms.RichTextBox
        Me.lblFunction = New System.Windows.Forms.Label
        Me.tabInst = New System.Windows.Forms.TabPage
        Me.cmbTestList = New System.Windows.Forms.ComboBox
        Me.lblLastResult = New System.Windows.Forms.Label
        Me.rtExecution = New System.Windows.Forms.RichTextBox
        Me.lblExecute = New System.Windows.Forms.Label
        Me.rtTesting = New System.Windows.Forms.RichTextBox
        Me.lblTestSetup = New System.Windows.Forms.Label
        Me.tabHist = New System.Windows.Forms.TabPage
        Me.rtHistory = New System.Windows.Forms.RichTextBox
        Me.lblHistory = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.cmnuHistory = New System.Windows.Forms.ContextMenu
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.ofdMain = New System.Windows.Forms.OpenFileDialog
        Me.sfdMain = New System.Windows.Forms.SaveFileDialog
        Me.lvCases = New System.Windows.Forms.ListView
        Me.colCase = New System.Windows.Forms.ColumnHeader
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.ofdImport = New System.Windows.Forms.OpenFileDialog
        Me.tabEntry.SuspendLayout()
        Me.tabDesc.SuspendLayout()
        Me.tabTest.SuspendLayout()
        Me.tabInst.SuspendLayout()
        Me.tabHist.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabEntry
        '
        Me.tabEntry.Controls.Add(Me.tabDesc)
        Me.tabEntry.Controls.Add(Me.tabTest)
        Me.tabEntry.Controls.Add(Me.tabInst)
        Me.tabEntry.Controls.Add(Me.tabHist)
        Me.tabEntry.Location = New System.Drawing.Point(3, 6)
        Me.tabEntry.Name = "tabEntry"
        Me.tabEntry.SelectedIndex = 0
        Me.tabEntry.Size = New System.Drawing.Size(519, 413)
        Me.tabEntry.TabIndex = 3
        '
        'tabDesc
        '
        Me.tabDesc.Controls.Add(Me.txtOwner)
        Me.tabDesc.Controls.Add(Me.Label2)
        Me.tabDesc.Controls.Add(Me.txtShortDesc)
        Me.tabDesc.Controls.Add(Me.Label1)
        Me.tabDesc.Controls.Add(Me.rtDesc)
        Me.tabDesc.Controls.Add(Me.lblDescription)
        Me.tabDesc.Controls.Add(Me.txtCase)
        Me.tabDesc.Controls.Add(Me.lblID)
        Me.tabDesc.Location = New System.Drawing.Point(4, 22)
        Me.tabDesc.Name = "tabDesc"
        Me.tabDesc.Size = New System.Drawing.Size(511, 387)
        Me.tabDesc.TabIndex = 0
        Me.tabDesc.Text = "Description"
        '
        'txtOwner
        '
        Me.txtOwner.Location = New System.Drawing.Point(0, 57)
        Me.txtOwner.Name = "txtOwner"
        Me.txtOwner.Size = New System.Drawing.Size(511, 20)
        Me.txtOwner.TabIndex = 7
        Me.txtOwner.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(0, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(149, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Case Owner"
        '
        'txtShortDesc
        '
        Me.txtShortDesc.Location = New System.Drawing.Point(93, 16)
        Me.txtShortDesc.Name = "txtShortDesc"
        Me.txtShortDesc.Size = New System.Drawing.Size(419, 20)
        Me.txtShortDesc.TabIndex = 6
        Me.txtShortDesc.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(93, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(423, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Short Description"
        '
        'rtDesc
        '
        Me.rtDesc.AcceptsTab = True
        Me.rtDesc.HideSelection = False
        Me.rtDesc.Location = New System.Drawing.Point(0, 102)
        Me.rtDesc.Name = "rtDesc"
        Me.rtDesc.Size = New System.Drawing.Size(511, 282)
        Me.rtDesc.TabIndex = 8
        Me.rtDesc.Text = ""
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(-1, 84)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(511, 16)
        Me.lblDescription.TabIndex = 6
        Me.lblDescription.Text = "Test Case Description"
        '
        'txtCase
        '
        Me.txtCase.Location = New System.Drawing.Point(0, 16)
        Me.txtCase.Name = "txtCase"
        Me.txtCase.Size = New System.Drawing.Size(89, 20)
        Me.txtCase.TabIndex = 5
        Me.txtCase.Text = ""
        '
        'lblID
        '
        Me.lblID.Location = New System.Drawing.Point(0, 0)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(93, 16)
        Me.lblID.TabIndex = 4
        Me.lblID.Text = "CaseID"
        '
        'tabTest
        '
        Me.tabTest.Controls.Add(Me.rtDesired)
        Me.tabTest.Controls.Add(Me.lblDesired)
        Me.tabTest.Controls.Add(Me.rtEnvironment)
        Me.tabTest.Controls.Add(Me.lblEnvrion)
        Me.tabTest.Controls.Add(Me.rtFunction)
        Me.tabTest.Controls.Add(Me.lblFunction)
        Me.tabTest.Location = New System.Drawing.Point(4, 22)
        Me.tabTest.Name = "tabTest"
        Me.tabTest.Size = New System.Drawing.Size(511, 387)
        Me.tabTest.TabIndex = 1
        Me.tabTest.Text = "Test Detail"
        '
        'rtDesired
        '
        Me.rtDesired.AcceptsTab = True
        Me.rtDesired.Dock = System.Windows.Forms.DockStyle.Top
        Me.rtDesired.Location = New System.Drawing.Point(0, 271)
        Me.rtDesired.Name = "rtDesired"
        Me.rtDesired.Size = New System.Drawing.Size(511, 116)
        Me.rtDesired.TabIndex = 25
        Me.rtDesired.Text = ""
        '
        'lblDesired
        '
        Me.lblDesired.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDesired.Location = New System.Drawing.Point(0, 255)
        Me.lblDesired.Name = "lblDesired"
        Me.lblDesired.Size = New System.Drawing.Size(511, 16)
        Me.lblDesired.TabIndex = 24
        Me.lblDesired.Text = "Desired Results"
        '
        'rtEnvironment
        '
        Me.rtEnvironment.Dock = System.Windows.Forms.DockStyle.Top
        Me.rtEnvironment.Location = New System.Drawing.Point(0, 148)
        Me.rtEnvironment.Name = "rtEnvironment"
        Me.rtEnvironment.Size = New System.Drawing.Size(511, 107)
        Me.rtEnvironment.TabIndex = 23
        Me.rtEnvironment.Text = ""
        '
        'lblEnvrion
        '
        Me.lblEnvrion.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblEnvrion.Location = New System.Drawing.Point(0, 132)
        Me.lblEnvrion.Name = "lblEnvrion"
        Me.lblEnvrion.Size = New System.Drawing.Size(511, 16)
        Me.lblEnvrion.TabIndex = 22
        Me.lblEnvrion.Text = "Envronment To Test"
        '
        'rtFunction
        '
        Me.rtFunction.Dock = System.Windows.Forms.DockStyle.Top
        Me.rtFunction.Location = New System.Drawing.Point(0, 16)
        Me.rtFunction.Name = "rtFunction"
        Me.rtFunction.Size = New System.Drawing.Size(511, 116)
        Me.rtFunction.TabIndex = 21
        Me.rtFunction.Text = ""
        '
        'lblFunction
        '
        Me.lblFunction.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFunction.Location = New System.Drawing.Point(0, 0)
        Me.lblFunction.Name = "lblFunction"
        Me.lblFunction.Size = New System.Drawing.Size(511, 16)
        Me.lblFunction.TabIndex = 20
        Me.lblFunction.Text = "Function To Test"
        '
        'tabInst
        '
        Me.tabInst.Controls.Add(Me.cmbTestList)
        Me.tabInst.Controls.Add(Me.lblLastResult)
        Me.tabInst.Controls.Add(Me.rtExecution)
        Me.tabInst.Controls.Add(Me.lblExecute)
        Me.tabInst.Controls.Add(Me.rtTesting)
        Me.tabInst.Controls.Add(Me.lblTestSetup)
        Me.tabInst.Location = New System.Drawing.Point(4, 22)
        Me.tabInst.Name = "tabInst"
        Me.tabInst.Size = New System.Drawing.Size(511, 387)
        Me.tabInst.TabIndex = 2
        Me.tabInst.Text = "Test Instructions"
        '
        'cmbTestList
        '
        Me.cmbTestList.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbTestList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTestList.Location = New System.Drawing.Point(0, 367)
        Me.cmbTestList.Name = "cmbTestList"
        Me.cmbTestList.Size = New System.Drawing.Size(511, 20)
        Me.cmbTestList.TabIndex = 33
        '
        'lblLastResult
        '
        Me.lblLastResult.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLastResult.Location = New System.Drawing.Point(0, 351)
        Me.lblLastResult.Name = "lblLastResult"
        Me.lblLastResult.Size = New System.Drawing.Size(511, 16)
        Me.lblLastResult.TabIndex = 32
        Me.lblLastResult.Text = "Last Test Result"
        '
        'rtExecution
        '
        Me.rtExecution.Dock = System.Windows.Forms.DockStyle.Top
        Me.rtExecution.Location = New System.Drawing.Point(0, 187)
        Me.rtExecution.Name = "rtExecution"
        Me.rtExecution.Size = New System.Drawing.Size(511, 164)
        Me.rtExecution.TabIndex = 31
        Me.rtExecution.Text = ""
        '
        'lblExecute
        '
        Me.lblExecute.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblExecute.Location = New System.Drawing.Point(0, 171)
        Me.lblExecute.Name = "lblExecute"
        Me.lblExecute.Size = New System.Drawing.Size(511, 16)
        Me.lblExecute.TabIndex = 30
        Me.lblExecute.Text = "Test Execution"
        '
        'rtTesting
        '
        Me.rtTesting.Dock = System.Windows.Forms.DockStyle.Top
        Me.rtTesting.Location = New System.Drawing.Point(0, 16)
        Me.rtTesting.Name = "rtTesting"
        Me.rtTesting.Size = New System.Drawing.Size(511, 155)
        Me.rtTesting.TabIndex = 29
        Me.rtTesting.Text = ""
        '
        'lblTestSetup
        '
        Me.lblTestSetup.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTestSetup.Location = New System.Drawing.Point(0, 0)
        Me.lblTestSetup.Name = "lblTestSetup"
        Me.lblTestSetup.Size = New System.Drawing.Size(511, 16)
        Me.lblTestSetup.TabIndex = 28
        Me.lblTestSetup.Text = "Testing Setup"
        '
        'tabHist
        '
        Me.tabHist.Controls.Add(Me.rtHistory)
        Me.tabHist.Controls.Add(Me.lblHistory)
        Me.tabHist.Location = New System.Drawing.Point(4, 22)
        Me.tabHist.Name = "tabHist"
        Me.tabHist.Size = New System.Drawing.Size(511, 387)
        Me.tabHist.TabIndex = 3
        Me.tabHist.Text = "History"
        '
        'rtHistory
        '
        Me.rtHistory.Dock = System.Windows.Forms.DockStyle.Top
        Me.rtHistory.Location = New System.Drawing.Point(0, 16)
        Me.rtHistory.Name = "rtHistory"
        Me.rtHistory.Size = New System.Drawing.Size(511, 373)
        Me.rtHistory.TabIndex = 19
        Me.rtHistory.Text = ""
        '
        'lblHistory
        '
        Me.lblHistory.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHistory.Location = New System.Drawing.Point(0, 0)
        Me.lblHistory.Name = "lblHistory"
        Me.lblHistory.Size = New System.Drawing.Size(511, 16)
        Me.lblHistory.TabIndex = 18
        Me.lblHistory.Text = "Case History"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem7, Me.MenuItem9})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem13, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5, Me.MenuItem25, Me.MenuItem26, Me.MenuItem6})
        Me.MenuItem1.Text = "File"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 0
        Me.MenuItem13.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.MenuItem13.Text = "New"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.MenuItem2.Text = "Open"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.MenuItem3.Text = "Save"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Shortcut = System.Windows.Forms.Shortcut.F12
        Me.MenuItem4.Text = "Save As..."
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "-"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 7
        Me.MenuItem6.Shortcut = System.Windows.Forms.Shortcut.AltF4
        Me.MenuItem6.Text = "Exit"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem17, Me.MenuItem23, Me.MenuItem11, Me.MenuItem24, Me.MenuItem8})
        Me.MenuItem7.Text = "Tools"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 0
        Me.MenuItem17.Shortcut = System.Windows.Forms.Shortcut.F7
        Me.MenuItem17.Text = "Check Spelling"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 1
        Me.MenuItem23.Text = "-"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 2
        Me.MenuItem11.Text = "Test Case Detail Report"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 3
        Me.MenuItem24.Text = "-"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 4
        Me.MenuItem8.Text = "Options"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 2
        Me.MenuItem9.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem14, Me.MenuItem16, Me.MenuItem18, Me.MenuItem15, Me.MenuItem10})
        Me.MenuItem9.Text = "Help"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 0
        Me.MenuItem14.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.MenuItem14.Text = "Contents"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 1
        Me.MenuItem16.Text = "Visit the Developer Website"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 2
        Me.MenuItem18.Text = "Check For Update"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 3
        Me.MenuItem15.Text = "-"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 4
        Me.MenuItem10.Text = "About"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(3, 423)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.TabIndex = 6
        Me.btnNew.Text = "&New Case"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(686, 423)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Text = "Delete Case"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(85, 423)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "&Save"
        '
        'cmnuHistory
        '
        Me.cmnuHistory.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem22, Me.MenuItem21, Me.MenuItem12, Me.MenuItem19, Me.MenuItem20})
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 0
        Me.MenuItem22.Text = "Check Spelling"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 1
        Me.MenuItem21.Text = "-"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 2
        Me.MenuItem12.Text = "Insert Login Signature at Top"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 3
        Me.MenuItem19.Text = "Insert Login Signature at Bottom"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 4
        Me.MenuItem20.Text = "Insert Login Signature here"
        '
        'ofdMain
        '
        Me.ofdMain.DefaultExt = "XML"
        Me.ofdMain.Filter = "Case Files|*.xml|All Files|*.*"
        '
        'sfdMain
        '
        Me.sfdMain.DefaultExt = "XML"
        Me.sfdMain.Filter = "Case Files|*.xml"
        '
        'lvCases
        '
        Me.lvCases.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCase})
        Me.lvCases.HideSelection = False
        Me.lvCases.LargeImageList = Me.ImageList1
        Me.lvCases.Location = New System.Drawing.Point(532, 26)
        Me.lvCases.MultiSelect = False
        Me.lvCases.Name = "lvCases"
        Me.lvCases.Size = New System.Drawing.Size(228, 391)
        Me.lvCases.SmallImageList = Me.ImageList1
        Me.lvCases.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvCases.TabIndex = 8
        Me.lvCases.View = System.Windows.Forms.View.Details
        '
        'colCase
        '
        Me.colCase.Text = "Test Cases"
        Me.colCase.Width = 224
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 5
        Me.MenuItem25.Text = "Import Cases from Source Code"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 6
        Me.MenuItem26.Text = "-"
        '
        'ofdImport
        '
        Me.ofdImport.Filter = "VB Files|*.vb;*.vbp;*.asp|C#/CPP Files|*.cs;*.cpp|PHP Files|*.php;*.inc|FoxPro Fi" & _
        "les|*.prg|Java Files|*.java;*.js"
        Me.ofdImport.Title = "Source Code To Scan"
        '
        'frmCase
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(765, 449)
        Me.Controls.Add(Me.lvCases)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.tabEntry)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmCase"
        Me.Text = "QTC"
        Me.tabEntry.ResumeLayout(False)
        Me.tabDesc.ResumeLayout(False)
        Me.tabTest.ResumeLayout(False)
        Me.tabInst.ResumeLayout(False)
        Me.tabHist.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
