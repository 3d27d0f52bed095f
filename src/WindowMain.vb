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
        Dim ShownName As String
        ' VB's = operator treats a Nothing string as equal to "", so an unset file name also shows
        ' "(Untitled)". Option Compare Text makes this comparison case-insensitive.
        If BuilderUI.GrammarFileName = "" Then
            ShownName = "(Untitled)"
        Else
            ShownName = FileUtility.GetFileName(BuilderUI.GrammarFileName)
        End If

        ' IIf always evaluates both branches. That is harmless here because both are literals, but
        ' a call with side effects must not go in either branch. Both the name and the modified
        ' state are read on every call, so the title never shows one stale. Example: an unsaved
        ' untitled grammar gives the app title, then " - (Untitled) (Modified)".
        Text = BuilderApp.AppNameVersionTitle() & " - " & ShownName & _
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
    ''' The main window shows no table itself; the state panel and the Test controls follow the build.
    ''' </summary>
    Public Sub UpdateData() Implements BuilderUI.IUpdateForm.UpdateData
        RefreshControls()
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
        ShowRecentGrammars()
        ShowRecentTests()
    End Sub

#Region "Export"

    ''' <summary>
    ''' Asks where to write with the usual dialog, suggesting the grammar's name; "" when the user
    ''' cancels.
    ''' </summary>
    Private Function AskSavePath(ByVal Title As String, ByVal Filter As String, ByVal Extension As String, Optional ByVal Suffix As String = "") As String
        Using Dialog As New SaveFileDialog
            Dialog.Title = Title
            Dialog.Filter = Filter & "|All Files (*.*)|*.*"
            Dialog.DefaultExt = Extension
            Dialog.FileName = Export.GrammarName() & Suffix & "." & Extension
            If Dialog.ShowDialog(Me) <> DialogResult.OK Then Return ""
            Return Dialog.FileName
        End Using
    End Function

    ''' <summary>
    ''' Runs Write on a file the user names, after checking that the tables it needs exist (Need:
    ''' Nothing for none, else Export.Missing's argument), and tells in the status line where it wrote.
    ''' </summary>
    Private Sub ExportFile(ByVal Title As String, ByVal Filter As String, ByVal Extension As String, ByVal Need As Boolean?, ByVal Write As Action(Of String), Optional ByVal Suffix As String = "")
        If Need.HasValue AndAlso SayMissing(Title, Need.Value) Then Return
        Dim Path As String = AskSavePath(Title, Filter, Extension, Suffix)
        If Path = "" Then Return
        Try
            Write(Path)
            lblStatus.Text = "Written to " & Path
        Catch ex As Exception When TypeOf ex Is IO.IOException Or TypeOf ex Is UnauthorizedAccessException
            MessageBox.Show("The file could not be written: " & ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Tells the user what Export.Missing finds missing, if anything; True when something is.
    ''' </summary>
    Private Function SayMissing(ByVal Title As String, ByVal NeedParseTables As Boolean) As Boolean
        Dim Message As String = Export.Missing(NeedParseTables)
        If Message <> "" Then MessageBox.Show(Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return Message <> ""
    End Function

    Private Sub WriteText(ByVal Path As String, ByVal Text As String)
        IO.File.WriteAllText(Path, Text, New System.Text.UTF8Encoding(False))
    End Sub

    ''' <summary>
    ''' Project > Save the Tables, and the state panel's Next once the tables are built: asks for the
    ''' file and writes it; the panel then shows the tables saved.
    ''' </summary>
    Public Sub SaveTablesAs()
        ExportFile("Save the Tables", "Grammar Tables (*." & TablesFile.Extension & ")|*." & TablesFile.Extension, TablesFile.Extension, True,
                   Sub(Path) TablesFile.Save(Path))
    End Sub

    Private Sub menuProjectSaveTables_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuProjectSaveTables.Click
        SaveTablesAs()
    End Sub

    ''' <summary>
    ''' Asks for one of the shipped templates, then where to write the program filled from it.
    ''' </summary>
    Private Sub menuProjectSkeletonProgram_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuProjectSkeletonProgram.Click
        If SayMissing("Create a Skeleton Program", False) Then Return
        Dim Template As String
        Using Dialog As New OpenFileDialog
            Dialog.Title = "Choose a Program Template"
            Dialog.Filter = "Program Templates (*.template)|*.template"
            Dialog.InitialDirectory = SkeletonProgram.TemplateFolder()
            If Dialog.ShowDialog(Me) <> DialogResult.OK Then Return
            Template = IO.File.ReadAllText(Dialog.FileName)
        End Using
        Dim Extension As String = SkeletonProgram.HeaderValue(Template, "Extension")
        ExportFile("Create a Skeleton Program", "Program Files (*." & Extension & ")|*." & Extension, Extension, Nothing,
                   Sub(Path) WriteText(Path, SkeletonProgram.Fill(Template)))
    End Sub

    Private Sub menuToolsCreateWebPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuToolsCreateWebPage.Click
        ExportFile("Create a Web Page", "Web Pages (*.html)|*.html", "html", False, Sub(Path) WriteText(Path, WebPage.Create(BuilderUI.frmGrammar.txtGrammar)))
    End Sub

    Private Sub menuToolsExportText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuToolsExportText.Click
        ExportFile("Export the Tables as Formatted Text", "Text Files (*.txt)|*.txt", "txt", False, Sub(Path) WriteText(Path, Export.FormattedText()))
    End Sub

    Private Sub menuToolsExportXML_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuToolsExportXML.Click
        ExportFile("Export the Tables as XML", "XML Files (*.xml)|*.xml", "xml", False, Sub(Path) Export.XML().Save(Path))
    End Sub

    Private Sub menuToolsExportYACC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuToolsExportYACC.Click
        ExportFile("Export the Tables as a YACC / Bison Grammar", "YACC / Bison Grammars (*.y)|*.y", "y", False, Sub(Path) WriteText(Path, Export.YACC()))
    End Sub

    Private Sub menuToolsSaveLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuToolsSaveLog.Click
        ExportFile("Save the Log", "Text Files (*.txt)|*.txt", "txt", Nothing, Sub(Path) WriteText(Path, Export.LogText()), " Log")
    End Sub

    ''' <summary>
    ''' File > Import a YACC / Bison Grammar: the chosen .y file's tokens and rules as a new grammar.
    ''' </summary>
    Private Sub menuFileImportYACC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileImportYACC.Click
        If Not ConfirmDiscardGrammar() Then Return
        Using Dialog As New OpenFileDialog
            Dialog.Title = "Import a YACC / Bison Grammar"
            Dialog.Filter = "YACC / Bison Grammars (*.y)|*.y|All Files (*.*)|*.*"
            If Dialog.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim Text As String = YACCImport.ToGrammar(IO.File.ReadAllText(Dialog.FileName), IO.Path.GetFileNameWithoutExtension(Dialog.FileName))
            If Text Is Nothing Then
                MessageBox.Show("No rules were found in " & Dialog.FileName & ".", Dialog.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ShowNewGrammar(Text)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Puts the grammar text into the editor as a new, modified grammar and drops the build.
    ''' </summary>
    Friend Sub ShowNewGrammar(ByVal Text As String)
        frmGrammar.txtGrammar.Text = Text
        ShowReplacedGrammar("")
        GrammarModified = True
        UpdateWindowTitle()
    End Sub

#End Region

#Region "New Grammar Wizard"

    Private Sub menuFileNewWizard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileNewWizard.Click, tsbFileNewWizard.Click
        Using Wizard As New WindowGrammarWizard
            If Wizard.ShowDialog(Me) = DialogResult.OK Then NewGrammarFromWizard(Wizard)
        End Using
    End Sub

    ''' <summary>
    ''' Puts the wizard's grammar into the editor as a new, unsaved grammar, after the save-first
    ''' question; the build starts again from its first step.
    ''' </summary>
    Friend Sub NewGrammarFromWizard(ByVal Wizard As WindowGrammarWizard)
        If ConfirmDiscardGrammar() Then ShowNewGrammar(Wizard.GrammarText())
    End Sub

#End Region

#Region "Tools"

    Private Sub menuToolsOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuToolsOptions.Click
        Using Options As New WindowColorScheme
            Options.ShowDialog(Me)
        End Using
    End Sub

#End Region

#Region "Window"

    Private Sub menuWindowCascade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowCascade.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub

#End Region

#Region "Help"

    ''' <summary>
    ''' Opens the address in the system browser. Mono's Process.Start(url) finds no browser, so on
    ''' Unix the address goes to xdg-open.
    ''' </summary>
    Private Sub OpenAddress(ByVal Address As String)
        Try
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                Process.Start("xdg-open", """" & Address & """")
            Else
                Process.Start(Address)
            End If
        Catch ex As Exception
            MessageBox.Show("The page could not be opened: " & Address & vbCrLf & ex.Message, BuilderApp.AppName(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub menuHelpDocumentation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpDocumentation.Click, tsbHelp.Click
        OpenAddress(My.Settings.DocumentationAddress)
    End Sub

    Private Sub menuHelpHomepage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpHomepage.Click, tsbHomePage.Click
        OpenAddress(My.Settings.HomepageAddress)
    End Sub

    Private Sub menuHelpRevisions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpRevisions.Click
        OpenAddress(My.Settings.RevisionsAddress)
    End Sub

    Private Sub menuHelpLinkACM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpLinkACM.Click
        OpenAddress(My.Settings.LinkACMAddress)
    End Sub

    Private Sub menuHelpLinkUnicode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpLinkUnicode.Click
        OpenAddress(My.Settings.LinkUnicodeAddress)
    End Sub

    Private Sub menuHelpLinkSacState_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpLinkSacState.Click
        OpenAddress(My.Settings.LinkSacStateAddress)
    End Sub

    Private Sub menuHelpCheckForUpdates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpCheckForUpdates.Click
        Cursor = Cursors.WaitCursor
        Dim Verdict As String = UpdateVerdict(My.Settings.VersionAddress)
        Cursor = Cursors.Default
        MessageBox.Show(Verdict, "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Reads the newest version number from the address and says whether this program's version
    ''' (major.minor.build) is the newest, newer or behind; an address that cannot be read is said so.
    ''' </summary>
    Friend Function UpdateVerdict(ByVal Address As String) As String
        Dim Reply As String
        Try
            Dim Request As Net.WebRequest = Net.WebRequest.Create(Address)
            Request.Timeout = 10000
            Using Response As Net.WebResponse = Request.GetResponse(), Reader As New IO.StreamReader(Response.GetResponseStream())
                Reply = Reader.ReadToEnd.Trim
            End Using
        Catch ex As Exception
            Return "The update address could not be reached: " & Address & vbCrLf & ex.Message
        End Try

        Dim Newest As Version = Nothing
        If Not Version.TryParse(Reply, Newest) Then Return "The update address gave no version number: " & Address
        Newest = New Version(Newest.Major, Newest.Minor, Math.Max(Newest.Build, 0))
        Dim Own As Version = Version.Parse(BuilderApp.AppVersion())
        If Own < Newest Then
            Return "Version " & Newest.ToString & " is available. This is version " & Own.ToString & "."
        ElseIf Own = Newest Then
            Return "This is the newest version, " & Own.ToString & "."
        Else
            Return "This version, " & Own.ToString & ", is newer than the newest published one, " & Newest.ToString & "."
        End If
    End Function

    Private Sub menuHelpAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpAbout.Click
        Using About As New WindowAbout
            About.ShowDialog(Me)
        End Using
    End Sub

#End Region

#Region "File"

    Private Const GrammarFilter As String = "Grammar Files (*.grm)|*.grm|All Files (*.*)|*.*"

    ''' <summary>
    ''' Prints the grammar's text; Page Setup edits its page settings, which the next Print uses.
    ''' </summary>
    Friend WithEvents GrammarDocument As New Printing.PrintDocument
    Private PrintLines() As String = {}
    Private PrintNext As Integer

    ''' <summary>
    ''' Asks whether to save a modified grammar before it is replaced or the program ends. True
    ''' means go on: the grammar is unmodified, or the user said No, or said Yes and it was saved.
    ''' </summary>
    Friend Function ConfirmDiscardGrammar() As Boolean
        If Not GrammarModified Then Return True
        Return ConfirmDiscardGrammar(MessageBox.Show("Save the changes to " & _
            IIf(GrammarFileName = "", "the untitled grammar", GrammarFileName) & "?", BuilderApp.AppName(), _
            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
    End Function

    ''' <summary>
    ''' The decision of ConfirmDiscardGrammar once the user has answered: Yes saves (and a save
    ''' that is cancelled or fails stops), No goes on, Cancel stops.
    ''' </summary>
    Friend Function ConfirmDiscardGrammar(ByVal Answer As DialogResult) As Boolean
        Select Case Answer
            Case DialogResult.Yes : Return SaveGrammar(False)
            Case DialogResult.No : Return True
            Case Else : Return False
        End Select
    End Function

    ''' <summary>
    ''' Shows a grammar that has just replaced the editor's text: cursor at the top, the name in the
    ''' title, unmodified, and the build back on its first step.
    ''' </summary>
    Private Sub ShowReplacedGrammar(ByVal Path As String)
        BuilderUI.ShowGrammar()
        frmGrammar.txtGrammar.ClearHighlight()
        frmGrammar.txtGrammar.GoToLine(0)
        GrammarFileName = Path
        GrammarModified = False
        UpdateWindowTitle()
        BuilderApp.ResetBuild()
    End Sub

    Friend Sub NewGrammar()
        frmGrammar.txtGrammar.Text = ""
        ShowReplacedGrammar("")
    End Sub

    ''' <summary>
    ''' Reads the file into the editor and puts it first in the recent list. False when it is
    ''' missing or cannot be read; a file that cannot be read leaves an empty, untitled grammar.
    ''' </summary>
    Friend Function OpenGrammar(ByVal Path As String) As Boolean
        If Not IO.File.Exists(Path) Then Return False
        Dim Opened As Boolean = frmGrammar.txtGrammar.OpenFile(Path)
        ShowReplacedGrammar(IIf(Opened, Path, ""))
        If Opened Then AddRecentGrammar(Path)
        Return Opened
    End Function

    Private Sub OpenGrammarOrSay(ByVal Path As String)
        If Not OpenGrammar(Path) Then
            MessageBox.Show("The grammar file " & Path & " could not be opened.", BuilderApp.AppName(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Writes the editor's text to Path, which becomes the grammar's name, first in the recent
    ''' list. False when the file cannot be written.
    ''' </summary>
    Friend Function SaveGrammarAs(ByVal Path As String) As Boolean
        If Not frmGrammar.txtGrammar.SaveFile(Path) Then Return False
        GrammarFileName = Path
        GrammarModified = False
        UpdateWindowTitle()
        AddRecentGrammar(Path)
        Return True
    End Function

    ''' <summary>
    ''' Saves under the grammar's name, asking for one when AskName is set or the grammar has none.
    ''' False when the user cancels or the file cannot be written.
    ''' </summary>
    Friend Function SaveGrammar(ByVal AskName As Boolean) As Boolean
        Dim Path As String = GrammarFileName
        If AskName Or Path = "" Then
            Using Dialog As New SaveFileDialog
                Dialog.Filter = GrammarFilter
                Dialog.DefaultExt = "grm"
                If Path <> "" Then Dialog.FileName = Path
                If Dialog.ShowDialog(Me) <> DialogResult.OK Then Return False
                Path = Dialog.FileName
            End Using
        End If
        If SaveGrammarAs(Path) Then Return True
        MessageBox.Show("The grammar could not be written to " & Path & ".", BuilderApp.AppName(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function

    Private Sub menuFileNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuFileNew.Click, tsbFileNew.Click
        If ConfirmDiscardGrammar() Then NewGrammar()
    End Sub

    Private Sub menuFileOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuFileOpen.Click, tsbFileOpen.Click
        If Not ConfirmDiscardGrammar() Then Return
        Using Dialog As New OpenFileDialog
            Dialog.Filter = GrammarFilter
            If Dialog.ShowDialog(Me) = DialogResult.OK Then OpenGrammarOrSay(Dialog.FileName)
        End Using
    End Sub

    Private Sub menuFileSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuFileSave.Click, tsbFileSave.Click
        SaveGrammar(False)
    End Sub

    Private Sub menuFileSaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuFileSaveAs.Click
        SaveGrammar(True)
    End Sub

    Private Sub WindowMain_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' A file dropped on the main window is opened as the grammar.
    ''' </summary>
    Private Sub WindowMain_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles Me.DragDrop
        Dim Files() As String = e.Data.GetData(DataFormats.FileDrop)
        If Files IsNot Nothing AndAlso Files.Length > 0 AndAlso ConfirmDiscardGrammar() Then OpenGrammarOrSay(Files(0))
    End Sub

    Private Sub menuFileExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuFileExit.Click
        Close()
    End Sub

    Private Sub WindowMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Not ConfirmDiscardGrammar() Then e.Cancel = True
    End Sub

    Private Function RecentGrammarSlots() As ToolStripMenuItem()
        Return New ToolStripMenuItem() {menuFileMRU0, menuFileMRU1, menuFileMRU2, menuFileMRU3, menuFileMRU4}
    End Function

    Private Sub ShowRecentGrammars()
        RecentFiles.Show(My.Settings.RecentGrammars, RecentGrammarSlots(), menuFileMRUClear)
    End Sub

    Private Sub AddRecentGrammar(ByVal Path As String)
        My.Settings.RecentGrammars = RecentFiles.Add(My.Settings.RecentGrammars, IO.Path.GetFullPath(Path))
        ShowRecentGrammars()
    End Sub

    ''' <summary>
    ''' Asks before a recent-file list is emptied.
    ''' </summary>
    Friend Function ConfirmClearRecent() As Boolean
        Return MessageBox.Show("Clear the list of recent files?", BuilderApp.AppName(), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    Private Sub menuFileMRU_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuFileMRU0.Click, menuFileMRU1.Click, menuFileMRU2.Click, menuFileMRU3.Click, menuFileMRU4.Click
        If ConfirmDiscardGrammar() Then OpenGrammarOrSay(CType(sender, ToolStripItem).Tag)
    End Sub

    Private Sub menuFileMRUClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuFileMRUClear.Click
        If ConfirmClearRecent() Then
            My.Settings.RecentGrammars = New Specialized.StringCollection
            ShowRecentGrammars()
        End If
    End Sub

    Private Sub menuFilePrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuFilePrint.Click, tsbFilePrint.Click
        GrammarDocument.DocumentName = IIf(GrammarFileName = "", "(Untitled)", FileUtility.GetFileName(GrammarFileName))
        MainPrintDialog.Document = GrammarDocument
        If MainPrintDialog.ShowDialog(Me) = DialogResult.OK Then GrammarDocument.Print()
    End Sub

    ''' <summary>
    ''' The dialog edits the print document's own page settings, so the next Print uses them.
    ''' </summary>
    Private Sub menuFilePageSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuFilePageSetup.Click
        Using Dialog As New PageSetupDialog
            Dialog.Document = GrammarDocument
            Dialog.ShowDialog(Me)
        End Using
    End Sub

    Private Sub GrammarDocument_BeginPrint(ByVal sender As Object, ByVal e As Printing.PrintEventArgs) Handles GrammarDocument.BeginPrint
        With frmGrammar.txtGrammar
            ReDim PrintLines(.LineCount - 1)
            For i As Integer = 0 To .LineCount - 1
                PrintLines(i) = .Line(i)
            Next
        End With
        PrintNext = 0
    End Sub

    Private Sub GrammarDocument_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) Handles GrammarDocument.PrintPage
        With e.PageSettings
            e.HasMorePages = PrintGrammarPage(e.Graphics, PrintArea(.PaperSize, .Landscape, .Margins))
        End With
    End Sub

    ''' <summary>
    ''' The area within the margins, in points, of the paper (sized in hundredths of an inch) turned
    ''' for landscape. Mono's MarginBounds is wrong for landscape pages, so it is worked out here.
    ''' </summary>
    Friend Shared Function PrintArea(ByVal Paper As Printing.PaperSize, ByVal Landscape As Boolean, ByVal Margins As Printing.Margins) As RectangleF
        Dim Width As Integer = IIf(Landscape, Paper.Height, Paper.Width)
        Dim Height As Integer = IIf(Landscape, Paper.Width, Paper.Height)
        Return New RectangleF(Margins.Left * 0.72!, Margins.Top * 0.72!, _
            (Width - Margins.Left - Margins.Right) * 0.72!, (Height - Margins.Top - Margins.Bottom) * 0.72!)
    End Function

    ''' <summary>
    ''' Prints the next page of the grammar in Area (in points): as many lines as fit (at least
    ''' one), each cut at the right margin. True while lines are left for another page. The page is
    ''' laid out in points, and the font sized in them: Mono's printer drawing takes every unit for
    ''' a point and would size a font in points by the screen, so only this way do Mono and .NET
    ''' print the same page.
    ''' </summary>
    Friend Function PrintGrammarPage(ByVal Page As Graphics, ByVal Area As RectangleF) As Boolean
        Dim Y As Single = Area.Top
        Page.PageUnit = GraphicsUnit.Point
        Page.SetClip(Area)
        Using PrintFont As New Font("Courier New", 10, FontStyle.Regular, GraphicsUnit.World)
            Dim Height As Single = PrintFont.Size * 1.2!
            Do While PrintNext < PrintLines.Length AndAlso (Y = Area.Top OrElse Y + Height <= Area.Bottom)
                Page.DrawString(PrintLines(PrintNext), PrintFont, Brushes.Black, Area.Left, Y)
                Y += Height
                PrintNext += 1
            Loop
        End Using
        Return PrintNext < PrintLines.Length
    End Function

#End Region

#Region "Edit"

    ''' <summary>
    ''' The CodeBox that has the focus in the active window (the grammar's or the test input's),
    ''' else the active window's own CodeBox, else the grammar's.
    ''' </summary>
    Friend Function FocusedEditor() As CodeBox
        Dim Found As CodeBox = Nothing
        If ActiveMdiChild IsNot Nothing Then Found = If(FindCodeBox(ActiveMdiChild, True), FindCodeBox(ActiveMdiChild, False))
        Return If(Found, frmGrammar.txtGrammar)
    End Function

    ''' <summary>
    ''' The first CodeBox on Parent, or with Focused the first that has the focus; Nothing when none.
    ''' </summary>
    Private Shared Function FindCodeBox(ByVal Parent As Control, ByVal Focused As Boolean) As CodeBox
        For Each Child As Control In Parent.Controls
            If TypeOf Child Is CodeBox AndAlso (Child.ContainsFocus Or Not Focused) Then Return Child
            Dim Found As CodeBox = FindCodeBox(Child, Focused)
            If Found IsNot Nothing Then Return Found
        Next
        Return Nothing
    End Function

    Private Sub menuEditUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuEditUndo.Click, tsbEditUndo.Click
        FocusedEditor().Undo()
    End Sub

    Private Sub menuEditRedo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuEditRedo.Click, tsbEditRedo.Click
        FocusedEditor().Redo()
    End Sub

    Private Sub menuEditCut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuEditCut.Click, tsbEditCut.Click
        FocusedEditor().Cut()
    End Sub

    Private Sub menuEditCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuEditCopy.Click, tsbEditCopy.Click
        FocusedEditor().Copy()
    End Sub

    Private Sub menuEditPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuEditPaste.Click, tsbEditPaste.Click
        FocusedEditor().Paste()
    End Sub

    Private Sub menuEditDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuEditDelete.Click, tsbEditDelete.Click
        FocusedEditor().Delete()
    End Sub

    Private Sub menuEditSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuEditSelectAll.Click
        FocusedEditor().SelectAll()
    End Sub

    Private Sub menuEditIndent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuEditIndent.Click, tsbGrammarIndent.Click
        frmGrammar.txtGrammar.Indent()
    End Sub

    Private Sub menuEditUnindent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuEditUnindent.Click, tsbGrammarUnindent.Click
        frmGrammar.txtGrammar.Unindent()
    End Sub

    Private Sub menuEditComment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuEditComment.Click, tsbGrammarComment.Click
        frmGrammar.txtGrammar.PrefixAdd("!")
    End Sub

    Private Sub menuEditUncomment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuEditUncomment.Click, tsbGrammarUncomment.Click
        frmGrammar.txtGrammar.PrefixRemove("!")
    End Sub

    ''' <summary>
    ''' Aligns the selected grammar lines (or the cursor's line) as GrammarLayout.AutoAlign does, as
    ''' one edit that Undo takes back. A selection ending at the start of a line leaves that line out.
    ''' </summary>
    Private Sub menuEditAutoAlign_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuEditAutoAlign.Click, tsbGrammarAutoAlign.Click
        With frmGrammar.txtGrammar
            Dim First As Integer = .CursorPosition.Line, Last As Integer = First
            If .HasSelection Then
                First = .SelectionStart.Line
                Last = .SelectionEnd.Line
                If Last > First And .SelectionEnd.Column = 0 Then Last -= 1
            End If
            Dim Lines(Last - First) As String
            For i As Integer = 0 To Last - First
                Lines(i) = .Line(First + i)
            Next
            Dim Aligned() As String = GrammarLayout.AutoAlign(Lines)
            If Not Aligned.SequenceEqual(Lines) Then
                .HighlightRange(First, 0, Last, Lines(Last - First).Length)
                .FindReplace(String.Join(vbCrLf, Aligned))
                .ClearHighlight()
            End If
        End With
    End Sub

#End Region

#Region "Search"

    ''' <summary>
    ''' Shows the search dialog of that kind over the main window, creating it when none is open.
    ''' </summary>
    Private Sub ShowSearchDialog(Of T As {Form, New})()
        Dim Dialog As Form = OwnedForms.OfType(Of T).FirstOrDefault(Function(f) Not f.IsDisposed)
        If Dialog Is Nothing Then
            Dialog = New T
            Dialog.Show(Me)
        Else
            Dialog.Activate()
        End If
    End Sub

    Private Sub menuSearchFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuSearchFind.Click, tsbSearchFind.Click
        ShowSearchDialog(Of WindowFind)()
    End Sub

    Private Sub menuSearchReplace_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuSearchReplace.Click, tsbSearchReplace.Click
        ShowSearchDialog(Of WindowReplace)()
    End Sub

    ''' <summary>
    ''' Moves the grammar's cursor to the line of that number, as the editor's margin numbers them
    ''' (from 0). False, and no move, for anything that is not the number of a line.
    ''' </summary>
    Friend Function GoToGrammarLine(ByVal Answer As String) As Boolean
        Dim Index As Integer
        With frmGrammar.txtGrammar
            If Not Integer.TryParse(Answer.Trim, Index) OrElse Index < 0 OrElse Index >= .LineCount Then Return False
            BuilderUI.ShowGrammar()
            .GoToLine(Index)
            .Focus()
        End With
        Return True
    End Function

    Private Sub menuSearchGoToLine_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuSearchGoToLine.Click, tsbSearchGoto.Click
        Dim Last As Integer = frmGrammar.txtGrammar.LineCount - 1
        Dim Answer As String = InputBox("Line number (0 to " & Last & "):", "Go To Line", CStr(frmGrammar.txtGrammar.CursorPosition.Line))
        If Answer <> "" AndAlso Not GoToGrammarLine(Answer) Then
            MessageBox.Show("There is no line " & Answer & ": the lines are numbered 0 to " & Last & ".", "Go To Line", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub menuSearchBookmarkToggle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuSearchBookmarkToggle.Click, tsbBookmarkToggle.Click
        frmGrammar.txtGrammar.ToggleBookmark()
    End Sub

    Private Sub menuSearchBookmarkPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuSearchBookmarkPrevious.Click, tsbBookmarkPrevious.Click
        frmGrammar.txtGrammar.GoToPreviousBookmark()
    End Sub

    Private Sub menuSearchBookmarkNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuSearchBookmarkNext.Click, tsbBookmarkNext.Click
        frmGrammar.txtGrammar.GoToNextBookmark()
    End Sub

    Private Sub menuSearchBookmarksClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuSearchBookmarksClear.Click, tsbBookmarkClear.Click
        frmGrammar.txtGrammar.ClearBookmarks()
    End Sub

#End Region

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

    Private Sub menuTestMultiFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestMultiFile.Click
        If Not TestEngine.TablesBuilt() Then
            MessageBox.Show("Build the LALR and DFA tables first.", "Multiple File Test", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Using Wizard As New WindowMultiFileTest
            Wizard.ShowDialog(Me)
        End Using
    End Sub

    Private Sub menuTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTest.Click
        RefreshTestControls()
    End Sub

    Private Sub menuWindowTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowTest.Click, tsbTestShow.Click
        BuilderUI.ShowWindow(BuilderUI.frmTest)
    End Sub

    Private Sub menuTestStep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestStep.Click, tsbTestStep.Click
        BuilderUI.ShowWindow(BuilderUI.frmTest)
        frmTest.StepOnce()
    End Sub

    Private Sub menuTestParseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTestParseAll.Click, tsbTestParseAll.Click
        BuilderUI.ShowWindow(BuilderUI.frmTest)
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
        BuilderUI.ShowWindow(BuilderUI.frmTest)
        If Not frmTest.OpenFile(Path) Then Return False
        AddRecentTest(Path)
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
        AddRecentTest(Path)
        Return True
    End Function

    Private Sub ShowRecentTests()
        RecentFiles.Show(My.Settings.RecentTests, New ToolStripMenuItem() {menuTestMRU0, menuTestMRU1, menuTestMRU2, menuTestMRU3, menuTestMRU4}, menuTestMRUClear)
    End Sub

    Private Sub AddRecentTest(ByVal Path As String)
        My.Settings.RecentTests = RecentFiles.Add(My.Settings.RecentTests, IO.Path.GetFullPath(Path))
        ShowRecentTests()
    End Sub

    Private Sub menuTestMRU_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuTestMRU0.Click, menuTestMRU1.Click, menuTestMRU2.Click, menuTestMRU3.Click, menuTestMRU4.Click
        Dim Path As String = CType(sender, ToolStripItem).Tag
        If Not OpenTestFile(Path) Then
            MessageBox.Show("The file " & Path & " could not be read.", "Open a Test File", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub menuTestMRUClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuTestMRUClear.Click
        If ConfirmClearRecent() Then
            My.Settings.RecentTests = New Specialized.StringCollection
            ShowRecentTests()
        End If
    End Sub

#End Region

End Class
