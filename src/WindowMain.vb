Option Compare Text

Partial Public Class WindowMain
    Inherits System.Windows.Forms.Form
    Implements BuilderUI.IUpdateForm

    Friend WithEvents menuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEditDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEditSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuEditIndent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEditUnindent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuEditComment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEditUncomment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEditAutoAlign As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSearchFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSearchReplace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSearchGoToLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSearchBookmarkToggle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSearchBookmarkPrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSearchBookmarkNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSearchBookmarksClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuTestOpenRecent As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Each list has five fixed slots, numbered 0 to 4, so code that fills them must not go past
    ''' slot 4.
    ''' </summary>
    Friend WithEvents menuTestMRU0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuTestMRU1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuTestMRU2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuTestMRU3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuTestMRU4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileOpenRecent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileMRUSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuFileMRUClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileMRU0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileMRU1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileMRU2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileMRU3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileMRU4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuTestMRUClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuWindowNullableAndFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuWindowSep2 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' This is the IUpdateForm member, so it must stay Public with this signature.
    ''' </summary>
    Public Sub UpdateWindowTitle() Implements BuilderUI.IUpdateForm.UpdateWindowTitle
        Dim nopath As String
        ' VB's = operator treats a Nothing string as equal to "", so an unset file name also shows
        ' "(Untitled)". Option Compare Text makes this comparison case-insensitive.
        If BuilderUI.GrammarFileName = "" Then
            nopath = "(Untitled)"
        Else
            nopath = FileUtility.GetFileName(BuilderUI.GrammarFileName)
        End If

        ' IIf always evaluates both branches. That is harmless here because both are literals, but
        ' a call with side effects must not go in either branch. Both the name and the modified
        ' state are read on every call, so the title never shows one stale. Example: an unsaved
        ' untitled grammar gives the app title, then " - (Untitled) (Modified)".
        Text = BuilderApp.AppNameVersionTitle() & " - " & nopath & _
            IIf(BuilderUI.GrammarModified, " (Modified)", "")
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Brings menus and buttons up to date with the build state.
    ''' </summary>
    Public Sub RefreshControls() Implements BuilderUI.IUpdateForm.RefreshControls
        ShowBuildState()
        RefreshTestControls()
    End Sub

    ''' <summary>
    ''' The main window shows no table itself; the state panel follows the build.
    ''' </summary>
    Public Sub UpdateData() Implements BuilderUI.IUpdateForm.UpdateData
        ShowBuildState()
        RefreshTestControls()
    End Sub

    ''' <summary>
    ''' The state panel: the title, description and icon of the current build state.
    ''' </summary>
    Private Sub ShowBuildState()
        lblStateTitle.Text = BuilderApp.StateTitle(BuilderApp.State)
        lblStateDescription.Text = BuilderApp.StateDescription(BuilderApp.State)
        picStateIcon.Image = imglstStateIcons.Images(BuilderApp.StateIconKey(BuilderApp.State))
        lblStatus.Text = ""
    End Sub

    Private Sub WindowMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        BuilderUI.frmMain = Me
        BuilderUI.frmGrammar = New WindowGrammar
        BuilderUI.frmGrammar.MdiParent = Me
        BuilderUI.frmGrammar.Show()
        BuilderUI.frmGrammar.WindowState = FormWindowState.Maximized

        UpdateWindowTitle()
        RefreshControls()
    End Sub

