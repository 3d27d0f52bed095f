Imports System.Drawing

''' <summary>
''' Help (the browser links, Check for Updates, About), Tools > Options (the colour schemes), the
''' New Grammar Wizard and Window > Cascade.
''' </summary>
Public Class HelpOptionsTests

    ''' <summary>
    ''' The checkout's folder that holds the item, found above the test assembly.
    ''' </summary>
    Private Shared Function Above(ByVal Item As String) As String
        ' BaseDirectory ends with a separator, and GetDirectoryName of a path ending in one
        ' returns the same folder. So the trailing separator is trimmed on every step to really
        ' climb one level until the item is found.
        Dim Folder As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.File.Exists(IO.Path.Combine(Folder, Item))
            Folder = IO.Path.GetDirectoryName(Folder.TrimEnd(IO.Path.DirectorySeparatorChar))
        Loop
        Return Folder
    End Function

    Private Shared Function FreePort() As Integer
        ' Port 0 lets the system choose a free loopback port; stopping the listener at once leaves
        ' that port unused.
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        FreePort = CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
        Listener.Stop()
    End Function

    ''' <summary>
    ''' The condition is polled every 50 ms for up to 10 seconds. The sub returns either way, so the
    ''' caller's next assertion reports a timeout.
    ''' </summary>
    Private Shared Sub WaitFor(ByVal Condition As Func(Of Boolean))
        Dim Until As Date = Now.AddSeconds(10)
        Do Until Condition() Or Now > Until
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    <Fact>
    Public Sub HelpItemsOpenTheirAddressesInTheBrowser()
        ' The stubs folder is put first on PATH so that xdg-open resolves to the stub there. The
        ' test expects the stub to write one line per opened address to the file named in
        ' XDG_OPEN_LOG.
        Dim Log As String = IO.Path.Combine(IO.Path.GetTempPath(), "xdg-open-" & Guid.NewGuid.ToString & ".log")
        Dim OldPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", IO.Path.Combine(Above("stubs/xdg-open"), "stubs") & IO.Path.PathSeparator & OldPath)
        Environment.SetEnvironmentVariable("XDG_OPEN_LOG", Log)
        Dim Main As New WindowMain
        Main.Show()
        Try
            ' Each menu item or toolbar button is paired with the address setting it must open;
            ' Documentation and Homepage are reachable from both the menu and the toolbar.
            Dim Items As New List(Of Tuple(Of ToolStripItem, String)) From {
                Tuple.Create(Of ToolStripItem, String)(Main.menuHelpDocumentation, My.Settings.DocumentationAddress),
                Tuple.Create(Of ToolStripItem, String)(Main.tsbHelp, My.Settings.DocumentationAddress),
                Tuple.Create(Of ToolStripItem, String)(Main.menuHelpHomepage, My.Settings.HomepageAddress),
                Tuple.Create(Of ToolStripItem, String)(Main.tsbHomePage, My.Settings.HomepageAddress),
                Tuple.Create(Of ToolStripItem, String)(Main.menuHelpRevisions, My.Settings.RevisionsAddress),
                Tuple.Create(Of ToolStripItem, String)(Main.menuHelpLinkACM, My.Settings.LinkACMAddress),
                Tuple.Create(Of ToolStripItem, String)(Main.menuHelpLinkUnicode, My.Settings.LinkUnicodeAddress),
                Tuple.Create(Of ToolStripItem, String)(Main.menuHelpLinkSacState, My.Settings.LinkSacStateAddress)}
            Dim Expected As New List(Of String)
            For Each Item In Items
                Item.Item1.PerformClick()
                Expected.Add(Item.Item2)
                ' The browser is started as another process, so the test waits until the log has
                ' one line per click so far. Comparing the whole log also checks the order and
                ' that no address was opened twice.
                WaitFor(Function() IO.File.Exists(Log) AndAlso IO.File.ReadAllLines(Log).Length = Expected.Count)
                Assert.Equal(Expected, IO.File.ReadAllLines(Log))
            Next
            ' The documentation address in these settings points at the loopback host.
            Assert.StartsWith("http://127.0.0.1:", My.Settings.DocumentationAddress)
        Finally
            ' Environment variables apply to the whole process, so PATH and XDG_OPEN_LOG are put
            ' back for the tests that run after this one.
            Environment.SetEnvironmentVariable("PATH", OldPath)
            Environment.SetEnvironmentVariable("XDG_OPEN_LOG", Nothing)
            IO.File.Delete(Log)
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CheckForUpdatesComparesTheServedVersionWithItsOwn()
        Dim Site As String = IO.Path.Combine(IO.Path.GetTempPath(), "site-" & Guid.NewGuid.ToString)
        IO.Directory.CreateDirectory(Site)
        Dim Port As Integer = FreePort()
        ' Python's http.server serves the temporary folder on the free port, bound to loopback.
        ' Its request log goes to standard error, which is redirected; a redirect needs
        ' UseShellExecute set to False.
        Dim Server As Process = Process.Start(New ProcessStartInfo("python3", "-m http.server " & Port & " --bind 127.0.0.1 --directory " & Site) With {.UseShellExecute = False, .RedirectStandardError = True})
        Dim Main As New WindowMain
        Try
            Dim Address As String = "http://127.0.0.1:" & Port & "/version.txt"
            Dim Own As Version = Version.Parse(BuilderApp.AppVersion())
            ' The served version is one build above this one, and the trailing line feed must not
            ' spoil the parse.
            IO.File.WriteAllText(IO.Path.Combine(Site, "version.txt"), New Version(Own.Major, Own.Minor, Own.Build + 1).ToString & vbLf)
            ' The server may not be listening yet, so the test retries until the verdict is no
            ' longer "could not be reached".
            WaitFor(Function() Not Main.UpdateVerdict(Address).StartsWith("The update address could not be reached"))

            Assert.Equal("Version " & New Version(Own.Major, Own.Minor, Own.Build + 1).ToString & " is available. This is version " & Own.ToString & ".", Main.UpdateVerdict(Address))

            ' A served version with only major and minor parts still counts as this same version.
            IO.File.WriteAllText(IO.Path.Combine(Site, "version.txt"), Own.Major & "." & Own.Minor)
            Assert.Equal("This is the newest version, " & Own.ToString & ".", Main.UpdateVerdict(Address))

            ' One major version lower, with any minor and build, is older.
            Dim Older As New Version(Own.Major - 1, 9, 9)
            IO.File.WriteAllText(IO.Path.Combine(Site, "version.txt"), Older.ToString)
            Assert.Equal("This version, " & Own.ToString & ", is newer than the newest published one, " & Older.ToString & ".", Main.UpdateVerdict(Address))

            IO.File.WriteAllText(IO.Path.Combine(Site, "version.txt"), "<html>moved</html>")
            Assert.Equal("The update address gave no version number: " & Address, Main.UpdateVerdict(Address))

            ' A fresh free port has no listener, so the request fails, and the message begins with
            ' that address.
            Dim Closed As String = "http://127.0.0.1:" & FreePort() & "/version.txt"
            Assert.StartsWith("The update address could not be reached: " & Closed, Main.UpdateVerdict(Closed))
        Finally
            ' The server is killed and waited for before the site folder is deleted; the window
            ' was never shown, so it is disposed rather than closed.
            Server.Kill()
            Server.WaitForExit()
            IO.Directory.Delete(Site, True)
            Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheNameVersionAndImage()
        Using About As New WindowAbout
            About.Show()
            Assert.Equal(BuilderApp.AppName(), About.lblName.Text)
            Assert.Equal("Version " & BuilderApp.AppVersion(), About.lblVersion.Text)
            Assert.NotNull(About.picAbout.Image)
        End Using
    End Sub

    ''' <summary>
    ''' The colour of the grammar editor's keyword of that name.
    ''' </summary>
    Private Shared Function KeywordColor(ByVal Name As String) As Integer
        ' Colours are compared as ARGB integers because Color equality also compares names, so
        ' Color.Red would not equal the same colour built from its value.
        Return BuilderUI.frmGrammar.txtGrammar.Keywords.Cast(Of KeywordSet.Keyword).First(Function(k) k.Name = Name).Style.ForeColor.ToArgb
    End Function

    <Fact>
    Public Sub OptionsEditSaveChooseAgainAndDeleteASchemeThatColoursTheEditor()
        ' Clearing Current makes ColorScheme load again from the cleared settings on its next use,
        ' as the simulated restart below relies on.
        My.Settings.ColorSchemes = Nothing
        My.Settings.ColorSchemeName = "Default"
        ColorScheme.Current = Nothing
        Dim Main As New WindowMain
        Main.Show()
        Dim Options As New WindowColorScheme
        Options.Show()
        Try
            Dim Editor As CodeBox = BuilderUI.frmGrammar.txtGrammar
            Dim BuiltIn As ColorScheme = ColorScheme.BuiltIn()
            Assert.Equal("Default", Options.cboScheme.Text)
            ' The built-in Default scheme cannot be deleted.
            Assert.False(Options.btnDeleteScheme.Enabled)

            ' Edited colours reach the editor and the preview labels at once, and the scheme is
            ' marked Modified.
            Options.EditColor("Comment", Color.Red)
            Options.EditColor("EditorBack", Color.Black)
            Assert.Equal("Modified", Options.lblModified.Text)
            Assert.Equal(Color.Red.ToArgb, KeywordColor("Comment"))
            Assert.Equal(Color.Black.ToArgb, Editor.TextBackColor.ToArgb)
            Assert.Equal(Color.Red.ToArgb, Options.lblGrammarComment.ForeColor.ToArgb)

            ' An empty return means success. The name is trimmed, and the saved scheme becomes the
            ' chosen one, listed after Default with its comment shown.
            Assert.Equal("", Options.SaveScheme(" Night ", "Dark background"))
            Assert.Equal("Night", My.Settings.ColorSchemeName)
            Assert.Equal(New String() {"Default", "Night"}, Options.cboScheme.Items.Cast(Of String).ToArray)
            Assert.Equal("Night", Options.cboScheme.Text)
            Assert.Equal("", Options.lblModified.Text)
            Assert.Equal("Dark background", Options.lblSchemeComment.Text)
            Assert.True(Options.btnDeleteScheme.Enabled)

            ' Choosing Default puts back the built-in colour for every name.
            Options.ChooseScheme("Default")
            Assert.Equal(BuiltIn("Comment").ToArgb, KeywordColor("Comment"))
            Assert.Equal(BuiltIn("EditorBack").ToArgb, Editor.TextBackColor.ToArgb)
            Assert.Equal(BuiltIn.Comment, Options.lblSchemeComment.Text)

            Options.ChooseScheme("Night")
            Assert.Equal(Color.Red.ToArgb, KeywordColor("Comment"))
            ' A restart reads the chosen scheme from the settings.
            ColorScheme.Current = Nothing
            Assert.Equal("Night", ColorScheme.Current.Name)
            Assert.Equal(Color.Black.ToArgb, ColorScheme.Current("EditorBack").ToArgb)
            Assert.Equal(BuiltIn.Names, ColorScheme.Current.Names)

            ' A name that differs from Default only by case is refused with a message, and nothing
            ' more is saved.
            Assert.NotEqual("", Options.SaveScheme("default", "mine now"))
            Assert.Equal(1, ColorScheme.Saved.Count)

            ' Deleting the chosen Night scheme falls back to Default in the settings, the list and
            ' the editor colours.
            Options.DeleteScheme()
            Assert.Empty(ColorScheme.Saved)
            Assert.Equal("Default", My.Settings.ColorSchemeName)
            Assert.Equal(New String() {"Default"}, Options.cboScheme.Items.Cast(Of String).ToArray)
            Assert.Equal(BuiltIn("EditorBack").ToArgb, Editor.TextBackColor.ToArgb)
        Finally
            Options.Close()
            Main.Close()
            ' The scheme settings are restored whatever failed, so later tests start from the
            ' built-in scheme.
            My.Settings.ColorSchemes = Nothing
            My.Settings.ColorSchemeName = "Default"
            ColorScheme.Current = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub WizardGrammarReplacesTheEditorTextAsANewGrammar()
        Dim Main As New WindowMain
        Main.Show()
        Try
            ' The old file name, the clean flag and the built state all show what the wizard's
            ' grammar replaces.
            BuilderUI.GrammarFileName = "old.grm"
            BuilderUI.GrammarModified = False
            BuilderApp.State = BuilderApp.BuildState.GrammarReady
            Using Wizard As New WindowGrammarWizard
                Main.NewGrammarFromWizard(Wizard)
                Assert.Equal(Wizard.GrammarText(), BuilderUI.frmGrammar.txtGrammar.Text)
            End Using
            Assert.Equal(BuilderApp.BuildState.Start, BuilderApp.State)
            Assert.Equal("", BuilderUI.GrammarFileName)
            Assert.True(BuilderUI.GrammarModified)
            Assert.StartsWith(BuilderApp.AppNameVersionTitle() & " - (Untitled) (Modified)", Main.Text)
        Finally
            ' Clearing the flag lets the window close without the save-first question.
            BuilderUI.GrammarModified = False
            Main.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Analyzes the text and builds its LALR and DFA tables; True when it reaches Complete with no
    ''' error or warning in the log.
    ''' </summary>
    Private Shared Function BuildsCleanly(ByVal Text As String) As Boolean
        ' The build is reset so that an earlier build's state and log do not count. AndAlso runs
        ' each stage only when the one before succeeded. Log entries of Details severity are
        ' allowed; any other severity fails the check.
        BuilderApp.ResetBuild()
        Return BuilderApp.AnalyzeGrammar(Text) AndAlso LALRBuild.CreateTables() AndAlso DFABuild.CreateTables() AndAlso
            BuilderApp.State = BuilderApp.BuildState.Complete AndAlso Not BuildTables.Log.Any(Function(Entry) Entry.Severity <> LogSeverity.Details)
    End Function

    <Fact>
    Public Sub WizardGrammarFollowsEachChoice()
        Using Wizard As New WindowGrammarWizard
            ' The default choices give a grammar named New Grammar, version 1.0, with identifiers,
            ' strings, numbers and both kinds of comment.
            Dim Text As String = Wizard.GrammarText()
            Assert.True(BuildsCleanly(Text))
            For Each Piece As String In New String() {
                """Name""    = 'New Grammar'", """Version"" = '1.0'", """Case Sensitive"" = False", """Start Symbol""   = <Program>",
                "Identifier    = {ID Head}{ID Tail}*", "StringLiteral = '""' {String Chars}* '""'", "Number        = {Digit}+",
                "Comment Line  = '//'", "Comment Start = '/*'", "Comment End   = '*/'", "<Program> ::= <Statements>",
                "               | Identifier '=' <Value> ';'",
                "<Value>      ::= Identifier" & vbCrLf & "               | StringLiteral" & vbCrLf & "               | Number" & vbCrLf & "               | '(' <Values> ')'"}
                Assert.Contains(Piece, Text)
            Next
            ' With the author box left empty, no Author line is written.
            Assert.DoesNotContain("Author", Text)

            ' The apostrophe is doubled inside the single-quoted name, and the empty version drops
            ' the Version line. With every terminal box cleared, <Value> keeps only the
            ' parenthesised list, and the start symbol heads the first rule.
            Wizard.txtName.Text = "Bob's Grammar"
            Wizard.txtAuthor.Text = "Bob"
            Wizard.txtVersion.Text = ""
            Wizard.txtAbout.Text = "Nested lists"
            Wizard.txtStartSymbol.Text = "<Lists>"
            Wizard.chkCaseSensitive.Checked = True
            For Each Box As CheckBox In New CheckBox() {Wizard.chkIdentifier, Wizard.chkString, Wizard.chkNumber, Wizard.chkLineComment, Wizard.chkBlockComment}
                Box.Checked = False
            Next
            Assert.Equal(String.Join(vbCrLf, New String() {
                """Name""    = 'Bob''s Grammar'",
                """Author""  = 'Bob'",
                """About""   = 'Nested lists'",
                "",
                """Case Sensitive"" = True",
                """Start Symbol""   = <Lists>",
                "",
                "! -------------------------------------------------- Rules",
                "",
                "<Lists> ::= <Statements>",
                "",
                "<Statements> ::= <Statement> <Statements>",
                "               |",
                "",
                "<Statement>  ::= <Value> ';'",
                "",
                "<Value>      ::= '(' <Values> ')'",
                "",
                "<Values>     ::= <Value> <Values>",
                "               |",
                ""}), Wizard.GrammarText())
            Assert.True(BuildsCleanly(Wizard.GrammarText()))

            ' Number comes back as an alternative of <Value>, placed before the parenthesised
            ' list, and only the line comment returns, not the block one.
            Wizard.chkNumber.Checked = True
            Wizard.chkLineComment.Checked = True
            Text = Wizard.GrammarText()
            Assert.Contains("Number        = {Digit}+", Text)
            Assert.Contains("Comment Line  = '//'", Text)
            Assert.DoesNotContain("Comment Start", Text)
            Assert.DoesNotContain("Identifier", Text)
            Assert.Contains("<Value>      ::= Number" & vbCrLf & "               | '(' <Values> ')'", Text)
            Assert.True(BuildsCleanly(Text))
        End Using
    End Sub

    <Fact>
    Public Sub MultipleFileTestListsPassedAndFailedFiles()
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "MultipleFileTest")
        IO.Directory.CreateDirectory(Folder)
        Try
            ' The grammar accepts a comma-separated list of numbers.
            Assert.True(BuildsCleanly(String.Join(vbCrLf, {"""Start Symbol"" = <List>", "Number = {Digit}+", "<List> ::= <List> ',' Number | Number"})))
            IO.File.WriteAllText(IO.Path.Combine(Folder, "a.txt"), "1, 2, 3")
            IO.File.WriteAllText(IO.Path.Combine(Folder, "b.txt"), "1," & vbCrLf & "2 3")
            IO.File.WriteAllText(IO.Path.Combine(Folder, "c.txt"), "1 # 2")
            ' The .dat file is skipped by the extension filter, so it gets no row.
            IO.File.WriteAllText(IO.Path.Combine(Folder, "d.dat"), "not parsed")
            Using Wizard As New WindowMultiFileTest
                Wizard.txtFolder.Text = Folder
                Wizard.txtExtension.Text = ".txt"
                Wizard.RunTest()
                ' Each row reads name, result, line, column and message; a passed row leaves the
                ' last three empty.
                Assert.Equal({"a.txt|Passed|||", "b.txt|Failed|1|2|Syntax Error: Read Number, expected (EOF), ','", "c.txt|Failed|0|2|Lexical Error: Unexpected character '#'"},
                             Enumerable.Range(0, Wizard.tblResults.Rows.Count).Select(Function(Row) String.Join("|", Wizard.tblResults.Rows.Item(Row).ToArray())).ToArray())
                Assert.Equal("1 passed, 2 failed", Wizard.lblSummary.Text)

                Wizard.txtFolder.Text = IO.Path.Combine(Folder, "missing")
                Wizard.RunTest()
                Assert.StartsWith("There is no folder", Wizard.lblSummary.Text)
                ' A missing folder empties the table left by the previous run.
                Assert.Equal(0, Wizard.tblResults.Rows.Count)
            End Using
        Finally
            IO.Directory.Delete(Folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub CascadeArrangesTheChildWindows()
        Dim Main As New WindowMain
        Main.Show()
        Dim Other As New Form With {.MdiParent = Main, .Text = "Other"}
        Other.Show()
        Try
            Main.menuWindowCascade.PerformClick()
            ' The child shown last was maximized; cascaded, each is normal, below and right of the one before.
            For Each Child As Form In New Form() {BuilderUI.frmGrammar, Other}
                Assert.Equal(FormWindowState.Normal, Child.WindowState)
            Next
            ' Cascading gives every child the same size, each one offset down and to the right of
            ' the one before.
            Assert.True(Other.Left > BuilderUI.frmGrammar.Left And Other.Top > BuilderUI.frmGrammar.Top)
            Assert.Equal(BuilderUI.frmGrammar.Size, Other.Size)
        Finally
            Other.Close()
            Main.Close()
        End Try
    End Sub

End Class
