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

End Class
