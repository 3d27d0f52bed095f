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

End Class
