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
    End Sub

    ''' <summary>
    ''' The main window shows no table itself; the state panel follows the build.
    ''' </summary>
    Public Sub UpdateData() Implements BuilderUI.IUpdateForm.UpdateData
        ShowBuildState()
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
        If Need.HasValue AndAlso Export.Missing(Need.Value) <> "" Then
            MessageBox.Show(Export.Missing(Need.Value), Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim Path As String = AskSavePath(Title, Filter, Extension, Suffix)
        If Path = "" Then Return
        Try
            Write(Path)
            lblStatus.Text = "Written to " & Path
        Catch ex As Exception When TypeOf ex Is IO.IOException Or TypeOf ex Is UnauthorizedAccessException
            MessageBox.Show("The file could not be written: " & ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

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
        If Export.Missing(False) <> "" Then
            MessageBox.Show(Export.Missing(False), "Create a Skeleton Program", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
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
    Private Sub menuFileExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileExport.Click
        ' joined at merge: the save-first question (issue 3) before the editor's grammar is replaced
        Using Dialog As New OpenFileDialog
            Dialog.Title = "Import a YACC / Bison Grammar"
            Dialog.Filter = "YACC / Bison Grammars (*.y)|*.y|All Files (*.*)|*.*"
            If Dialog.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim Text As String = YACCImport.ToGrammar(IO.File.ReadAllText(Dialog.FileName), IO.Path.GetFileNameWithoutExtension(Dialog.FileName))
            If Text Is Nothing Then
                MessageBox.Show("No rules were found in " & Dialog.FileName & ".", Dialog.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ShowImportedGrammar(Text)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Puts the grammar text into the editor as a new, modified grammar and drops the build.
    ''' </summary>
    Friend Sub ShowImportedGrammar(ByVal Text As String)
        BuilderUI.frmGrammar.txtGrammar.Text = Text
        BuilderUI.GrammarFileName = ""
        BuilderUI.GrammarModified = True
        UpdateWindowTitle()
        BuilderApp.ResetBuild()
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
        If Not SaveFirst() Then Return
        BuilderUI.frmGrammar.txtGrammar.Text = Wizard.GrammarText()
        BuilderApp.ResetBuild()
        BuilderUI.GrammarFileName = ""
        BuilderUI.GrammarModified = True
        UpdateWindowTitle()
    End Sub

    ''' <summary>
    ''' Asks whether to save a modified grammar before it is replaced: False when the user cancels.
    ''' </summary>
    Private Function SaveFirst() As Boolean
        If Not BuilderUI.GrammarModified Then Return True
        Select Case MessageBox.Show("Save the changes to the grammar first?", BuilderApp.AppName(), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Case DialogResult.Cancel
                Return False
            Case DialogResult.Yes
                Dim Name As String = BuilderUI.GrammarFileName
                If Name = "" Then
                    Using Dialog As New SaveFileDialog
                        Dialog.Filter = "Grammar files (*.grm)|*.grm|All files (*.*)|*.*"
                        If Dialog.ShowDialog(Me) <> DialogResult.OK Then Return False
                        Name = Dialog.FileName
                    End Using
                End If
                IO.File.WriteAllText(Name, BuilderUI.frmGrammar.txtGrammar.Text)
        End Select
        Return True
    End Function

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

End Class
