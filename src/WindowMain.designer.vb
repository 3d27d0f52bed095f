Option Strict Off
Option Explicit On
Imports System.IO

Partial Public Class WindowMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WindowMain))
        Me.tscTop = New System.Windows.Forms.ToolStripPanel
        Me.msMain = New System.Windows.Forms.MenuStrip
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileNewWizard = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.menuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileOpenRecent = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileMRU0 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileMRU1 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileMRU2 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileMRU3 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileMRU4 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileMRUSep = New System.Windows.Forms.ToolStripSeparator
        Me.menuFileMRUClear = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.menuFileImportYACC = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileSep3 = New System.Windows.Forms.ToolStripSeparator
        Me.menuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFilePageSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.menuFileSep4 = New System.Windows.Forms.ToolStripSeparator
        Me.menuFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEditUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEditRedo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.menuEditCut = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEditCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEditPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEditDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
        Me.menuEditIndent = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEditUnindent = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.menuEditComment = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEditUncomment = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEditAutoAlign = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSearchFind = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSearchReplace = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSearchGoToLine = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.menuSearchBookmarkToggle = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSearchBookmarkPrevious = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSearchBookmarkNext = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSearchBookmarksClear = New System.Windows.Forms.ToolStripMenuItem
        Me.menuProject = New System.Windows.Forms.ToolStripMenuItem
        Me.menuProjectAnalyzeGrammar = New System.Windows.Forms.ToolStripMenuItem
        Me.menuProjectCreateLALR = New System.Windows.Forms.ToolStripMenuItem
        Me.menuProjectCreateDFA = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.menuProjectSaveTables = New System.Windows.Forms.ToolStripMenuItem
        Me.menuProjectSkeletonProgram = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.menuProjectReset = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.menuToolsCreateWebPage = New System.Windows.Forms.ToolStripMenuItem
        Me.menuToolsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.menuToolsExport = New System.Windows.Forms.ToolStripMenuItem
        Me.menuToolsExportText = New System.Windows.Forms.ToolStripMenuItem
        Me.menuToolsExportXML = New System.Windows.Forms.ToolStripMenuItem
        Me.menuToolsExportYACC = New System.Windows.Forms.ToolStripMenuItem
        Me.menuToolsSaveLog = New System.Windows.Forms.ToolStripMenuItem
        Me.menuToolsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.menuToolsOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTest = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestMultiFile = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestSep0 = New System.Windows.Forms.ToolStripSeparator
        Me.menuTestOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestOpenRecent = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestMRU0 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestMRU1 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestMRU2 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestMRU3 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestMRU4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.menuTestMRUClear = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestSave = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.menuTestStep = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestParseAll = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestPause = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestAbort = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.menuTestOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestTrim = New System.Windows.Forms.ToolStripMenuItem
        Me.menuTestSep3 = New System.Windows.Forms.ToolStripSeparator
        Me.menuTestExportTree = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWindow = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWindowGrammar = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWindowParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWindowCharSets = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWindowSymbols = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWindowRules = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWindowDFA = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWindowLALR = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWindowLog = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWindowTest = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWindowSep0 = New System.Windows.Forms.ToolStripSeparator
        Me.menuWindowPredefined = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWindowNullableAndFirst = New System.Windows.Forms.ToolStripMenuItem
        Me.menuWindowSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.menuWindowCascade = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelpDocumentation = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelpSep0 = New System.Windows.Forms.ToolStripSeparator
        Me.menuHelpHomepage = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelpCheckForUpdates = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelpSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.menuHelpLinks = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelpLinkACM = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelpLinkUnicode = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelpLinkSep = New System.Windows.Forms.ToolStripSeparator
        Me.menuHelpLinkSacState = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelpSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.menuHelpRevisions = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.tsSearch = New System.Windows.Forms.ToolStrip
        Me.tsbSearchFind = New System.Windows.Forms.ToolStripButton
        Me.tsbSearchReplace = New System.Windows.Forms.ToolStripButton
        Me.tsbSearchGoto = New System.Windows.Forms.ToolStripButton
        Me.tsHelp = New System.Windows.Forms.ToolStrip
        Me.tsbHelp = New System.Windows.Forms.ToolStripButton
        Me.tsbHomePage = New System.Windows.Forms.ToolStripButton
        Me.tsEdit = New System.Windows.Forms.ToolStrip
        Me.tsbEditCut = New System.Windows.Forms.ToolStripButton
        Me.tsbEditPaste = New System.Windows.Forms.ToolStripButton
        Me.tsbEditCopy = New System.Windows.Forms.ToolStripButton
        Me.tsbEditDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbEditUndo = New System.Windows.Forms.ToolStripButton
        Me.tsbEditRedo = New System.Windows.Forms.ToolStripButton
        Me.tsFile = New System.Windows.Forms.ToolStrip
        Me.tsbFileNew = New System.Windows.Forms.ToolStripButton
        Me.tsbFileNewWizard = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbFileOpen = New System.Windows.Forms.ToolStripButton
        Me.tsbFileSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbFilePrint = New System.Windows.Forms.ToolStripButton
        Me.tsGrammar = New System.Windows.Forms.ToolStrip
        Me.tsbGrammarUnindent = New System.Windows.Forms.ToolStripButton
        Me.tsbGrammarIndent = New System.Windows.Forms.ToolStripButton
        Me.tsbGrammarAutoAlign = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbGrammarUncomment = New System.Windows.Forms.ToolStripButton
        Me.tsbGrammarComment = New System.Windows.Forms.ToolStripButton
        Me.tsShow = New System.Windows.Forms.ToolStrip
        Me.tsbShowGrammar = New System.Windows.Forms.ToolStripButton
        Me.tsbShowParameter = New System.Windows.Forms.ToolStripButton
        Me.tsbShowSymbols = New System.Windows.Forms.ToolStripButton
        Me.tsbShowCharSets = New System.Windows.Forms.ToolStripButton
        Me.tsbShowRules = New System.Windows.Forms.ToolStripButton
        Me.tsbShowLALR = New System.Windows.Forms.ToolStripButton
        Me.tsbShowDFA = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbShowLog = New System.Windows.Forms.ToolStripButton
        Me.tsTest = New System.Windows.Forms.ToolStrip
        Me.tsbTestShow = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbTestOpen = New System.Windows.Forms.ToolStripButton
        Me.tsbTestSave = New System.Windows.Forms.ToolStripButton
        Me.tsTestSep0 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbTestStep = New System.Windows.Forms.ToolStripButton
        Me.tsbTestParseAll = New System.Windows.Forms.ToolStripButton
        Me.tsbTestPause = New System.Windows.Forms.ToolStripButton
        Me.tsbTestAbort = New System.Windows.Forms.ToolStripButton
        Me.tsTestSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbTestOptions = New System.Windows.Forms.ToolStripButton
        Me.tsbTestTrim = New System.Windows.Forms.ToolStripButton
        Me.tsTestSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbTestExportTree = New System.Windows.Forms.ToolStripButton
        Me.tsBookmarks = New System.Windows.Forms.ToolStrip
        Me.tsbBookmarkToggle = New System.Windows.Forms.ToolStripButton
        Me.tsbBookmarkPrevious = New System.Windows.Forms.ToolStripButton
        Me.tsbBookmarkNext = New System.Windows.Forms.ToolStripButton
        Me.tsbBookmarkClear = New System.Windows.Forms.ToolStripButton
        Me.imglstStateIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.MainPrintDialog = New System.Windows.Forms.PrintDialog
        Me.ltStateWizard = New TorrolinLayoutTable
        Me.cellStatus = New TorrolinLayoutCell
        Me.lblStatus = New System.Windows.Forms.Label
        Me.cellTitle = New TorrolinLayoutCell
        Me.lblStateTitle = New System.Windows.Forms.Label
        Me.TorrolinLayoutCell3 = New TorrolinLayoutCell
        Me.picStateIcon = New System.Windows.Forms.PictureBox
        Me.cellDescription = New TorrolinLayoutCell
        Me.lblStateDescription = New System.Windows.Forms.Label
        Me.cellContinue = New TorrolinLayoutCell
        Me.btnContinue = New System.Windows.Forms.Button
        Me.menuWindowSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.tscTop.SuspendLayout()
        Me.msMain.SuspendLayout()
        Me.tsSearch.SuspendLayout()
        Me.tsHelp.SuspendLayout()
        Me.tsEdit.SuspendLayout()
        Me.tsFile.SuspendLayout()
        Me.tsGrammar.SuspendLayout()
        Me.tsShow.SuspendLayout()
        Me.tsTest.SuspendLayout()
        Me.tsBookmarks.SuspendLayout()
        Me.ltStateWizard.SuspendLayout()
        Me.cellStatus.SuspendLayout()
        Me.cellTitle.SuspendLayout()
        Me.TorrolinLayoutCell3.SuspendLayout()
        CType(Me.picStateIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cellDescription.SuspendLayout()
        Me.cellContinue.SuspendLayout()
        Me.SuspendLayout()
        '
        'tscTop
        '
        Me.tscTop.Controls.Add(Me.msMain)
        Me.tscTop.Controls.Add(Me.tsSearch)
        Me.tscTop.Controls.Add(Me.tsHelp)
        Me.tscTop.Controls.Add(Me.tsEdit)
        Me.tscTop.Controls.Add(Me.tsFile)
        Me.tscTop.Controls.Add(Me.tsGrammar)
        Me.tscTop.Controls.Add(Me.tsShow)
        Me.tscTop.Controls.Add(Me.tsTest)
        Me.tscTop.Controls.Add(Me.tsBookmarks)
        Me.tscTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.tscTop.Location = New System.Drawing.Point(0, 0)
        Me.tscTop.Name = "tscTop"
        Me.tscTop.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.tscTop.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.tscTop.Size = New System.Drawing.Size(745, 117)
        '
        'msMain
        '
        Me.msMain.Dock = System.Windows.Forms.DockStyle.None
        Me.msMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFile, Me.menuEdit, Me.menuSearch, Me.menuProject, Me.menuTools, Me.menuTest, Me.menuWindow, Me.menuHelp})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(745, 24)
        Me.msMain.TabIndex = 0
        Me.msMain.Text = "MenuStrip1"
        '
        'menuFile
        '
        Me.menuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFileNew, Me.menuFileNewWizard, Me.menuFileSep1, Me.menuFileOpen, Me.menuFileOpenRecent, Me.menuFileSave, Me.menuFileSaveAs, Me.menuFileSep2, Me.menuFileImportYACC, Me.menuFileSep3, Me.menuFilePrint, Me.menuFilePageSetup, Me.menuFileSep4, Me.menuFileExit})
        Me.menuFile.Name = "menuFile"
        Me.menuFile.Size = New System.Drawing.Size(37, 20)
        Me.menuFile.Text = "&File"
        '
        'menuFileNew
        '
        Me.menuFileNew.Name = "menuFileNew"
        Me.menuFileNew.Size = New System.Drawing.Size(255, 22)
        Me.menuFileNew.Text = "&New"
        '
        'menuFileNewWizard
        '
        Me.menuFileNewWizard.Name = "menuFileNewWizard"
        Me.menuFileNewWizard.Size = New System.Drawing.Size(255, 22)
        Me.menuFileNewWizard.Text = "New Grammar Wizard"
        '
        'menuFileSep1
        '
        Me.menuFileSep1.Name = "menuFileSep1"
        Me.menuFileSep1.Size = New System.Drawing.Size(252, 6)
        '
        'menuFileOpen
        '
        Me.menuFileOpen.Name = "menuFileOpen"
        Me.menuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.menuFileOpen.Size = New System.Drawing.Size(255, 22)
        Me.menuFileOpen.Text = "&Open"
        '
        'menuFileOpenRecent
        '
        Me.menuFileOpenRecent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFileMRU0, Me.menuFileMRU1, Me.menuFileMRU2, Me.menuFileMRU3, Me.menuFileMRU4, Me.menuFileMRUSep, Me.menuFileMRUClear})
        Me.menuFileOpenRecent.Name = "menuFileOpenRecent"
        Me.menuFileOpenRecent.Size = New System.Drawing.Size(255, 22)
        Me.menuFileOpenRecent.Text = "Open Recent"
        '
        'menuFileMRU0
        '
        Me.menuFileMRU0.Name = "menuFileMRU0"
        Me.menuFileMRU0.Size = New System.Drawing.Size(131, 22)
        Me.menuFileMRU0.Text = "0"
        '
        'menuFileMRU1
        '
        Me.menuFileMRU1.Name = "menuFileMRU1"
        Me.menuFileMRU1.Size = New System.Drawing.Size(131, 22)
        Me.menuFileMRU1.Text = "1"
        '
        'menuFileMRU2
        '
        Me.menuFileMRU2.Name = "menuFileMRU2"
        Me.menuFileMRU2.Size = New System.Drawing.Size(131, 22)
        Me.menuFileMRU2.Text = "2"
        '
        'menuFileMRU3
        '
        Me.menuFileMRU3.Name = "menuFileMRU3"
        Me.menuFileMRU3.Size = New System.Drawing.Size(131, 22)
        Me.menuFileMRU3.Text = "3"
        '
        'menuFileMRU4
        '
        Me.menuFileMRU4.Name = "menuFileMRU4"
        Me.menuFileMRU4.Size = New System.Drawing.Size(131, 22)
        Me.menuFileMRU4.Text = "4"
        '
        'menuFileMRUSep
        '
        Me.menuFileMRUSep.Name = "menuFileMRUSep"
        Me.menuFileMRUSep.Size = New System.Drawing.Size(128, 6)
        '
        'menuFileMRUClear
        '
        Me.menuFileMRUClear.Name = "menuFileMRUClear"
        Me.menuFileMRUClear.Size = New System.Drawing.Size(131, 22)
        Me.menuFileMRUClear.Text = "Clear List..."
        '
        'menuFileSave
        '
        Me.menuFileSave.Name = "menuFileSave"
        Me.menuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.menuFileSave.Size = New System.Drawing.Size(255, 22)
        Me.menuFileSave.Text = "&Save"
        '
        'menuFileSaveAs
        '
        Me.menuFileSaveAs.Name = "menuFileSaveAs"
        Me.menuFileSaveAs.Size = New System.Drawing.Size(255, 22)
        Me.menuFileSaveAs.Text = "Save &As..."
        '
        'menuFileSep2
        '
        Me.menuFileSep2.Name = "menuFileSep2"
        Me.menuFileSep2.Size = New System.Drawing.Size(252, 6)
        '
        'menuFileImportYACC
        '
        Me.menuFileImportYACC.Name = "menuFileImportYACC"
        Me.menuFileImportYACC.Size = New System.Drawing.Size(255, 22)
        Me.menuFileImportYACC.Text = "Import a YACC / Bison Grammar..."
        '
        'menuFileSep3
        '
        Me.menuFileSep3.Name = "menuFileSep3"
        Me.menuFileSep3.Size = New System.Drawing.Size(252, 6)
        '
        'menuFilePrint
        '
        Me.menuFilePrint.Name = "menuFilePrint"
        Me.menuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.menuFilePrint.Size = New System.Drawing.Size(255, 22)
        Me.menuFilePrint.Text = "Print"
        '
        'menuFilePageSetup
        '
        Me.menuFilePageSetup.Name = "menuFilePageSetup"
        Me.menuFilePageSetup.Size = New System.Drawing.Size(255, 22)
        Me.menuFilePageSetup.Text = "Page Setup..."
        '
        'menuFileSep4
        '
        Me.menuFileSep4.Name = "menuFileSep4"
        Me.menuFileSep4.Size = New System.Drawing.Size(252, 6)
        '
        'menuFileExit
        '
        Me.menuFileExit.Name = "menuFileExit"
        Me.menuFileExit.Size = New System.Drawing.Size(255, 22)
        Me.menuFileExit.Text = "E&xit"
        '
        'menuEdit
        '
        Me.menuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuEditUndo, Me.menuEditRedo, Me.ToolStripMenuItem1, Me.menuEditCut, Me.menuEditCopy, Me.menuEditPaste, Me.menuEditDelete, Me.menuEditSelectAll, Me.ToolStripMenuItem12, Me.menuEditIndent, Me.menuEditUnindent, Me.ToolStripMenuItem13, Me.menuEditComment, Me.menuEditUncomment, Me.menuEditAutoAlign})
        Me.menuEdit.Name = "menuEdit"
        Me.menuEdit.Size = New System.Drawing.Size(39, 20)
        Me.menuEdit.Text = "&Edit"
        '
        'menuEditUndo
        '
        Me.menuEditUndo.Name = "menuEditUndo"
        Me.menuEditUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.menuEditUndo.Size = New System.Drawing.Size(169, 22)
        Me.menuEditUndo.Text = "Undo"
        '
        'menuEditRedo
        '
        Me.menuEditRedo.Name = "menuEditRedo"
        Me.menuEditRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.menuEditRedo.Size = New System.Drawing.Size(169, 22)
        Me.menuEditRedo.Text = "Redo"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(166, 6)
        '
        'menuEditCut
        '
        Me.menuEditCut.Name = "menuEditCut"
        Me.menuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.menuEditCut.Size = New System.Drawing.Size(169, 22)
        Me.menuEditCut.Text = "Cut"
        '
        'menuEditCopy
        '
        Me.menuEditCopy.Name = "menuEditCopy"
        Me.menuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.menuEditCopy.Size = New System.Drawing.Size(169, 22)
        Me.menuEditCopy.Text = "Copy"
        '
        'menuEditPaste
        '
        Me.menuEditPaste.Name = "menuEditPaste"
        Me.menuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.menuEditPaste.Size = New System.Drawing.Size(169, 22)
        Me.menuEditPaste.Text = "Paste"
        '
        'menuEditDelete
        '
        Me.menuEditDelete.Name = "menuEditDelete"
        Me.menuEditDelete.Size = New System.Drawing.Size(169, 22)
        Me.menuEditDelete.Text = "Delete"
        '
        'menuEditSelectAll
        '
        Me.menuEditSelectAll.Name = "menuEditSelectAll"
        Me.menuEditSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.menuEditSelectAll.Size = New System.Drawing.Size(169, 22)
        Me.menuEditSelectAll.Text = "Select All"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(166, 6)
        '
        'menuEditIndent
        '
        Me.menuEditIndent.Name = "menuEditIndent"
        Me.menuEditIndent.Size = New System.Drawing.Size(169, 22)
        Me.menuEditIndent.Text = "Indent"
        '
        'menuEditUnindent
        '
        Me.menuEditUnindent.Name = "menuEditUnindent"
        Me.menuEditUnindent.Size = New System.Drawing.Size(169, 22)
        Me.menuEditUnindent.Text = "Unindent"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(166, 6)
        '
        'menuEditComment
        '
        Me.menuEditComment.Name = "menuEditComment"
        Me.menuEditComment.Size = New System.Drawing.Size(169, 22)
        Me.menuEditComment.Text = "Comment"
        '
        'menuEditUncomment
        '
        Me.menuEditUncomment.Name = "menuEditUncomment"
        Me.menuEditUncomment.Size = New System.Drawing.Size(169, 22)
        Me.menuEditUncomment.Text = "Uncomment"
        '
        'menuEditAutoAlign
        '
        Me.menuEditAutoAlign.Name = "menuEditAutoAlign"
        Me.menuEditAutoAlign.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.menuEditAutoAlign.Size = New System.Drawing.Size(169, 22)
        Me.menuEditAutoAlign.Text = "Auto Align"
        '
        'menuSearch
        '
        Me.menuSearch.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuSearchFind, Me.menuSearchReplace, Me.menuSearchGoToLine, Me.ToolStripMenuItem8, Me.menuSearchBookmarkToggle, Me.menuSearchBookmarkPrevious, Me.menuSearchBookmarkNext, Me.menuSearchBookmarksClear})
        Me.menuSearch.Name = "menuSearch"
        Me.menuSearch.Size = New System.Drawing.Size(54, 20)
        Me.menuSearch.Text = "&Search"
        '
        'menuSearchFind
        '
        Me.menuSearchFind.Name = "menuSearchFind"
        Me.menuSearchFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.menuSearchFind.Size = New System.Drawing.Size(209, 22)
        Me.menuSearchFind.Text = "&Find..."
        '
        'menuSearchReplace
        '
        Me.menuSearchReplace.Name = "menuSearchReplace"
        Me.menuSearchReplace.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.menuSearchReplace.Size = New System.Drawing.Size(209, 22)
        Me.menuSearchReplace.Text = "&Replace..."
        '
        'menuSearchGoToLine
        '
        Me.menuSearchGoToLine.Name = "menuSearchGoToLine"
        Me.menuSearchGoToLine.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.menuSearchGoToLine.Size = New System.Drawing.Size(209, 22)
        Me.menuSearchGoToLine.Text = "&Go To Line"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(206, 6)
        '
        'menuSearchBookmarkToggle
        '
        Me.menuSearchBookmarkToggle.Name = "menuSearchBookmarkToggle"
        Me.menuSearchBookmarkToggle.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.menuSearchBookmarkToggle.Size = New System.Drawing.Size(209, 22)
        Me.menuSearchBookmarkToggle.Text = "Toggle &Bookmark"
        '
        'menuSearchBookmarkPrevious
        '
        Me.menuSearchBookmarkPrevious.Name = "menuSearchBookmarkPrevious"
        Me.menuSearchBookmarkPrevious.Size = New System.Drawing.Size(209, 22)
        Me.menuSearchBookmarkPrevious.Text = "&Previous Bookmark"
        '
        'menuSearchBookmarkNext
        '
        Me.menuSearchBookmarkNext.Name = "menuSearchBookmarkNext"
        Me.menuSearchBookmarkNext.Size = New System.Drawing.Size(209, 22)
        Me.menuSearchBookmarkNext.Text = "&Next Bookmark"
        '
        'menuSearchBookmarksClear
        '
        Me.menuSearchBookmarksClear.Name = "menuSearchBookmarksClear"
        Me.menuSearchBookmarksClear.Size = New System.Drawing.Size(209, 22)
        Me.menuSearchBookmarksClear.Text = "&Clear All Bookmarks"
        '
        'menuProject
        '
        Me.menuProject.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuProjectAnalyzeGrammar, Me.menuProjectCreateLALR, Me.menuProjectCreateDFA, Me.ToolStripMenuItem5, Me.menuProjectSaveTables, Me.menuProjectSkeletonProgram, Me.ToolStripMenuItem7, Me.menuProjectReset})
        Me.menuProject.Name = "menuProject"
        Me.menuProject.Size = New System.Drawing.Size(56, 20)
        Me.menuProject.Text = "&Project"
        '
        'menuProjectAnalyzeGrammar
        '
        Me.menuProjectAnalyzeGrammar.Name = "menuProjectAnalyzeGrammar"
        Me.menuProjectAnalyzeGrammar.Size = New System.Drawing.Size(223, 22)
        Me.menuProjectAnalyzeGrammar.Text = "Analyze the Grammar"
        '
        'menuProjectCreateLALR
        '
        Me.menuProjectCreateLALR.Name = "menuProjectCreateLALR"
        Me.menuProjectCreateLALR.Size = New System.Drawing.Size(223, 22)
        Me.menuProjectCreateLALR.Text = "Create LALR Parse Tables"
        '
        'menuProjectCreateDFA
        '
        Me.menuProjectCreateDFA.Name = "menuProjectCreateDFA"
        Me.menuProjectCreateDFA.Size = New System.Drawing.Size(223, 22)
        Me.menuProjectCreateDFA.Text = "Create DFA Lexer Tables"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(220, 6)
        '
        'menuProjectSaveTables
        '
        Me.menuProjectSaveTables.Name = "menuProjectSaveTables"
        Me.menuProjectSaveTables.Size = New System.Drawing.Size(223, 22)
        Me.menuProjectSaveTables.Text = "Save the Tables"
        '
        'menuProjectSkeletonProgram
        '
        Me.menuProjectSkeletonProgram.Name = "menuProjectSkeletonProgram"
        Me.menuProjectSkeletonProgram.Size = New System.Drawing.Size(223, 22)
        Me.menuProjectSkeletonProgram.Text = "Create a Skeleton Program..."
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(220, 6)
        '
        'menuProjectReset
        '
        Me.menuProjectReset.Name = "menuProjectReset"
        Me.menuProjectReset.Size = New System.Drawing.Size(223, 22)
        Me.menuProjectReset.Text = "Reset"
        '
        'menuTools
        '
        Me.menuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuToolsCreateWebPage, Me.menuToolsSep1, Me.menuToolsExport, Me.menuToolsSaveLog, Me.menuToolsSep2, Me.menuToolsOptions})
        Me.menuTools.Name = "menuTools"
        Me.menuTools.Size = New System.Drawing.Size(48, 20)
        Me.menuTools.Text = "&Tools"
        '
        'menuToolsCreateWebPage
        '
        Me.menuToolsCreateWebPage.Name = "menuToolsCreateWebPage"
        Me.menuToolsCreateWebPage.Size = New System.Drawing.Size(182, 22)
        Me.menuToolsCreateWebPage.Text = "Create a Web Page..."
        '
        'menuToolsSep1
        '
        Me.menuToolsSep1.Name = "menuToolsSep1"
        Me.menuToolsSep1.Size = New System.Drawing.Size(179, 6)
        '
        'menuToolsExport
        '
        Me.menuToolsExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuToolsExportText, Me.menuToolsExportXML, Me.menuToolsExportYACC})
        Me.menuToolsExport.Name = "menuToolsExport"
        Me.menuToolsExport.Size = New System.Drawing.Size(182, 22)
        Me.menuToolsExport.Text = "Export the Tables"
        '
        'menuToolsExportText
        '
        Me.menuToolsExportText.Name = "menuToolsExportText"
        Me.menuToolsExportText.Size = New System.Drawing.Size(198, 22)
        Me.menuToolsExportText.Text = "Formatted Text"
        '
        'menuToolsExportXML
        '
        Me.menuToolsExportXML.Name = "menuToolsExportXML"
        Me.menuToolsExportXML.Size = New System.Drawing.Size(198, 22)
        Me.menuToolsExportXML.Text = "XML"
        '
        'menuToolsExportYACC
        '
        Me.menuToolsExportYACC.Name = "menuToolsExportYACC"
        Me.menuToolsExportYACC.Size = New System.Drawing.Size(198, 22)
        Me.menuToolsExportYACC.Text = "YACC / Bison Grammar"
        '
        'menuToolsSaveLog
        '
        Me.menuToolsSaveLog.Name = "menuToolsSaveLog"
        Me.menuToolsSaveLog.Size = New System.Drawing.Size(182, 22)
        Me.menuToolsSaveLog.Text = "Save the Log"
        '
        'menuToolsSep2
        '
        Me.menuToolsSep2.Name = "menuToolsSep2"
        Me.menuToolsSep2.Size = New System.Drawing.Size(179, 6)
        '
        'menuToolsOptions
        '
        Me.menuToolsOptions.Name = "menuToolsOptions"
        Me.menuToolsOptions.Size = New System.Drawing.Size(182, 22)
        Me.menuToolsOptions.Text = "Options..."
        '
        'menuTest
        '
        Me.menuTest.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuTestMultiFile, Me.menuTestSep0, Me.menuTestOpen, Me.menuTestOpenRecent, Me.menuTestSave, Me.menuTestSaveAs, Me.menuTestSep1, Me.menuTestStep, Me.menuTestParseAll, Me.menuTestPause, Me.menuTestAbort, Me.menuTestSep2, Me.menuTestOptions, Me.menuTestTrim, Me.menuTestSep3, Me.menuTestExportTree})
        Me.menuTest.Name = "menuTest"
        Me.menuTest.Size = New System.Drawing.Size(41, 20)
        Me.menuTest.Text = "&Test"
        '
        'menuTestMultiFile
        '
        Me.menuTestMultiFile.Name = "menuTestMultiFile"
        Me.menuTestMultiFile.Size = New System.Drawing.Size(212, 22)
        Me.menuTestMultiFile.Text = "Multiple File Test Wizard..."
        '
        'menuTestSep0
        '
        Me.menuTestSep0.Name = "menuTestSep0"
        Me.menuTestSep0.Size = New System.Drawing.Size(209, 6)
        '
        'menuTestOpen
        '
        Me.menuTestOpen.Name = "menuTestOpen"
        Me.menuTestOpen.Size = New System.Drawing.Size(212, 22)
        Me.menuTestOpen.Text = "Open a Test File..."
        '
        'menuTestOpenRecent
        '
        Me.menuTestOpenRecent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuTestMRU0, Me.menuTestMRU1, Me.menuTestMRU2, Me.menuTestMRU3, Me.menuTestMRU4, Me.ToolStripMenuItem9, Me.menuTestMRUClear})
        Me.menuTestOpenRecent.Name = "menuTestOpenRecent"
        Me.menuTestOpenRecent.Size = New System.Drawing.Size(212, 22)
        Me.menuTestOpenRecent.Text = "Open Recent"
        '
        'menuTestMRU0
        '
        Me.menuTestMRU0.Name = "menuTestMRU0"
        Me.menuTestMRU0.Size = New System.Drawing.Size(131, 22)
        Me.menuTestMRU0.Text = "0"
        '
        'menuTestMRU1
        '
        Me.menuTestMRU1.Name = "menuTestMRU1"
        Me.menuTestMRU1.Size = New System.Drawing.Size(131, 22)
        Me.menuTestMRU1.Text = "1"
        '
        'menuTestMRU2
        '
        Me.menuTestMRU2.Name = "menuTestMRU2"
        Me.menuTestMRU2.Size = New System.Drawing.Size(131, 22)
        Me.menuTestMRU2.Text = "2"
        '
        'menuTestMRU3
        '
        Me.menuTestMRU3.Name = "menuTestMRU3"
        Me.menuTestMRU3.Size = New System.Drawing.Size(131, 22)
        Me.menuTestMRU3.Text = "3"
        '
        'menuTestMRU4
        '
        Me.menuTestMRU4.Name = "menuTestMRU4"
        Me.menuTestMRU4.Size = New System.Drawing.Size(131, 22)
        Me.menuTestMRU4.Text = "4"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(128, 6)
        '
        'menuTestMRUClear
        '
        Me.menuTestMRUClear.Name = "menuTestMRUClear"
        Me.menuTestMRUClear.Size = New System.Drawing.Size(131, 22)
        Me.menuTestMRUClear.Text = "Clear List..."
        '
        'menuTestSave
        '
        Me.menuTestSave.Name = "menuTestSave"
        Me.menuTestSave.Size = New System.Drawing.Size(212, 22)
        Me.menuTestSave.Text = "Save the Test File"
        '
        'menuTestSaveAs
        '
        Me.menuTestSaveAs.Name = "menuTestSaveAs"
        Me.menuTestSaveAs.Size = New System.Drawing.Size(212, 22)
        Me.menuTestSaveAs.Text = "Save the Test File As..."
        '
        'menuTestSep1
        '
        Me.menuTestSep1.Name = "menuTestSep1"
        Me.menuTestSep1.Size = New System.Drawing.Size(209, 6)
        '
        'menuTestStep
        '
        Me.menuTestStep.Name = "menuTestStep"
        Me.menuTestStep.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.menuTestStep.Size = New System.Drawing.Size(212, 22)
        Me.menuTestStep.Text = "Step"
        '
        'menuTestParseAll
        '
        Me.menuTestParseAll.Name = "menuTestParseAll"
        Me.menuTestParseAll.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.menuTestParseAll.Size = New System.Drawing.Size(212, 22)
        Me.menuTestParseAll.Text = "Parse All"
        '
        'menuTestPause
        '
        Me.menuTestPause.Name = "menuTestPause"
        Me.menuTestPause.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.menuTestPause.Size = New System.Drawing.Size(212, 22)
        Me.menuTestPause.Text = "Pause"
        '
        'menuTestAbort
        '
        Me.menuTestAbort.Name = "menuTestAbort"
        Me.menuTestAbort.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.menuTestAbort.Size = New System.Drawing.Size(212, 22)
        Me.menuTestAbort.Text = "Stop"
        '
        'menuTestSep2
        '
        Me.menuTestSep2.Name = "menuTestSep2"
        Me.menuTestSep2.Size = New System.Drawing.Size(209, 6)
        '
        'menuTestOptions
        '
        Me.menuTestOptions.Name = "menuTestOptions"
        Me.menuTestOptions.Size = New System.Drawing.Size(212, 22)
        Me.menuTestOptions.Text = "Test Options"
        '
        'menuTestTrim
        '
        Me.menuTestTrim.Name = "menuTestTrim"
        Me.menuTestTrim.Size = New System.Drawing.Size(212, 22)
        Me.menuTestTrim.Text = "Trim Reductions"
        '
        'menuTestSep3
        '
        Me.menuTestSep3.Name = "menuTestSep3"
        Me.menuTestSep3.Size = New System.Drawing.Size(209, 6)
        '
        'menuTestExportTree
        '
        Me.menuTestExportTree.Name = "menuTestExportTree"
        Me.menuTestExportTree.Size = New System.Drawing.Size(212, 22)
        Me.menuTestExportTree.Text = "Export the Parse Tree"
        '
        'menuWindow
        '
        Me.menuWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuWindowPredefined, Me.menuWindowSep2, Me.menuWindowGrammar, Me.menuWindowParameters, Me.menuWindowCharSets, Me.menuWindowSymbols, Me.menuWindowRules, Me.menuWindowDFA, Me.menuWindowLALR, Me.menuWindowLog, Me.menuWindowTest, Me.menuWindowSep0, Me.menuWindowNullableAndFirst, Me.menuWindowSep1, Me.menuWindowCascade})
        Me.menuWindow.Name = "menuWindow"
        Me.menuWindow.Size = New System.Drawing.Size(63, 20)
        Me.menuWindow.Text = "&Window"
        '
        'menuWindowGrammar
        '
        Me.menuWindowGrammar.Name = "menuWindowGrammar"
        Me.menuWindowGrammar.Size = New System.Drawing.Size(203, 22)
        Me.menuWindowGrammar.Text = "&Grammar"
        '
        'menuWindowParameters
        '
        Me.menuWindowParameters.Name = "menuWindowParameters"
        Me.menuWindowParameters.Size = New System.Drawing.Size(203, 22)
        Me.menuWindowParameters.Text = "&Properties"
        '
        'menuWindowCharSets
        '
        Me.menuWindowCharSets.Name = "menuWindowCharSets"
        Me.menuWindowCharSets.Size = New System.Drawing.Size(203, 22)
        Me.menuWindowCharSets.Text = "&Character Sets"
        '
        'menuWindowSymbols
        '
        Me.menuWindowSymbols.Name = "menuWindowSymbols"
        Me.menuWindowSymbols.Size = New System.Drawing.Size(203, 22)
        Me.menuWindowSymbols.Text = "&Symbols"
        '
        'menuWindowRules
        '
        Me.menuWindowRules.Name = "menuWindowRules"
        Me.menuWindowRules.Size = New System.Drawing.Size(203, 22)
        Me.menuWindowRules.Text = "P&roductions"
        '
        'menuWindowDFA
        '
        Me.menuWindowDFA.Name = "menuWindowDFA"
        Me.menuWindowDFA.Size = New System.Drawing.Size(203, 22)
        Me.menuWindowDFA.Text = "&DFA States"
        '
        'menuWindowLALR
        '
        Me.menuWindowLALR.Name = "menuWindowLALR"
        Me.menuWindowLALR.Size = New System.Drawing.Size(203, 22)
        Me.menuWindowLALR.Text = "&LALR States"
        '
        'menuWindowLog
        '
        Me.menuWindowLog.Name = "menuWindowLog"
        Me.menuWindowLog.Size = New System.Drawing.Size(203, 22)
        Me.menuWindowLog.Text = "Lo&g"
        '
        'menuWindowTest
        '
        Me.menuWindowTest.Name = "menuWindowTest"
        Me.menuWindowTest.Size = New System.Drawing.Size(203, 22)
        Me.menuWindowTest.Text = "Test Grammar"
        '
        'menuWindowSep0
        '
        Me.menuWindowSep0.Name = "menuWindowSep0"
        Me.menuWindowSep0.Size = New System.Drawing.Size(200, 6)
        '
        'menuWindowPredefined
        '
        Me.menuWindowPredefined.Name = "menuWindowPredefined"
        Me.menuWindowPredefined.Size = New System.Drawing.Size(203, 22)
        Me.menuWindowPredefined.Text = "Predefined Set Table"
        '
        'menuWindowNullableAndFirst
        '
        Me.menuWindowNullableAndFirst.Name = "menuWindowNullableAndFirst"
        Me.menuWindowNullableAndFirst.Size = New System.Drawing.Size(203, 22)
        Me.menuWindowNullableAndFirst.Text = "Nullable and First Tables"
        '
        'menuWindowSep1
        '
        Me.menuWindowSep1.Name = "menuWindowSep1"
        Me.menuWindowSep1.Size = New System.Drawing.Size(200, 6)
        '
        'menuWindowCascade
        '
        Me.menuWindowCascade.Name = "menuWindowCascade"
        Me.menuWindowCascade.Size = New System.Drawing.Size(203, 22)
        Me.menuWindowCascade.Text = "Cascade Windows"
        '
        'menuHelp
        '
        Me.menuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuHelpDocumentation, Me.menuHelpSep0, Me.menuHelpHomepage, Me.menuHelpCheckForUpdates, Me.menuHelpSep1, Me.menuHelpLinks, Me.menuHelpSep2, Me.menuHelpRevisions, Me.menuHelpAbout})
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelp.Size = New System.Drawing.Size(44, 20)
        Me.menuHelp.Text = "&Help"
        '
        'menuHelpDocumentation
        '
        Me.menuHelpDocumentation.Name = "menuHelpDocumentation"
        Me.menuHelpDocumentation.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menuHelpDocumentation.Size = New System.Drawing.Size(225, 22)
        Me.menuHelpDocumentation.Text = "GOLD Documentation..."
        '
        'menuHelpSep0
        '
        Me.menuHelpSep0.Name = "menuHelpSep0"
        Me.menuHelpSep0.Size = New System.Drawing.Size(222, 6)
        '
        'menuHelpHomepage
        '
        Me.menuHelpHomepage.Name = "menuHelpHomepage"
        Me.menuHelpHomepage.Size = New System.Drawing.Size(225, 22)
        Me.menuHelpHomepage.Text = "GOLD Homepage..."
        '
        'menuHelpCheckForUpdates
        '
        Me.menuHelpCheckForUpdates.Name = "menuHelpCheckForUpdates"
        Me.menuHelpCheckForUpdates.Size = New System.Drawing.Size(225, 22)
        Me.menuHelpCheckForUpdates.Text = "Check for Updates..."
        '
        'menuHelpSep1
        '
        Me.menuHelpSep1.Name = "menuHelpSep1"
        Me.menuHelpSep1.Size = New System.Drawing.Size(222, 6)
        '
        'menuHelpLinks
        '
        Me.menuHelpLinks.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuHelpLinkACM, Me.menuHelpLinkUnicode, Me.menuHelpLinkSep, Me.menuHelpLinkSacState})
        Me.menuHelpLinks.Name = "menuHelpLinks"
        Me.menuHelpLinks.Size = New System.Drawing.Size(225, 22)
        Me.menuHelpLinks.Text = "Miscellaneous Links..."
        '
        'menuHelpLinkACM
        '
        Me.menuHelpLinkACM.Name = "menuHelpLinkACM"
        Me.menuHelpLinkACM.Size = New System.Drawing.Size(276, 22)
        Me.menuHelpLinkACM.Text = "Association for Computing Machinery"
        '
        'menuHelpLinkUnicode
        '
        Me.menuHelpLinkUnicode.Name = "menuHelpLinkUnicode"
        Me.menuHelpLinkUnicode.Size = New System.Drawing.Size(276, 22)
        Me.menuHelpLinkUnicode.Text = "Unicode Consortium"
        '
        'menuHelpLinkSep
        '
        Me.menuHelpLinkSep.Name = "menuHelpLinkSep"
        Me.menuHelpLinkSep.Size = New System.Drawing.Size(273, 6)
        '
        'menuHelpLinkSacState
        '
        Me.menuHelpLinkSacState.Name = "menuHelpLinkSacState"
        Me.menuHelpLinkSacState.Size = New System.Drawing.Size(276, 22)
        Me.menuHelpLinkSacState.Text = "Sacramento State University"
        '
        'menuHelpSep2
        '
        Me.menuHelpSep2.Name = "menuHelpSep2"
        Me.menuHelpSep2.Size = New System.Drawing.Size(222, 6)
        '
        'menuHelpRevisions
        '
        Me.menuHelpRevisions.Name = "menuHelpRevisions"
        Me.menuHelpRevisions.Size = New System.Drawing.Size(225, 22)
        Me.menuHelpRevisions.Text = "Revision History..."
        '
        'menuHelpAbout
        '
        Me.menuHelpAbout.Name = "menuHelpAbout"
        Me.menuHelpAbout.Size = New System.Drawing.Size(225, 22)
        Me.menuHelpAbout.Text = "About GOLD Parser Builder..."
        '
        'tsSearch
        '
        Me.tsSearch.Dock = System.Windows.Forms.DockStyle.None
        Me.tsSearch.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSearchFind, Me.tsbSearchReplace, Me.tsbSearchGoto})
        Me.tsSearch.Location = New System.Drawing.Point(3, 24)
        Me.tsSearch.Name = "tsSearch"
        Me.tsSearch.Size = New System.Drawing.Size(96, 31)
        Me.tsSearch.TabIndex = 34
        '
        'tsbSearchFind
        '
        Me.tsbSearchFind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSearchFind.Image = Global.My.Resources.Resources.IconFind
        Me.tsbSearchFind.Name = "tsbSearchFind"
        Me.tsbSearchFind.Size = New System.Drawing.Size(28, 28)
        Me.tsbSearchFind.Text = "Search"
        '
        'tsbSearchReplace
        '
        Me.tsbSearchReplace.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSearchReplace.Image = Global.My.Resources.Resources.IconReplace
        Me.tsbSearchReplace.Name = "tsbSearchReplace"
        Me.tsbSearchReplace.Size = New System.Drawing.Size(28, 28)
        Me.tsbSearchReplace.Text = "Replace"
        '
        'tsbSearchGoto
        '
        Me.tsbSearchGoto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSearchGoto.Image = Global.My.Resources.Resources.IconGoto
        Me.tsbSearchGoto.Name = "tsbSearchGoto"
        Me.tsbSearchGoto.Size = New System.Drawing.Size(28, 28)
        Me.tsbSearchGoto.Text = "Go To Line"
        '
        'tsHelp
        '
        Me.tsHelp.Dock = System.Windows.Forms.DockStyle.None
        Me.tsHelp.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbHelp, Me.tsbHomePage})
        Me.tsHelp.Location = New System.Drawing.Point(99, 24)
        Me.tsHelp.Name = "tsHelp"
        Me.tsHelp.Size = New System.Drawing.Size(68, 31)
        Me.tsHelp.TabIndex = 31
        '
        'tsbHelp
        '
        Me.tsbHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHelp.Image = Global.My.Resources.Resources.IconHelp
        Me.tsbHelp.Name = "tsbHelp"
        Me.tsbHelp.Size = New System.Drawing.Size(28, 28)
        Me.tsbHelp.Text = "Help"
        '
        'tsbHomePage
        '
        Me.tsbHomePage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHomePage.Image = Global.My.Resources.Resources.IconHomepage
        Me.tsbHomePage.Name = "tsbHomePage"
        Me.tsbHomePage.Size = New System.Drawing.Size(28, 28)
        Me.tsbHomePage.Text = "GOLD Homepage"
        '
        'tsEdit
        '
        Me.tsEdit.Dock = System.Windows.Forms.DockStyle.None
        Me.tsEdit.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbEditCut, Me.tsbEditPaste, Me.tsbEditCopy, Me.tsbEditDelete, Me.ToolStripSeparator4, Me.tsbEditUndo, Me.tsbEditRedo})
        Me.tsEdit.Location = New System.Drawing.Point(167, 24)
        Me.tsEdit.Name = "tsEdit"
        Me.tsEdit.Size = New System.Drawing.Size(186, 31)
        Me.tsEdit.TabIndex = 2
        Me.tsEdit.Text = "Edit"
        '
        'tsbEditCut
        '
        Me.tsbEditCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditCut.Image = Global.My.Resources.Resources.IconCut
        Me.tsbEditCut.Name = "tsbEditCut"
        Me.tsbEditCut.Size = New System.Drawing.Size(28, 28)
        Me.tsbEditCut.Text = "Cut"
        Me.tsbEditCut.ToolTipText = "Cut"
        '
        'tsbEditPaste
        '
        Me.tsbEditPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditPaste.Image = Global.My.Resources.Resources.IconPaste
        Me.tsbEditPaste.Name = "tsbEditPaste"
        Me.tsbEditPaste.Size = New System.Drawing.Size(28, 28)
        Me.tsbEditPaste.Text = "Paste"
        Me.tsbEditPaste.ToolTipText = "Paste"
        '
        'tsbEditCopy
        '
        Me.tsbEditCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditCopy.Image = Global.My.Resources.Resources.IconCopy
        Me.tsbEditCopy.Name = "tsbEditCopy"
        Me.tsbEditCopy.Size = New System.Drawing.Size(28, 28)
        Me.tsbEditCopy.Text = "Copy"
        Me.tsbEditCopy.ToolTipText = "Copy"
        '
        'tsbEditDelete
        '
        Me.tsbEditDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditDelete.Image = Global.My.Resources.Resources.IconDelete
        Me.tsbEditDelete.Name = "tsbEditDelete"
        Me.tsbEditDelete.Size = New System.Drawing.Size(28, 28)
        Me.tsbEditDelete.Text = "Delete"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'tsbEditUndo
        '
        Me.tsbEditUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditUndo.Image = Global.My.Resources.Resources.IconUndo
        Me.tsbEditUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditUndo.Name = "tsbEditUndo"
        Me.tsbEditUndo.Size = New System.Drawing.Size(28, 28)
        Me.tsbEditUndo.Text = "Undo"
        '
        'tsbEditRedo
        '
        Me.tsbEditRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditRedo.Image = Global.My.Resources.Resources.IconRedo
        Me.tsbEditRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditRedo.Name = "tsbEditRedo"
        Me.tsbEditRedo.Size = New System.Drawing.Size(28, 28)
        Me.tsbEditRedo.Text = "Redo"
        '
        'tsFile
        '
        Me.tsFile.Dock = System.Windows.Forms.DockStyle.None
        Me.tsFile.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFileNew, Me.tsbFileNewWizard, Me.ToolStripSeparator6, Me.tsbFileOpen, Me.tsbFileSave, Me.ToolStripSeparator2, Me.tsbFilePrint})
        Me.tsFile.Location = New System.Drawing.Point(384, 24)
        Me.tsFile.Name = "tsFile"
        Me.tsFile.Size = New System.Drawing.Size(164, 31)
        Me.tsFile.TabIndex = 1
        '
        'tsbFileNew
        '
        Me.tsbFileNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFileNew.Image = Global.My.Resources.Resources.IconNew
        Me.tsbFileNew.Name = "tsbFileNew"
        Me.tsbFileNew.Size = New System.Drawing.Size(28, 28)
        Me.tsbFileNew.Text = "New Grammar"
        '
        'tsbFileNewWizard
        '
        Me.tsbFileNewWizard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFileNewWizard.Image = Global.My.Resources.Resources.New_Wizrard
        Me.tsbFileNewWizard.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFileNewWizard.Name = "tsbFileNewWizard"
        Me.tsbFileNewWizard.Size = New System.Drawing.Size(28, 28)
        Me.tsbFileNewWizard.Text = "New Grammar Wizard"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'tsbFileOpen
        '
        Me.tsbFileOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFileOpen.Image = Global.My.Resources.Resources.IconOpen
        Me.tsbFileOpen.Name = "tsbFileOpen"
        Me.tsbFileOpen.Size = New System.Drawing.Size(28, 28)
        Me.tsbFileOpen.Text = "Open Grammar"
        '
        'tsbFileSave
        '
        Me.tsbFileSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFileSave.Image = Global.My.Resources.Resources.IconSave
        Me.tsbFileSave.Name = "tsbFileSave"
        Me.tsbFileSave.Size = New System.Drawing.Size(28, 28)
        Me.tsbFileSave.Text = "Save Grammar"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'tsbFilePrint
        '
        Me.tsbFilePrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFilePrint.Image = Global.My.Resources.Resources.IconPrint
        Me.tsbFilePrint.Name = "tsbFilePrint"
        Me.tsbFilePrint.Size = New System.Drawing.Size(28, 28)
        Me.tsbFilePrint.Text = "Print Grammar"
        '
        'tsGrammar
        '
        Me.tsGrammar.Dock = System.Windows.Forms.DockStyle.None
        Me.tsGrammar.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsGrammar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbGrammarUnindent, Me.tsbGrammarIndent, Me.tsbGrammarAutoAlign, Me.ToolStripSeparator5, Me.tsbGrammarUncomment, Me.tsbGrammarComment})
        Me.tsGrammar.Location = New System.Drawing.Point(3, 55)
        Me.tsGrammar.Name = "tsGrammar"
        Me.tsGrammar.Size = New System.Drawing.Size(158, 31)
        Me.tsGrammar.TabIndex = 3
        Me.tsGrammar.Text = "Edit"
        '
        'tsbGrammarUnindent
        '
        Me.tsbGrammarUnindent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGrammarUnindent.Image = Global.My.Resources.Resources.IconUnindent
        Me.tsbGrammarUnindent.Name = "tsbGrammarUnindent"
        Me.tsbGrammarUnindent.Size = New System.Drawing.Size(28, 28)
        Me.tsbGrammarUnindent.Text = "Unindent"
        '
        'tsbGrammarIndent
        '
        Me.tsbGrammarIndent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGrammarIndent.Image = Global.My.Resources.Resources.IconIndent
        Me.tsbGrammarIndent.Name = "tsbGrammarIndent"
        Me.tsbGrammarIndent.Size = New System.Drawing.Size(28, 28)
        Me.tsbGrammarIndent.Text = "Indent"
        '
        'tsbGrammarAutoAlign
        '
        Me.tsbGrammarAutoAlign.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGrammarAutoAlign.Image = Global.My.Resources.Resources.IconAutoAlign
        Me.tsbGrammarAutoAlign.Name = "tsbGrammarAutoAlign"
        Me.tsbGrammarAutoAlign.Size = New System.Drawing.Size(28, 28)
        Me.tsbGrammarAutoAlign.Text = "Auto Align"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'tsbGrammarUncomment
        '
        Me.tsbGrammarUncomment.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGrammarUncomment.Image = Global.My.Resources.Resources.IconUncomment
        Me.tsbGrammarUncomment.Name = "tsbGrammarUncomment"
        Me.tsbGrammarUncomment.Size = New System.Drawing.Size(28, 28)
        Me.tsbGrammarUncomment.Text = "Uncomment Text"
        '
        'tsbGrammarComment
        '
        Me.tsbGrammarComment.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGrammarComment.Image = Global.My.Resources.Resources.IconComment
        Me.tsbGrammarComment.Name = "tsbGrammarComment"
        Me.tsbGrammarComment.Size = New System.Drawing.Size(28, 28)
        Me.tsbGrammarComment.Text = "Comment Text"
        '
        'tsShow
        '
        Me.tsShow.Dock = System.Windows.Forms.DockStyle.None
        Me.tsShow.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsShow.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbShowGrammar, Me.tsbShowParameter, Me.tsbShowSymbols, Me.tsbShowCharSets, Me.tsbShowRules, Me.tsbShowLALR, Me.tsbShowDFA, Me.ToolStripSeparator1, Me.tsbShowLog})
        Me.tsShow.Location = New System.Drawing.Point(161, 55)
        Me.tsShow.Name = "tsShow"
        Me.tsShow.Size = New System.Drawing.Size(242, 31)
        Me.tsShow.TabIndex = 29
        Me.tsShow.Text = "Windows"
        '
        'tsbShowGrammar
        '
        Me.tsbShowGrammar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowGrammar.Image = Global.My.Resources.Resources.IconGrammar
        Me.tsbShowGrammar.Name = "tsbShowGrammar"
        Me.tsbShowGrammar.Size = New System.Drawing.Size(28, 28)
        Me.tsbShowGrammar.Text = "Show Grammar"
        Me.tsbShowGrammar.ToolTipText = "Show Grammar"
        '
        'tsbShowParameter
        '
        Me.tsbShowParameter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowParameter.Image = Global.My.Resources.Resources.IconParameter
        Me.tsbShowParameter.Name = "tsbShowParameter"
        Me.tsbShowParameter.Size = New System.Drawing.Size(28, 28)
        Me.tsbShowParameter.Text = "Show Properties"
        Me.tsbShowParameter.ToolTipText = "Show Properties"
        '
        'tsbShowSymbols
        '
        Me.tsbShowSymbols.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowSymbols.Image = Global.My.Resources.Resources.IconSymbol
        Me.tsbShowSymbols.Name = "tsbShowSymbols"
        Me.tsbShowSymbols.Size = New System.Drawing.Size(28, 28)
        Me.tsbShowSymbols.Text = "Show Symbols"
        Me.tsbShowSymbols.ToolTipText = "Show Symbols"
        '
        'tsbShowCharSets
        '
        Me.tsbShowCharSets.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowCharSets.Image = Global.My.Resources.Resources.IconCharset
        Me.tsbShowCharSets.Name = "tsbShowCharSets"
        Me.tsbShowCharSets.Size = New System.Drawing.Size(28, 28)
        Me.tsbShowCharSets.Text = "Show Sets"
        Me.tsbShowCharSets.ToolTipText = "Show Sets"
        '
        'tsbShowRules
        '
        Me.tsbShowRules.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowRules.Image = Global.My.Resources.Resources.IconRules
        Me.tsbShowRules.Name = "tsbShowRules"
        Me.tsbShowRules.Size = New System.Drawing.Size(28, 28)
        Me.tsbShowRules.Text = "Show Productions"
        Me.tsbShowRules.ToolTipText = "Show Productions"
        '
        'tsbShowLALR
        '
        Me.tsbShowLALR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowLALR.Image = Global.My.Resources.Resources.IconLALR
        Me.tsbShowLALR.Name = "tsbShowLALR"
        Me.tsbShowLALR.Size = New System.Drawing.Size(28, 28)
        Me.tsbShowLALR.Text = "Show LALR States"
        Me.tsbShowLALR.ToolTipText = "Show LALR States"
        '
        'tsbShowDFA
        '
        Me.tsbShowDFA.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowDFA.Image = Global.My.Resources.Resources.IconDFA
        Me.tsbShowDFA.Name = "tsbShowDFA"
        Me.tsbShowDFA.Size = New System.Drawing.Size(28, 28)
        Me.tsbShowDFA.Text = "Show DFA States"
        Me.tsbShowDFA.ToolTipText = "Show DFA States"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbShowLog
        '
        Me.tsbShowLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowLog.Image = Global.My.Resources.Resources.IconLog
        Me.tsbShowLog.Name = "tsbShowLog"
        Me.tsbShowLog.Size = New System.Drawing.Size(28, 28)
        Me.tsbShowLog.Text = "ToolStripButton17"
        Me.tsbShowLog.ToolTipText = "Show Log"
        '
        'tsTest
        '
        Me.tsTest.Dock = System.Windows.Forms.DockStyle.None
        Me.tsTest.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsTest.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbTestShow, Me.ToolStripSeparator3, Me.tsbTestOpen, Me.tsbTestSave, Me.tsTestSep0, Me.tsbTestStep, Me.tsbTestParseAll, Me.tsbTestPause, Me.tsbTestAbort, Me.tsTestSep1, Me.tsbTestOptions, Me.tsbTestTrim, Me.tsTestSep2, Me.tsbTestExportTree})
        Me.tsTest.Location = New System.Drawing.Point(429, 55)
        Me.tsTest.Name = "tsTest"
        Me.tsTest.Size = New System.Drawing.Size(316, 31)
        Me.tsTest.TabIndex = 30
        '
        'tsbTestShow
        '
        Me.tsbTestShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTestShow.Image = Global.My.Resources.Resources.IconTest
        Me.tsbTestShow.Name = "tsbTestShow"
        Me.tsbTestShow.Size = New System.Drawing.Size(28, 28)
        Me.tsbTestShow.Text = "Show Test Window"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'tsbTestOpen
        '
        Me.tsbTestOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTestOpen.Image = Global.My.Resources.Resources.IconTestOpen
        Me.tsbTestOpen.Name = "tsbTestOpen"
        Me.tsbTestOpen.Size = New System.Drawing.Size(28, 28)
        Me.tsbTestOpen.Text = "Open Test File"
        '
        'tsbTestSave
        '
        Me.tsbTestSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTestSave.Image = Global.My.Resources.Resources.IconTestSave
        Me.tsbTestSave.Name = "tsbTestSave"
        Me.tsbTestSave.Size = New System.Drawing.Size(28, 28)
        Me.tsbTestSave.Text = "Save Test File"
        '
        'tsTestSep0
        '
        Me.tsTestSep0.Name = "tsTestSep0"
        Me.tsTestSep0.Size = New System.Drawing.Size(6, 31)
        '
        'tsbTestStep
        '
        Me.tsbTestStep.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTestStep.Image = Global.My.Resources.Resources.IconStep
        Me.tsbTestStep.Name = "tsbTestStep"
        Me.tsbTestStep.Size = New System.Drawing.Size(28, 28)
        Me.tsbTestStep.Text = "Step"
        '
        'tsbTestParseAll
        '
        Me.tsbTestParseAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTestParseAll.Image = Global.My.Resources.Resources.IconForward
        Me.tsbTestParseAll.Name = "tsbTestParseAll"
        Me.tsbTestParseAll.Size = New System.Drawing.Size(28, 28)
        Me.tsbTestParseAll.Text = "Parse all"
        '
        'tsbTestPause
        '
        Me.tsbTestPause.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTestPause.Image = Global.My.Resources.Resources.IconPause
        Me.tsbTestPause.Name = "tsbTestPause"
        Me.tsbTestPause.Size = New System.Drawing.Size(28, 28)
        Me.tsbTestPause.Text = "Pause"
        '
        'tsbTestAbort
        '
        Me.tsbTestAbort.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTestAbort.Image = Global.My.Resources.Resources.IconStop
        Me.tsbTestAbort.Name = "tsbTestAbort"
        Me.tsbTestAbort.Size = New System.Drawing.Size(28, 28)
        Me.tsbTestAbort.Text = "Stop"
        '
        'tsTestSep1
        '
        Me.tsTestSep1.Name = "tsTestSep1"
        Me.tsTestSep1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbTestOptions
        '
        Me.tsbTestOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTestOptions.Image = Global.My.Resources.Resources.TestOptions
        Me.tsbTestOptions.Name = "tsbTestOptions"
        Me.tsbTestOptions.Size = New System.Drawing.Size(28, 28)
        Me.tsbTestOptions.Text = "Test Options"
        '
        'tsbTestTrim
        '
        Me.tsbTestTrim.CheckOnClick = True
        Me.tsbTestTrim.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTestTrim.Image = Global.My.Resources.Resources.IconTestTrim
        Me.tsbTestTrim.Name = "tsbTestTrim"
        Me.tsbTestTrim.Size = New System.Drawing.Size(28, 28)
        Me.tsbTestTrim.Text = "Trim Reductions"
        '
        'tsTestSep2
        '
        Me.tsTestSep2.Name = "tsTestSep2"
        Me.tsTestSep2.Size = New System.Drawing.Size(6, 31)
        '
        'tsbTestExportTree
        '
        Me.tsbTestExportTree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTestExportTree.Image = Global.My.Resources.Resources.IconSaveTree
        Me.tsbTestExportTree.Name = "tsbTestExportTree"
        Me.tsbTestExportTree.Size = New System.Drawing.Size(28, 28)
        Me.tsbTestExportTree.Text = "Save Parse Tree"
        '
        'tsBookmarks
        '
        Me.tsBookmarks.Dock = System.Windows.Forms.DockStyle.None
        Me.tsBookmarks.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsBookmarks.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbBookmarkToggle, Me.tsbBookmarkPrevious, Me.tsbBookmarkNext, Me.tsbBookmarkClear})
        Me.tsBookmarks.Location = New System.Drawing.Point(3, 86)
        Me.tsBookmarks.Name = "tsBookmarks"
        Me.tsBookmarks.Size = New System.Drawing.Size(124, 31)
        Me.tsBookmarks.TabIndex = 35
        '
        'tsbBookmarkToggle
        '
        Me.tsbBookmarkToggle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBookmarkToggle.Image = Global.My.Resources.Resources.IconBookmark
        Me.tsbBookmarkToggle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBookmarkToggle.Name = "tsbBookmarkToggle"
        Me.tsbBookmarkToggle.Size = New System.Drawing.Size(28, 28)
        Me.tsbBookmarkToggle.Text = "Toggle Bookmark"
        '
        'tsbBookmarkPrevious
        '
        Me.tsbBookmarkPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBookmarkPrevious.Image = Global.My.Resources.Resources.IconBookmarkUp
        Me.tsbBookmarkPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBookmarkPrevious.Name = "tsbBookmarkPrevious"
        Me.tsbBookmarkPrevious.Size = New System.Drawing.Size(28, 28)
        Me.tsbBookmarkPrevious.Text = "Previous Bookmark"
        '
        'tsbBookmarkNext
        '
        Me.tsbBookmarkNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBookmarkNext.Image = Global.My.Resources.Resources.IconBookmarkDown
        Me.tsbBookmarkNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBookmarkNext.Name = "tsbBookmarkNext"
        Me.tsbBookmarkNext.Size = New System.Drawing.Size(28, 28)
        Me.tsbBookmarkNext.Text = "Next Bookmark"
        '
        'tsbBookmarkClear
        '
        Me.tsbBookmarkClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBookmarkClear.Image = Global.My.Resources.Resources.IconBookmarkClear
        Me.tsbBookmarkClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBookmarkClear.Name = "tsbBookmarkClear"
        Me.tsbBookmarkClear.Size = New System.Drawing.Size(28, 28)
        Me.tsbBookmarkClear.Text = "Clear Booksmarks"
        '
        'imglstStateIcons
        '
        Me.imglstStateIcons.ImageStream = CType(resources.GetObject("imglstStateIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstStateIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstStateIcons.Images.SetKeyName(0, "Grammar Ready")
        Me.imglstStateIcons.Images.SetKeyName(1, "Grammar Working")
        Me.imglstStateIcons.Images.SetKeyName(2, "Grammar Warning")
        Me.imglstStateIcons.Images.SetKeyName(3, "Grammar Error")
        Me.imglstStateIcons.Images.SetKeyName(4, "LALR Ready")
        Me.imglstStateIcons.Images.SetKeyName(5, "LALR Working")
        Me.imglstStateIcons.Images.SetKeyName(6, "LALR Warning")
        Me.imglstStateIcons.Images.SetKeyName(7, "LALR Error")
        Me.imglstStateIcons.Images.SetKeyName(8, "DFA Ready")
        Me.imglstStateIcons.Images.SetKeyName(9, "DFA Working")
        Me.imglstStateIcons.Images.SetKeyName(10, "DFA Warning")
        Me.imglstStateIcons.Images.SetKeyName(11, "DFA Error")
        Me.imglstStateIcons.Images.SetKeyName(12, "Complete")
        Me.imglstStateIcons.Images.SetKeyName(13, "CGT Saved")
        Me.imglstStateIcons.Images.SetKeyName(14, "CGT Loaded")
        Me.imglstStateIcons.Images.SetKeyName(15, "Working")
        '
        'MainPrintDialog
        '
        Me.MainPrintDialog.UseEXDialog = True
        '
        'ltStateWizard
        '
        Me.ltStateWizard.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.ltStateWizard.BackColor = System.Drawing.SystemColors.Control
        Me.ltStateWizard.ColumnCount = 3
        Me.ltStateWizard.ColumnSpacing = 8
        Me.ltStateWizard.Controls.Add(Me.cellStatus)
        Me.ltStateWizard.Controls.Add(Me.cellTitle)
        Me.ltStateWizard.Controls.Add(Me.TorrolinLayoutCell3)
        Me.ltStateWizard.Controls.Add(Me.cellDescription)
        Me.ltStateWizard.Controls.Add(Me.cellContinue)
        Me.ltStateWizard.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ltStateWizard.Location = New System.Drawing.Point(0, 302)
        Me.ltStateWizard.Margin = New System.Windows.Forms.Padding(0)
        Me.ltStateWizard.MinHeight = 32
        Me.ltStateWizard.MinWidth = 32
        Me.ltStateWizard.Name = "ltStateWizard"
        Me.ltStateWizard.Padding = New System.Windows.Forms.Padding(2)
        Me.ltStateWizard.ResizeIncrement = 8
        Me.ltStateWizard.ResizeLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.ltStateWizard.ResizeLines = True
        Me.ltStateWizard.ResizeShadowColor = System.Drawing.SystemColors.ControlDark
        Me.ltStateWizard.RowCount = 3
        Me.ltStateWizard.RowSpacing = 2
        Me.ltStateWizard.Size = New System.Drawing.Size(745, 72)
        Me.ltStateWizard.TabIndex = 38
        '
        'cellStatus
        '
        Me.cellStatus.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.cellStatus.AlignH = AlignHorizontal.Stretch
        Me.cellStatus.AlignV = AlignVertical.Stretch
        Me.cellStatus.BorderStyle = TorrolinLayoutCell.CellBorderStyle.EtchedTop
        Me.cellStatus.Column = 0
        Me.cellStatus.ColumnSpan = 3
        Me.cellStatus.Controls.Add(Me.lblStatus)
        Me.cellStatus.EtchLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.cellStatus.EtchShadowColor = System.Drawing.SystemColors.ControlDark
        Me.cellStatus.HeightMin = 0
        Me.cellStatus.HeightResizable = False
        Me.cellStatus.HeightScale = MeasureScale.Fixed
        Me.cellStatus.HeightUnits = 24
        Me.cellStatus.Location = New System.Drawing.Point(2, 46)
        Me.cellStatus.Name = "cellStatus"
        Me.cellStatus.Padding = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.cellStatus.Row = 2
        Me.cellStatus.RowSpan = 1
        Me.cellStatus.Size = New System.Drawing.Size(741, 24)
        Me.cellStatus.TabIndex = 4
        Me.cellStatus.WidthMin = 0
        Me.cellStatus.WidthResizable = False
        Me.cellStatus.WidthScale = MeasureScale.AutoSize
        Me.cellStatus.WidthUnits = 0
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(4, 0)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(733, 24)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "Status"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cellTitle
        '
        Me.cellTitle.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.cellTitle.AlignH = AlignHorizontal.Stretch
        Me.cellTitle.AlignV = AlignVertical.Stretch
        Me.cellTitle.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cellTitle.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.cellTitle.Column = 1
        Me.cellTitle.ColumnSpan = 1
        Me.cellTitle.Controls.Add(Me.lblStateTitle)
        Me.cellTitle.EtchLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.cellTitle.EtchShadowColor = System.Drawing.SystemColors.ControlDark
        Me.cellTitle.HeightMin = 0
        Me.cellTitle.HeightResizable = False
        Me.cellTitle.HeightScale = MeasureScale.AutoSize
        Me.cellTitle.HeightUnits = 0
        Me.cellTitle.Location = New System.Drawing.Point(50, 2)
        Me.cellTitle.Name = "cellTitle"
        Me.cellTitle.Row = 0
        Me.cellTitle.RowSpan = 1
        Me.cellTitle.Size = New System.Drawing.Size(581, 20)
        Me.cellTitle.TabIndex = 3
        Me.cellTitle.WidthMin = 0
        Me.cellTitle.WidthResizable = False
        Me.cellTitle.WidthScale = MeasureScale.AutoSize
        Me.cellTitle.WidthUnits = 0
        '
        'lblStateTitle
        '
        Me.lblStateTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblStateTitle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStateTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblStateTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.lblStateTitle.Name = "lblStateTitle"
        Me.lblStateTitle.Size = New System.Drawing.Size(581, 20)
        Me.lblStateTitle.TabIndex = 4
        Me.lblStateTitle.Text = "Title"
        Me.lblStateTitle.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TorrolinLayoutCell3
        '
        Me.TorrolinLayoutCell3.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.TorrolinLayoutCell3.AlignH = AlignHorizontal.Right
        Me.TorrolinLayoutCell3.AlignV = AlignVertical.Middle
        Me.TorrolinLayoutCell3.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.TorrolinLayoutCell3.Column = 0
        Me.TorrolinLayoutCell3.ColumnSpan = 1
        Me.TorrolinLayoutCell3.Controls.Add(Me.picStateIcon)
        Me.TorrolinLayoutCell3.EtchLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.TorrolinLayoutCell3.EtchShadowColor = System.Drawing.SystemColors.ControlDark
        Me.TorrolinLayoutCell3.HeightMin = 0
        Me.TorrolinLayoutCell3.HeightResizable = False
        Me.TorrolinLayoutCell3.HeightScale = MeasureScale.AutoSize
        Me.TorrolinLayoutCell3.HeightUnits = 0
        Me.TorrolinLayoutCell3.Location = New System.Drawing.Point(2, 2)
        Me.TorrolinLayoutCell3.Name = "TorrolinLayoutCell3"
        Me.TorrolinLayoutCell3.Row = 0
        Me.TorrolinLayoutCell3.RowSpan = 2
        Me.TorrolinLayoutCell3.Size = New System.Drawing.Size(40, 42)
        Me.TorrolinLayoutCell3.TabIndex = 2
        Me.TorrolinLayoutCell3.WidthMin = 0
        Me.TorrolinLayoutCell3.WidthResizable = False
        Me.TorrolinLayoutCell3.WidthScale = MeasureScale.Fixed
        Me.TorrolinLayoutCell3.WidthUnits = 40
        '
        'picStateIcon
        '
        Me.picStateIcon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.picStateIcon.Image = CType(resources.GetObject("picStateIcon.Image"), System.Drawing.Image)
        Me.picStateIcon.Location = New System.Drawing.Point(8, 5)
        Me.picStateIcon.Name = "picStateIcon"
        Me.picStateIcon.Size = New System.Drawing.Size(32, 32)
        Me.picStateIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picStateIcon.TabIndex = 5
        Me.picStateIcon.TabStop = False
        '
        'cellDescription
        '
        Me.cellDescription.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.cellDescription.AlignH = AlignHorizontal.Stretch
        Me.cellDescription.AlignV = AlignVertical.Stretch
        Me.cellDescription.BackColor = System.Drawing.SystemColors.Control
        Me.cellDescription.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.cellDescription.Column = 1
        Me.cellDescription.ColumnSpan = 1
        Me.cellDescription.Controls.Add(Me.lblStateDescription)
        Me.cellDescription.EtchLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.cellDescription.EtchShadowColor = System.Drawing.SystemColors.ControlDark
        Me.cellDescription.HeightMin = 0
        Me.cellDescription.HeightResizable = False
        Me.cellDescription.HeightScale = MeasureScale.AutoSize
        Me.cellDescription.HeightUnits = 0
        Me.cellDescription.Location = New System.Drawing.Point(50, 24)
        Me.cellDescription.Name = "cellDescription"
        Me.cellDescription.Row = 1
        Me.cellDescription.RowSpan = 1
        Me.cellDescription.Size = New System.Drawing.Size(581, 20)
        Me.cellDescription.TabIndex = 1
        Me.cellDescription.WidthMin = 0
        Me.cellDescription.WidthResizable = False
        Me.cellDescription.WidthScale = MeasureScale.AutoSize
        Me.cellDescription.WidthUnits = 0
        '
        'lblStateDescription
        '
        Me.lblStateDescription.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStateDescription.Location = New System.Drawing.Point(0, 0)
        Me.lblStateDescription.Margin = New System.Windows.Forms.Padding(0)
        Me.lblStateDescription.Name = "lblStateDescription"
        Me.lblStateDescription.Size = New System.Drawing.Size(581, 20)
        Me.lblStateDescription.TabIndex = 4
        Me.lblStateDescription.Text = "Description"
        '
        'cellContinue
        '
        Me.cellContinue.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.cellContinue.AlignH = AlignHorizontal.Center
        Me.cellContinue.AlignV = AlignVertical.Middle
        Me.cellContinue.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.cellContinue.Column = 2
        Me.cellContinue.ColumnSpan = 1
        Me.cellContinue.Controls.Add(Me.btnContinue)
        Me.cellContinue.EtchLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.cellContinue.EtchShadowColor = System.Drawing.SystemColors.ControlDark
        Me.cellContinue.HeightMin = 0
        Me.cellContinue.HeightResizable = False
        Me.cellContinue.HeightScale = MeasureScale.AutoSize
        Me.cellContinue.HeightUnits = 0
        Me.cellContinue.Location = New System.Drawing.Point(639, 2)
        Me.cellContinue.Name = "cellContinue"
        Me.cellContinue.Row = 0
        Me.cellContinue.RowSpan = 2
        Me.cellContinue.Size = New System.Drawing.Size(104, 42)
        Me.cellContinue.TabIndex = 0
        Me.cellContinue.WidthMin = 0
        Me.cellContinue.WidthResizable = False
        Me.cellContinue.WidthScale = MeasureScale.Fixed
        Me.cellContinue.WidthUnits = 104
        '
        'btnContinue
        '
        Me.btnContinue.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnContinue.Image = Global.My.Resources.Resources.IconContinue
        Me.btnContinue.Location = New System.Drawing.Point(7, 3)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(90, 36)
        Me.btnContinue.TabIndex = 3
        Me.btnContinue.Text = "Next"
        Me.btnContinue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnContinue.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnContinue.UseVisualStyleBackColor = True
        '
        'menuWindowSep2
        '
        Me.menuWindowSep2.Name = "menuWindowSep2"
        Me.menuWindowSep2.Size = New System.Drawing.Size(200, 6)
        '
        'WindowMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(745, 374)
        Me.Controls.Add(Me.ltStateWizard)
        Me.Controls.Add(Me.tscTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.msMain
        Me.Name = "WindowMain"
        Me.Text = "GOLD Parser Builder"
        Me.tscTop.ResumeLayout(False)
        Me.tscTop.PerformLayout()
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.tsSearch.ResumeLayout(False)
        Me.tsSearch.PerformLayout()
        Me.tsHelp.ResumeLayout(False)
        Me.tsHelp.PerformLayout()
        Me.tsEdit.ResumeLayout(False)
        Me.tsEdit.PerformLayout()
        Me.tsFile.ResumeLayout(False)
        Me.tsFile.PerformLayout()
        Me.tsGrammar.ResumeLayout(False)
        Me.tsGrammar.PerformLayout()
        Me.tsShow.ResumeLayout(False)
        Me.tsShow.PerformLayout()
        Me.tsTest.ResumeLayout(False)
        Me.tsTest.PerformLayout()
        Me.tsBookmarks.ResumeLayout(False)
        Me.tsBookmarks.PerformLayout()
        Me.ltStateWizard.ResumeLayout(False)
        Me.cellStatus.ResumeLayout(False)
        Me.cellTitle.ResumeLayout(False)
        Me.TorrolinLayoutCell3.ResumeLayout(False)
        Me.TorrolinLayoutCell3.PerformLayout()
        CType(Me.picStateIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cellDescription.ResumeLayout(False)
        Me.cellContinue.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
