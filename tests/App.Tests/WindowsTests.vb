Option Compare Text

Imports System.Reflection

''' <summary>
''' The table windows and the information windows a double-click opens.
''' </summary>
Public Class WindowsTests

    ''' <summary>
    ''' Runs a window's private CodeTable.RowDoubleClicked handler on a row.
    ''' </summary>
    Private Shared Sub DoubleClick(ByVal Window As Form, ByVal Handler As String, ByVal Row As Integer)
        ' GetMethod looks up the handler by name among non-public instance methods, and Invoke
        ' passes Nothing as the sender, then the row, then 0, so the handler must take exactly
        ' three parameters or the call throws.
        Window.GetType().GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Window, New Object() {Nothing, Row, 0})
    End Sub

    ''' <summary>
    ''' The menu item opens the window filled with Rows rows; the button brings the same one forward.
    ''' </summary>
    Private Shared Sub Check(ByVal Main As WindowMain, ByVal MenuItem As ToolStripItem, ByVal Button As ToolStripItem, ByVal Window As Func(Of Form), ByVal RowCount As Func(Of Integer), ByVal Rows As Integer)
        MenuItem.PerformClick()
        ' Window is read after the click, so the test sees whatever instance BuilderUI holds at
        ' that moment, including one the click just created.
        Dim Opened As Form = Window.Invoke()
        Assert.Same(Main, Opened.MdiParent)
        Assert.True(Opened.Visible)
        Assert.Equal(Rows, RowCount.Invoke())
        Button.PerformClick()
        ' The second Window read must return the same form, so the toolbar button only brings the
        ' open window forward and never builds a new one.
        Assert.Same(Opened, Window.Invoke())
        Assert.Same(Opened, Main.ActiveMdiChild)
    End Sub

    <Fact>
    Public Sub WindowMenuOpensEachTableWindowFilled()
        ' The Try/Finally closes the main window even when an assertion fails, so the next serial
        ' test starts from a fresh main window.
        Dim Main As WindowMain = AnalyzeTests.StartMain()
        Try
            BuilderUI.frmGrammar.txtGrammar.Text = AnalyzeTests.Calc
            ' Analyzing fills BuildTables from the Calc grammar, and every row count checked below
            ' comes from that one build.
            Main.menuProjectAnalyzeGrammar.PerformClick()

            Check(Main, Main.menuWindowParameters, Main.tsbShowParameter, Function() BuilderUI.frmProperties, Function() BuilderUI.frmProperties.tblProperties.Rows.Count, 2)
            Check(Main, Main.menuWindowCharSets, Main.tsbShowCharSets, Function() BuilderUI.frmCharSets, Function() BuilderUI.frmCharSets.tblCharSets.Rows.Count, 2)
            ' The symbols window has two tables, so its count is their sum: 18 symbol rows plus 2
            ' group rows.
            Check(Main, Main.menuWindowSymbols, Main.tsbShowSymbols, Function() BuilderUI.frmSymbols, Function() BuilderUI.frmSymbols.tblSymbols.Rows.Count + BuilderUI.frmSymbols.tblGroups.Rows.Count, 18 + 2)
            Check(Main, Main.menuWindowRules, Main.tsbShowRules, Function() BuilderUI.frmProductions, Function() BuilderUI.frmProductions.tblProductions.Rows.Count, 8)
            Check(Main, Main.menuWindowLog, Main.tsbShowLog, Function() BuilderUI.frmLog, Function() BuilderUI.frmLog.tblLog.Rows.Count, 1)
            ' The predefined-sets window is passed the same menu item twice, because it is opened
            ' and brought forward by one item.
            Check(Main, Main.menuWindowPredefined, Main.menuWindowPredefined, Function() BuilderUI.frmPredefinedSets, Function() BuilderUI.frmPredefinedSets.tblSets.Rows.Count, PredefinedSets.Sets().Count)
            ' The six windows checked above plus the grammar window make the 7 MDI children.
            Assert.Equal(7, Main.MdiChildren.Length)

            ' A closed window opens anew.
            BuilderUI.frmLog.Close()
            Main.menuWindowLog.PerformClick()
            ' The log's Close disposed the old form, so a form that is not disposed after the
            ' click shows the menu built a new one.
            Assert.False(BuilderUI.frmLog.IsDisposed)

            BuilderUI.frmGrammar.Close()
            ' The grammar window is only checked for visibility here, not disposal, and the
            ' toolbar button shows it again as the active child.
            Assert.False(BuilderUI.frmGrammar.Visible)
            Main.tsbShowGrammar.PerformClick()
            Assert.True(BuilderUI.frmGrammar.Visible)
            Assert.Same(BuilderUI.frmGrammar, Main.ActiveMdiChild)

            ' The Test window's layout: in its first column the larger percent wins, though the
            ' smaller comes first, and a fixed cell after a percent one takes its own pixels.
            Main.menuWindowTest.PerformClick()
            With BuilderUI.frmTest
                .cellActions.WidthUnits = 80
                ' The percent width is taken from the panel's display width less one column
                ' spacing: with 500 pixels and a spacing of 10, 80 percent gives CInt(0.8 * 490) =
                ' 392.
                Assert.Equal(CInt(80 / 100 * (.ltMain.DisplayRectangle.Width - .ltMain.ColumnSpacing)), .cellInput.Width)
                .cellInput.WidthUnits = 90
                .cellActions.WidthScale = MeasureScale.Fixed
                .cellActions.WidthUnits = 70
                ' Although input now asks for 90 percent, once actions switches to Fixed at 70
                ' pixels, input's width is exactly 70.
                Assert.Equal(70, .cellInput.Width)
            End With
        Finally
            AnalyzeTests.CloseMain(Main)
        End Try
    End Sub

    <Fact>
    Public Sub DoubleClicksOpenSymbolsGroupsAndGrammarLines()
        Dim Main As WindowMain = AnalyzeTests.StartMain()
        Try
            ' Adding an alternative that uses <Call>, which is never defined, makes the analysis
            ' log an "Undefined nonterminal" entry on that grammar line.
            BuilderUI.frmGrammar.txtGrammar.Text = AnalyzeTests.Calc.Replace("<Term> ::=", "<Term> ::= <Call> |")
            Main.menuProjectAnalyzeGrammar.PerformClick()
            Main.menuWindowSymbols.PerformClick()

            ' TableIndex is the symbol's row in tblSymbols, so it can be passed straight to the
            ' double-click handler.
            Dim Expr As SymbolBuild = BuildTables.FindSymbol("Expr", SymbolType.Nonterminal)
            DoubleClick(BuilderUI.frmSymbols, "tblSymbols_RowDoubleClicked", Expr.TableIndex)
            Dim Info As WindowSymbolInfo = BuilderUI.frmSymbolInfo
            Assert.Same(Main, Info.MdiParent)
            Assert.Equal("Symbol: <Expr>", Info.lblHeader.Text)
            Assert.Equal("Nonterminal", Info.tblProperties.Rows(2, 1))
            ' The productions table lists, in table order, every production that uses <Expr>
            ' anywhere, read from column 1.
            Assert.Equal({"<Statement> ::= Identifier '=' <Expr> ';'", "<Expr> ::= <Expr> '+' <Term>", "<Term> ::= '(' <Expr> ')'"},
                         Enumerable.Range(0, Info.tblProductions.Rows.Count).Select(Function(Index) Info.tblProductions.Rows(Index, 1)))

            ' A production that uses <Expr> opens its head; the Group row of a group's symbol opens the group.
            DoubleClick(Info, "tblProductions_RowDoubleClicked", 0)
            ' Opening another symbol reuses the open information window rather than creating a
            ' second one.
            Assert.Same(Info, BuilderUI.frmSymbolInfo)
            Assert.Equal("Symbol: <Statement>", Info.lblHeader.Text)
            BuilderUI.ShowSymbolInfo(BuildTables.FindSymbol("Comment End", SymbolType.GroupEnd).TableIndex)
            ' Row 4 of a group symbol's properties is its Group row, and double-clicking it opens
            ' that group's window.
            DoubleClick(Info, "tblProperties_RowDoubleClicked", 4)
            Assert.Equal("Group: Comment", BuilderUI.frmGroupInfo.lblHeader.Text)
            Assert.Equal("Comment Start", BuilderUI.frmGroupInfo.tblProperties.Rows(2, 1))

            DoubleClick(BuilderUI.frmSymbols, "tblGroups_RowDoubleClicked", 0)
            Assert.Equal("Comment Line", BuilderUI.frmGroupInfo.tblProperties.Rows(2, 1))
            Assert.Same(Main, BuilderUI.frmGroupInfo.MdiParent)
            ' Row 1 of the nesting table leads to the Comment group, whose start symbol replaces
            ' Comment Line in the same group window.
            DoubleClick(BuilderUI.frmGroupInfo, "tblNesting_RowDoubleClicked", 1)
            Assert.Equal("Comment Start", BuilderUI.frmGroupInfo.tblProperties.Rows(2, 1))

            Main.menuWindowRules.PerformClick()
            DoubleClick(BuilderUI.frmProductions, "tblProductions_RowDoubleClicked", 0)
            Assert.Equal("Symbol: <Program>", BuilderUI.frmSymbolInfo.lblHeader.Text)

            ' The log shows the line as the editor's gutter numbers it, and a double-click goes there.
            Dim Row As Integer = BuildTables.Log.FindIndex(Function(E) E.Title = "Undefined nonterminal")
            ' Row is found by a case-insensitive title match under Option Compare Text, and column
            ' 4 holds the line number as text.
            Assert.Equal("17", BuilderUI.frmLog.tblLog.Rows(Row, 4))
            DoubleClick(BuilderUI.frmLog, "tblLog_RowDoubleClicked", Row)
            Assert.Same(BuilderUI.frmGrammar, Main.ActiveMdiChild)
            Assert.Equal(17, BuilderUI.frmGrammar.txtGrammar.CursorPosition().Line)
            Assert.StartsWith("<Term> ::= <Call>", BuilderUI.frmGrammar.txtGrammar(17))

            ' Reset empties the windows and closes the information windows.
            Main.menuProjectReset.PerformClick()
            Assert.Equal(0, BuilderUI.frmSymbols.tblSymbols.Rows.Count + BuilderUI.frmProductions.tblProductions.Rows.Count)
            ' The plain And checks both windows.
            Assert.True(BuilderUI.frmSymbolInfo.IsDisposed And BuilderUI.frmGroupInfo.IsDisposed)
        Finally
            AnalyzeTests.CloseMain(Main)
        End Try
    End Sub

End Class
