Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection

''' <summary>
''' The File, Edit and Search menus on the grammar editor, through WindowMain's handlers and the
''' functions they call.
''' </summary>
Public Class FileEditSearchTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID suffix gives each test's instance its own temporary folder, so grammar files
    ''' written by one test never meet those of another; Dispose deletes the folder with everything
    ''' in it.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "FileEditSearchTests" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Main As WindowMain

    ''' <summary>
    ''' BuilderUI, BuilderApp and the settings hold state that outlives a window, so they are reset
    ''' before the window is built. The window then starts untitled and unmodified, with an empty
    ''' recent list and the build at Start.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Folder)
        ' With no stored recent grammars, the recent-files test sees only the two files it opens
        ' and saves in the menu.
        My.Settings.RecentGrammars = Nothing
        BuilderUI.GrammarFileName = ""
        BuilderUI.GrammarModified = False
        BuilderUI.FindLast = ""
        BuilderApp.State = BuilderApp.BuildState.Start
        Main = New WindowMain
        Main.Show()
    End Sub

    ''' <summary>
    ''' The modified flag is cleared before Close so the window meets an unmodified grammar, which
    ''' the Exit check shows closes without asking.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        BuilderUI.GrammarModified = False
        Main.Close()
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' The grammar editor sits on the shared BuilderUI.frmGrammar child form rather than on Main,
    ''' so every test reads and edits the grammar text through this box.
    ''' </summary>
    Private Function Grammar() As CodeBox
        Return BuilderUI.frmGrammar.txtGrammar
    End Function

    ''' <summary>
    ''' File.WriteAllLines ends every line, the last one too, with Environment.NewLine; whatever
    ''' that is, the editor holds each loaded line ending in vbCrLf.
    ''' </summary>
    Private Function WriteFile(ByVal Name As String, ByVal ParamArray Lines() As String) As String
        Dim FilePath As String = Path.Combine(Folder, Name)
        File.WriteAllLines(FilePath, Lines)
        Return FilePath
    End Function

    ''' <summary>
    ''' The window title is the application name and version, then " - ", then the file name.
    ''' Callers add " - " or " (Modified)" to tell a saved grammar from an edited one.
    ''' </summary>
    Private Function TitleStart(ByVal Name As String) As String
        Return BuilderApp.AppNameVersionTitle() & " - " & Name
    End Function

    <Fact>
    Public Sub OpenEditSaveAndNewFollowTheFileAndTheTitle()
        Dim First As String = WriteFile("First.grm", "<S> ::= a", "<S> ::= b")
        ' A built state set beforehand lets the test check that opening a grammar sends the build
        ' back to Start.
        BuilderApp.State = BuilderApp.BuildState.LALRReady

        Assert.True(Main.OpenGrammar(First))
        ' Both written lines come back ending in vbCrLf, so the text ends with a trailing vbCrLf.
        Assert.Equal("<S> ::= a" & vbCrLf & "<S> ::= b" & vbCrLf, Grammar().Text)
        Assert.Equal(First, BuilderUI.GrammarFileName)
        Assert.StartsWith(TitleStart("First.grm - "), Main.Text)
        Assert.Equal(BuilderApp.BuildState.Start, BuilderApp.State)

        ' After opening, the cursor is at the very start, so the insertion goes in front of the
        ' first rule, as the saved file shows.
        Grammar().Insert("! edited ")
        Assert.StartsWith(TitleStart("First.grm (Modified)"), Main.Text)

        Dim Second As String = Path.Combine(Folder, "Second.grm")
        ' Save As writes the text to the new path, clears the modified flag and retitles the
        ' window with the new name.
        Assert.True(Main.SaveGrammarAs(Second))
        Assert.Equal(New String() {"! edited <S> ::= a", "<S> ::= b"}, File.ReadAllLines(Second))
        Assert.False(BuilderUI.GrammarModified)
        Assert.StartsWith(TitleStart("Second.grm - "), Main.Text)

        ' A file that is not there changes nothing.
        Assert.False(Main.OpenGrammar(Path.Combine(Folder, "Missing.grm")))
        ' A failed open returns False and leaves the current file name as it was.
        Assert.Equal(Second, BuilderUI.GrammarFileName)

        ' The grammar is unmodified after the save, so New asks nothing; it leaves one empty line
        ' (vbCrLf) and no file name.
        Main.menuFileNew.PerformClick()
        Assert.Equal(vbCrLf, Grammar().Text)
        Assert.Equal("", BuilderUI.GrammarFileName)
        Assert.StartsWith(TitleStart("(Untitled) - "), Main.Text)

        ' A file dropped on the window is opened.
        Dim Drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {First}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        ' The drop handler is not public, so reflection with NonPublic and Instance finds it; it
        ' is invoked with the window as the sender and FileDrop data holding a one-path array.
        GetType(WindowMain).GetMethod("WindowMain_DragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, New Object() {Main, Drop})
        Assert.Equal(First, BuilderUI.GrammarFileName)
    End Sub

    <Fact>
    Public Sub TheSaveFirstAnswerDecidesWhetherToGoOn()
        Dim Saved As String = WriteFile("Saved.grm", "<S> ::= a")
        Main.OpenGrammar(Saved)
        ' An unmodified grammar needs no answer, and the call returns True.
        Assert.True(Main.ConfirmDiscardGrammar())

        Grammar().Insert("! changed ")
        ' The optional argument stands in for the user's answer. Cancel returns False and keeps
        ' the edit unsaved.
        Assert.False(Main.ConfirmDiscardGrammar(DialogResult.Cancel))
        Assert.True(BuilderUI.GrammarModified)
        ' No lets the caller go on but neither saves the file nor clears the modified flag.
        Assert.True(Main.ConfirmDiscardGrammar(DialogResult.No))
        Assert.True(BuilderUI.GrammarModified)

        ' Yes saves to the current file before going on, which clears the flag.
        Assert.True(Main.ConfirmDiscardGrammar(DialogResult.Yes))
        Assert.False(BuilderUI.GrammarModified)
        ' Trim drops the newline that ends the saved line.
        Assert.Equal("! changed <S> ::= a", File.ReadAllText(Saved).Trim())

        ' Unmodified, Exit closes the window without asking.
        Main.menuFileExit.PerformClick()
        Assert.False(Main.Visible)
    End Sub

    <Fact>
    Public Sub TheRecentListKeepsFiveNewestWithoutRepeats()
        ' The list starts as Nothing, like the cleared setting, so Add has to build a collection
        ' when none exists yet.
        Dim List As Specialized.StringCollection = Nothing
        ' The list is traced newest first. After a, b and c it is c, b, a. "B" replaces the b
        ' entry and takes its own spelling: B, c, a. Then d, e and f push a out as the sixth
        ' entry, leaving f, e, d, B, c.
        For Each Name As String In {"a", "b", "c", "B", "d", "e", "f"}
            List = RecentFiles.Add(List, "/g/" & Name & ".grm")
        Next
        Assert.Equal(New String() {"/g/f.grm", "/g/e.grm", "/g/d.grm", "/g/B.grm", "/g/c.grm"}, List.Cast(Of String).ToArray())

        ' Opening and saving put the file first in the menu; empty slots are hidden.
        Dim One As String = WriteFile("One.grm", "<A> ::= a")
        Dim Two As String = WriteFile("Two.grm", "<B> ::= b")
        ' Opening puts One first, and saving as Two puts Two above it. Each menu entry shows the
        ' full path, and the unused third slot is hidden.
        Main.OpenGrammar(One)
        Main.SaveGrammarAs(Two)
        Assert.Equal(Two, Main.menuFileMRU0.Text)
        Assert.Equal(One, Main.menuFileMRU1.Text)
        Assert.False(Main.menuFileMRU2.Available)
        Assert.True(Main.menuFileMRUClear.Enabled)

        ' Opening from the second entry loads One and moves it back to the top of the stored list.
        Main.menuFileMRU1.PerformClick()
        Assert.Equal(One, BuilderUI.GrammarFileName)
        Assert.Equal(New String() {One, Two}, My.Settings.RecentGrammars.Cast(Of String).ToArray())
    End Sub

    <Fact>
    Public Sub EditMenuActsOnTheFocusedEditorAndTheGrammarLines()
        ' Lines joined by a bare vbCr still show as lines ending in vbCrLf.
        Grammar().Text = "a" & vbCr & "b"
        ' With only the grammar window open, the Edit menu's target is the grammar box.
        Assert.Same(Grammar(), Main.FocusedEditor())

        Main.menuEditSelectAll.PerformClick()
        Main.menuEditComment.PerformClick()
        Assert.Equal("!a" & vbCrLf & "!b" & vbCrLf, Grammar().Text)
        ' Indent followed by Unindent gives back the commented lines unchanged, and Uncomment then
        ' removes each "!".
        Main.menuEditIndent.PerformClick()
        Main.menuEditUnindent.PerformClick()
        Main.menuEditUncomment.PerformClick()
        Assert.Equal("a" & vbCrLf & "b" & vbCrLf, Grammar().Text)
        ' The selection still holds both shortened lines.
        Main.menuEditComment.PerformClick()
        Assert.Equal("!a" & vbCrLf & "!b" & vbCrLf, Grammar().Text)
        Main.menuEditUncomment.PerformClick()
        ' Undo reverses the whole Uncomment over both lines as one step.
        Main.menuEditUndo.PerformClick()
        Assert.Equal("!a" & vbCrLf & "!b" & vbCrLf, Grammar().Text)
        Main.menuEditRedo.PerformClick()
        Assert.Equal("a" & vbCrLf & "b" & vbCrLf, Grammar().Text)
        Main.menuEditSelectAll.PerformClick()
        Main.menuEditIndent.PerformClick()
        ' Undo followed by Redo of an indent must rebuild exactly the indented text.
        Dim Indented As String = Grammar().Text
        Main.menuEditUndo.PerformClick()
        Main.menuEditRedo.PerformClick()
        Assert.Equal(Indented, Grammar().Text)
        ' This undo leaves the grammar as "a" and "b" again, which the check after the other
        ' editor's delete relies on.
        Main.menuEditUndo.PerformClick()

        ' Another window's editor, once it has the focus, takes the Edit menu.
        Dim Other As New Form With {.MdiParent = Main}
        Dim Input As New CodeBox With {.Dock = DockStyle.Fill}
        Other.Controls.Add(Input)
        Other.Show()
        Other.Activate()
        Input.Focus()
        Application.DoEvents()
        Assert.Same(Input, Main.FocusedEditor())
        Input.Text = "xyz"
        Main.menuEditSelectAll.PerformClick()
        ' Deleting all the text leaves the box with one empty line, and the grammar editor is not
        ' touched.
        Main.menuEditDelete.PerformClick()
        Assert.Equal(vbCrLf, Input.Text)
        Assert.Equal("a" & vbCrLf & "b" & vbCrLf, Grammar().Text)
        Other.Close()
    End Sub

    <Fact>
    Public Sub AutoAlignLinesUpProductionsAndDefinitions()
        ' The "=" lines are padded to the longest name among them, Identifier at 10 characters,
        ' and the "::=" lines to <Expression> at 12. A "|" line goes under the last character of
        ' the operator. Comment lines, blank lines, the "@=" line and the lines of the block
        ' comment stay as they are, even when they contain "::=".
        Dim Lines() As String = {
            """Name"" = 'Mixed'",
            "{Id Head} = {Letter}",
            "Identifier  =  {Id Head}{Alphanumeric}*",
            "   | '$'",
            "! <A> ::= not a rule",
            "",
            "<Expression> ::= <Expression> '+' <Term>",
            "  | <Term>",
            "<T>::=",
            "|",
            "Comment @= { Nesting = All }",
            "!* <B> ::= inside",
            "   a block *!"}
        Assert.Equal(New String() {
            """Name""     = 'Mixed'",
            "{Id Head}  = {Letter}",
            "Identifier = {Id Head}{Alphanumeric}*",
            "           | '$'",
            "! <A> ::= not a rule",
            "",
            "<Expression> ::= <Expression> '+' <Term>",
            "               | <Term>",
            "<T>          ::=",
            "               |",
            "Comment @= { Nesting = All }",
            "!* <B> ::= inside",
            "   a block *!"}, GrammarLayout.AutoAlign(Lines))

        ' A | line with nothing above it in the selection stays as it is.
        Assert.Equal(New String() {"  | <X>"}, GrammarLayout.AutoAlign(New String() {"  | <X>"}))

        ' The menu aligns the selected grammar lines as one edit.
        Grammar().Text = "<A> ::= a" & vbCr & "<Long> ::= b" & vbCr & " | c"
        ' The selected lines are padded to <Long>, which is 6 characters. So "<A>" gets 4 spaces,
        ' putting "::=" at column 7 and the "|" of the third line at column 9.
        Grammar().SelectAll()
        Main.menuEditAutoAlign.PerformClick()
        Assert.Equal("<A>    ::= a" & vbCrLf & "<Long> ::= b" & vbCrLf & "         | c" & vbCrLf, Grammar().Text)
        Assert.True(BuilderUI.GrammarModified)
        ' One Undo brings back all three lines, so the alignment was recorded as a single edit.
        Main.menuEditUndo.PerformClick()
        Assert.Equal("<A> ::= a" & vbCrLf & "<Long> ::= b" & vbCrLf & " | c" & vbCrLf, Grammar().Text)
    End Sub

    <Fact>
    Public Sub FindAndReplaceWorkOnTheGrammar()
        ' The letter x appears four times here, once on the first line, twice on the second and as
        ' a capital on the third, so the default case-insensitive search matches all four.
        Grammar().Text = "<A> ::= x" & vbCr & "<B> ::= x x" & vbCr & "<C> ::= X"

        Main.menuSearchFind.PerformClick()
        ' Single also checks that the menu opened exactly one Find window owned by Main.
        Dim Find As WindowFind = Main.OwnedForms.OfType(Of WindowFind).Single()
        Find.txtFind.Text = "::="
        Find.btnFindNext.PerformClick()
        ' An empty message means a match was found.
        Assert.Equal("", Find.lblMessage.Text)
        ' From below the only match the search goes on at the top.
        Find.txtFind.Text = "x x"
        ' "x x" occurs only on the second line. The search for "<A>" after it must go on from the
        ' top to succeed.
        Find.btnFindNext.PerformClick()
        Find.txtFind.Text = "<A>"
        Find.btnFindNext.PerformClick()
        Assert.Equal("", Find.lblMessage.Text)
        Find.Close()
        ' Closing the Find window keeps the last search text, and the Replace window then starts
        ' with it.
        Assert.Equal("<A>", BuilderUI.FindLast)

        Main.menuSearchReplace.PerformClick()
        Dim Replace As WindowReplace = Main.OwnedForms.OfType(Of WindowReplace).Single(Function(f) Not f.IsDisposed)
        Assert.Equal("<A>", Replace.txtFind.Text)
        Replace.txtFind.Text = "x"
        Replace.txtReplace.Text = "y"
        ' After two Replace clicks only the x on the first line has become y; the other three are
        ' untouched.
        Replace.btnReplace.PerformClick()
        Replace.btnReplace.PerformClick()
        Assert.Equal("<A> ::= y" & vbCrLf & "<B> ::= x x" & vbCrLf & "<C> ::= X" & vbCrLf, Grammar().Text)

        ' Replace All takes every occurrence, also those before where the search stopped.
        Replace.btnFindNext.PerformClick()
        Replace.txtReplace.Text = "z"
        Replace.btnReplaceAll.PerformClick()
        ' Three are left: the two x on the second line and the capital X, which matches because
        ' case is ignored unless the box is checked.
        Assert.Equal("3 occurrence(s) replaced", Replace.lblMessage.Text)
        Assert.Equal("<A> ::= y" & vbCrLf & "<B> ::= z z" & vbCrLf & "<C> ::= z" & vbCrLf, Grammar().Text)

        Replace.chkCaseSensitive.Checked = True
        Replace.txtFind.Text = "Q"
        ' Nothing matches, yet the message is still set, reporting zero.
        Replace.btnReplaceAll.PerformClick()
        Assert.Equal("0 occurrence(s) replaced", Replace.lblMessage.Text)
        Replace.Close()
    End Sub

    <Fact>
    Public Sub GoToLineRefusesNumbersOutOfRange()
        ' The three lines are numbered 0 to 2. Spaces around the answer are allowed, but 3,
        ' negatives, words and an empty answer are refused and leave the cursor where it was.
        Grammar().Text = "a" & vbCr & "b" & vbCr & "c"
        Assert.True(Main.GoToGrammarLine(" 2 "))
        Assert.Equal(2, Grammar().CursorPosition.Line)
        For Each Answer As String In {"3", "-1", "two", ""}
            Assert.False(Main.GoToGrammarLine(Answer))
        Next
        Assert.Equal(2, Grammar().CursorPosition.Line)
        Assert.True(Main.GoToGrammarLine("0"))
        Assert.Equal(0, Grammar().CursorPosition.Line)
    End Sub

    <Fact>
    Public Sub BookmarksAreToggledVisitedAndCleared()
        Grammar().Text = "a" & vbCr & "b" & vbCr & "c" & vbCr & "d"
        For Each Line As Integer In {1, 3}
            Grammar().GoToLine(Line)
            Main.menuSearchBookmarkToggle.PerformClick()
        Next
        Assert.Equal(New Boolean() {False, True, False, True}, Enumerable.Range(0, 4).Select(Function(i) Grammar().Bookmark(i)).ToArray())

        Main.menuSearchBookmarkNext.PerformClick()
        Assert.Equal(1, Grammar().CursorPosition.Line)
        Main.menuSearchBookmarkPrevious.PerformClick()
        Assert.Equal(3, Grammar().CursorPosition.Line)
        Main.menuSearchBookmarksClear.PerformClick()
        Assert.False(Grammar().Bookmark(1) Or Grammar().Bookmark(3))
    End Sub

    ''' <summary>
    ''' The pages a print of the grammar takes on Letter paper with one-inch margins, drawn on a
    ''' bitmap.
    ''' </summary>
    Private Function PrintedPages(ByVal Landscape As Boolean) As Integer
        ' PaperSize and Margins take hundredths of an inch: 8.5 by 11 inches with 1-inch margins.
        ' Upright that leaves 9 inches, or 648 points, which is 54 lines of 12 points. Landscape
        ' leaves 6.5 inches, or 468 points, which is 39 lines.
        Dim Area As Drawing.RectangleF = WindowMain.PrintArea(New PaperSize("Letter", 850, 1100), Landscape, New Margins(100, 100, 100, 100))
        ' The loop adds one for each call that returns True, so starting at 1 also counts the page
        ' drawn by the last call, which returns False.
        Dim Count As Integer = 1
        ' The non-public BeginPrint handler is run through reflection first, so the pages are
        ' drawn after it, as in a real print.
        GetType(WindowMain).GetMethod("GrammarDocument_BeginPrint", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, New Object() {Main.GrammarDocument, New PrintEventArgs()})
        ' The bitmap only supplies a Graphics to draw on; the page layout comes from Area.
        Using Page As New Drawing.Bitmap(100, 100), Canvas As Drawing.Graphics = Drawing.Graphics.FromImage(Page)
            Do While Main.PrintGrammarPage(Canvas, Area)
                Count += 1
            Loop
        End Using
        Return Count
    End Function

    <Fact>
    Public Sub PrintingSpreadsTheGrammarOverPagesOfTheSetUpSize()
        ' 130 lines need 3 upright pages (54, 54 and 22 lines) and 4 landscape pages (39, 39, 39
        ' and 13).
        Grammar().Text = String.Join(vbCr, Enumerable.Range(0, 130).Select(Function(i) "<A> ::= 'line " & i & "'"))

        ' Letter with one-inch margins holds 54 lines of 12 points upright, 39 in landscape.
        Assert.Equal(3, PrintedPages(False))
        Assert.Equal(4, PrintedPages(True))
    End Sub

End Class