#Region "Test"

    Private Const TestFileFilter As String = "Text files (*.txt)|*.txt|All files (*.*)|*.*"

    ''' <summary>
    ''' Brings the Test menu and toolbar up to date: Step and Parse All need the built tables and no
    ''' Parse All going on, Pause needs one, Stop needs a run; Save needs the Test window, Export a
    ''' parse tree.
    ''' </summary>
    Friend Sub RefreshTestControls()
        Dim Open As Boolean = frmTest IsNot Nothing AndAlso Not frmTest.IsDisposed
        Dim Running As Boolean = Open AndAlso frmTest.Running()
        Dim CanRun As Boolean = TestEngine.TablesBuilt() And Not Running
        Dim HasRun As Boolean = Open AndAlso frmTest.Parser IsNot Nothing
        Dim HasTree As Boolean = Open AndAlso frmTest.Tree IsNot Nothing
        menuTestStep.Enabled = CanRun : tsbTestStep.Enabled = CanRun
        menuTestParseAll.Enabled = CanRun : tsbTestParseAll.Enabled = CanRun
        menuTestPause.Enabled = Running : tsbTestPause.Enabled = Running
        menuTestAbort.Enabled = HasRun : tsbTestAbort.Enabled = HasRun
        menuTestSave.Enabled = Open : menuTestSaveAs.Enabled = Open : tsbTestSave.Enabled = Open
        menuTestExportTree.Enabled = HasTree : tsbTestExportTree.Enabled = HasTree
        menuTestTrim.Checked = TestEngine.TrimReductions : tsbTestTrim.Checked = TestEngine.TrimReductions
    End Sub

    Private Sub menuTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTest.Click
        RefreshTestControls()
    End Sub

    Private Sub menuWindowTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowTest.Click, tsbTestShow.Click
        BuilderUI.ShowTestWindow()
    End Sub

    Private Sub menuTestStep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestStep.Click, tsbTestStep.Click
        BuilderUI.ShowTestWindow()
        frmTest.StepOnce()
    End Sub

    Private Sub menuTestParseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestParseAll.Click, tsbTestParseAll.Click
        BuilderUI.ShowTestWindow()
        frmTest.ParseAll()
    End Sub

    Private Sub menuTestPause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestPause.Click, tsbTestPause.Click
        If frmTest IsNot Nothing Then frmTest.PauseRun()
    End Sub

    Private Sub menuTestAbort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestAbort.Click, tsbTestAbort.Click
        If frmTest IsNot Nothing Then frmTest.StopRun()
    End Sub

    Private Sub menuTestOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestOptions.Click, tsbTestOptions.Click
        Using Dialog As New WindowTestOptions
            Dialog.ShowDialog(Me)
        End Using
    End Sub

    Private Sub menuTestTrim_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestTrim.Click
        SetTrimReductions(Not TestEngine.TrimReductions)
    End Sub

    Private Sub tsbTestTrim_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbTestTrim.Click
        SetTrimReductions(tsbTestTrim.Checked)
    End Sub

    ''' <summary>
    ''' Turns Trim Reductions on or off, in the menu, the toolbar and the shown tree.
    ''' </summary>
    Friend Sub SetTrimReductions(ByVal Value As Boolean)
        TestEngine.TrimReductions = Value
        RefreshTestControls()
        If frmTest IsNot Nothing Then frmTest.ShowTree()
    End Sub

    Private Sub menuTestExportTree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestExportTree.Click, tsbTestExportTree.Click
        If frmTest Is Nothing OrElse frmTest.Tree Is Nothing Then Return
        Using Dialog As New SaveFileDialog With {.Title = "Export the Parse Tree", .Filter = TestFileFilter, .FileName = "Parse Tree.txt"}
            If Dialog.ShowDialog(Me) <> DialogResult.OK Then Return
            Try
                ExportParseTree(Dialog.FileName)
            Catch ex As Exception
                MessageBox.Show("The parse tree could not be written: " & ex.Message, "Export the Parse Tree", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Writes the Test window's parse tree, trimmed when the options say so, as indented text.
    ''' </summary>
    Friend Sub ExportParseTree(ByVal Path As String)
        IO.File.WriteAllLines(Path, TestEngine.TreeText(frmTest.Tree))
    End Sub

    Private Sub menuTestOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestOpen.Click, tsbTestOpen.Click
        Using Dialog As New OpenFileDialog With {.Title = "Open a Test File", .Filter = TestFileFilter}
            If Dialog.ShowDialog(Me) = DialogResult.OK AndAlso Not OpenTestFile(Dialog.FileName) Then
                MessageBox.Show("The file " & Dialog.FileName & " could not be read.", "Open a Test File", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Opens the Test window with the file as its input; False when the file can't be read.
    ''' </summary>
    Public Function OpenTestFile(ByVal Path As String) As Boolean
        BuilderUI.ShowTestWindow()
        If Not frmTest.OpenFile(Path) Then Return False
        ' joined at merge: add Path to the recent test list (My.Settings.RecentTests, menuTestMRU0..4)
        Return True
    End Function

    Private Sub menuTestSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestSave.Click, tsbTestSave.Click
        If frmTest Is Nothing Then Return
        If frmTest.FileName = "" Then
            SaveTestFileAs()
        ElseIf Not SaveTestFile(frmTest.FileName) Then
            MessageBox.Show("The file " & frmTest.FileName & " could not be written.", "Save the Test File", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub menuTestSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestSaveAs.Click
        If frmTest IsNot Nothing Then SaveTestFileAs()
    End Sub

    Private Sub SaveTestFileAs()
        Using Dialog As New SaveFileDialog With {.Title = "Save the Test File As", .Filter = TestFileFilter, .FileName = FileUtility.GetFileName(frmTest.FileName)}
            If Dialog.ShowDialog(Me) = DialogResult.OK AndAlso Not SaveTestFile(Dialog.FileName) Then
                MessageBox.Show("The file " & Dialog.FileName & " could not be written.", "Save the Test File", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Writes the Test window's input to the file, which becomes the test file.
    ''' </summary>
    Friend Function SaveTestFile(ByVal Path As String) As Boolean
        If Not frmTest.SaveFile(Path) Then Return False
        ' joined at merge: add Path to the recent test list (My.Settings.RecentTests, menuTestMRU0..4)
        Return True
    End Function

#End Region

End Class
