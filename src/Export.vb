Option Compare Text

''' <summary>
''' The writers of Tools > Export the Tables and Save the Log: the built tables as aligned text, as
''' XML and as a YACC / Bison grammar, and the log as text. Each writer works from BuildTables.
''' </summary>
''' <remarks>
''' The rule every writer follows: it needs a grammar analyzed without errors (Missing says so
''' otherwise), and writes the tables that exist; a table whose step has not run is written empty.
''' Only the tables file needs the LALR and DFA tables too, since an engine cannot parse without
''' them. The log needs nothing.
''' </remarks>
Module Export

    ''' <summary>
    ''' One table as rows of text cells under column titles.
    ''' </summary>
    Public Class ExportTable
        Public Title As String
        Public Columns As String()
        Public Rows As New List(Of String())

        Public Sub New(ByVal Title As String, ByVal ParamArray Columns() As String)
            Me.Title = Title
            Me.Columns = Columns
        End Sub
    End Class

    ''' <summary>
    ''' What the writers lack, as a sentence for the user, or "" when they can write.
    ''' NeedParseTables asks for the LALR and DFA tables as well.
    ''' </summary>
    Public Function Missing(ByVal NeedParseTables As Boolean) As String
        If Not BuilderApp.GrammarAnalyzed() Then
            Return "Analyze the grammar without errors first."
        End If
        If NeedParseTables Then
            Select Case BuilderApp.State
                Case BuilderApp.BuildState.DFAReady, BuilderApp.BuildState.DFAWarning, BuilderApp.BuildState.Complete, BuilderApp.BuildState.TablesSaved
                    If TestEngine.TablesBuilt() Then Return ""
            End Select
            Return "Create the LALR parse tables and the DFA lexer tables without errors first."
        End If
        Return ""
    End Function

    ''' <summary>
    ''' The grammar's name: its "Name" property, else the grammar file's name, else "Grammar".
    ''' </summary>
    Public Function GrammarName() As String
        Dim Name As String = BuildTables.PropertyValue("Name")
        If Name = "" And BuilderUI.GrammarFileName <> "" Then Name = IO.Path.GetFileNameWithoutExtension(BuilderUI.GrammarFileName)
        Return If(Name = "", "Grammar", Name)
    End Function

#Region "Tables"

    ''' <summary>
    ''' Every table in the order the exports write them: properties, the DFA's character sets,
    ''' symbols, groups, productions, DFA states (a row for each edge) and LALR states (a row for
    ''' each action).
    ''' </summary>
    Public Function Tables() As List(Of ExportTable)
        Dim Result As New List(Of ExportTable)
        Dim Table As New ExportTable("Properties", "Name", "Value")
        For Each Item As PropertyBuild In BuildTables.Properties
            Table.Rows.Add({Item.Name, Item.Value})
        Next
        Result.Add(Table)

        Table = New ExportTable("Character Sets", "Index", "Characters")
        For Index As Integer = 0 To BuildTables.DFACharSet.Count - 1
            Table.Rows.Add({CStr(Index), BuildTables.DFACharSet(Index).ToString()})
        Next
        Result.Add(Table)

        Table = New ExportTable("Symbols", "Index", "Name", "Type")
        For Each Item As SymbolBuild In BuildTables.Symbol
            Table.Rows.Add({CStr(Item.TableIndex), Item.Text(), Item.Type.ToString()})
        Next
        Result.Add(Table)

        Table = New ExportTable("Groups", "Index", "Name", "Container", "Start", "End", "Advance", "Ending", "Nesting")
        For Each Item As GroupBuild In BuildTables.Group
            Table.Rows.Add({CStr(Item.TableIndex), Item.Name, SymbolText(Item.Container), SymbolText(Item.Start), SymbolText(Item.End),
                            Item.AdvanceName(), Item.EndingName(), Item.NestingNames()})
        Next
        Result.Add(Table)

        Table = New ExportTable("Productions", "Index", "Production")
        For Each Item As ProductionBuild In BuildTables.Production
            Table.Rows.Add({CStr(Item.TableIndex), Item.Text()})
        Next
        Result.Add(Table)

        Table = New ExportTable("DFA States", "State", "Accept", "Characters", "Target")
        For Each State As DFAStateBuild In BuildTables.DFA
            Dim First As String() = {CStr(State.TableIndex), SymbolText(State.Accept), "", ""}
            For Each Edge As DFAEdgeBuild In State.Edges
                Table.Rows.Add({First(0), First(1), "Set " & Edge.CharSetIndex & ": " & Edge.Chars.ToString(), CStr(Edge.Target)})
                First = {"", "", "", ""}
            Next
            If First(0) <> "" Then Table.Rows.Add(First)
        Next
        Result.Add(Table)

        Table = New ExportTable("LALR States", "State", "Symbol", "Action", "Value")
        For Each State As LRStateBuild In BuildTables.LALR
            Dim Number As String = CStr(State.TableIndex)
            For Each Action As LRActionBuild In State.Actions
                Table.Rows.Add({Number, Action.Symbol.Text(), Action.Type.ToString(), If(Action.Type = LRActionType.Accept, "", CStr(Action.Value))})
                Number = ""
            Next
        Next
        Result.Add(Table)
        Return Result
    End Function

    Private Function SymbolText(ByVal Item As SymbolBuild) As String
        Return If(Item Is Nothing, "", Item.Text())
    End Function

    ''' <summary>
    ''' The table as text: the title, then the column titles and each row with every column padded
    ''' to its widest cell.
    ''' </summary>
    Public Function AlignedText(ByVal Table As ExportTable) As String
        Dim Widths As Integer() = Table.Columns.Select(Function(Title, Column) Table.Rows.Select(Function(Row) Row(Column).Length).Concat({Title.Length}).Max()).ToArray()
        Dim Line = Function(Cells As String()) String.Join("  ", Cells.Select(Function(Cell, Column) Cell.PadRight(Widths(Column)))).TrimEnd()
        Dim Result As New System.Text.StringBuilder
        Result.Append(Table.Title & vbCrLf)
        Result.Append(Line(Table.Columns) & vbCrLf)
        Result.Append(Line(Widths.Select(Function(Width) New String("-"c, Width)).ToArray()) & vbCrLf)
        For Each Row As String() In Table.Rows
            Result.Append(Line(Row) & vbCrLf)
        Next
        Return Result.ToString()
    End Function

    ''' <summary>
    ''' Formatted Text: the grammar's name, then every table as aligned text.
    ''' </summary>
    Public Function FormattedText() As String
        Return GrammarName() & vbCrLf & vbCrLf & String.Join(vbCrLf, Tables().Select(Function(Table) AlignedText(Table)))
    End Function

    ''' <summary>
    ''' Save the Log: the log as an aligned table, one row for each entry.
    ''' </summary>
    Public Function LogText() As String
        Dim Table As New ExportTable("Log", "Severity", "Section", "Title", "Description", "Line")
        For Each Entry As LogEntry In BuildTables.Log
            Table.Rows.Add({Entry.Severity.ToString(), Entry.Section, Entry.Title, Entry.Description, WindowLog.LineText(Entry.Line)})
        Next
        Return AlignedText(Table)
    End Function

#End Region

#Region "XML"

    ''' <summary>
    ''' The same tables as XML: an element for each row, its cells as attributes, and a DFA state's
    ''' edges and an LALR state's actions as child elements.
    ''' </summary>
    Public Function XML() As System.Xml.Linq.XDocument
        Return <?xml version="1.0" encoding="utf-8"?>
               <Tables Name=<%= GrammarName() %> CaseSensitive=<%= BuildTables.CaseSensitive %>
                   StartSymbol=<%= SymbolText(BuildTables.StartSymbol) %>
                   InitialDFAState=<%= BuildTables.InitialDFAState %> InitialLALRState=<%= BuildTables.InitialLALRState %>>
                   <Properties><%= From Item In BuildTables.Properties Select <Property Name=<%= Item.Name %> Value=<%= Item.Value %>/> %></Properties>
                   <CharacterSets><%= From Index In Enumerable.Range(0, BuildTables.DFACharSet.Count)
                                      Select <CharacterSet Index=<%= Index %>>
                                                 <%= From Range In BuildTables.DFACharSet(Index).Ranges() Select <Range First=<%= Range.First %> Last=<%= Range.Last %>/> %>
                                             </CharacterSet> %></CharacterSets>
                   <Symbols><%= From Item In BuildTables.Symbol Select <Symbol Index=<%= Item.TableIndex %> Name=<%= Item.Name %> Type=<%= Item.Type %>/> %></Symbols>
                   <Groups><%= From Item In BuildTables.Group
                               Select <Group Index=<%= Item.TableIndex %> Name=<%= Item.Name %> Container=<%= SymbolIndex(Item.Container) %>
                                          Start=<%= SymbolIndex(Item.Start) %> End=<%= SymbolIndex(Item.End) %> Advance=<%= Item.AdvanceName() %>
                                          Ending=<%= Item.EndingName() %>>
                                          <%= From Nested In Item.Nesting Select <Nesting Group=<%= Nested %>/> %>
                                      </Group> %></Groups>
                   <Productions><%= From Item In BuildTables.Production
                                    Select <Production Index=<%= Item.TableIndex %> Head=<%= Item.Head.TableIndex %> Text=<%= Item.Text() %>>
                                               <%= From Part In Item.Handle Select <Symbol Index=<%= Part.TableIndex %>/> %>
                                           </Production> %></Productions>
                   <DFAStates><%= From State In BuildTables.DFA
                                  Select <DFAState Index=<%= State.TableIndex %> Accept=<%= SymbolIndex(State.Accept) %>>
                                             <%= From Edge In State.Edges Select <Edge CharacterSet=<%= Edge.CharSetIndex %> Target=<%= Edge.Target %>/> %>
                                         </DFAState> %></DFAStates>
                   <LALRStates><%= From State In BuildTables.LALR
                                   Select <LALRState Index=<%= State.TableIndex %>>
                                              <%= From Action In State.Actions Select <Action Symbol=<%= Action.Symbol.TableIndex %> Type=<%= Action.Type %> Value=<%= Action.Value %>/> %>
                                          </LALRState> %></LALRStates>
               </Tables>
    End Function

    ''' <summary>
    ''' The symbol's TableIndex, or -1 for none.
    ''' </summary>
    Public Function SymbolIndex(ByVal Item As SymbolBuild) As Integer
        Return If(Item Is Nothing, -1, Item.TableIndex)
    End Function

#End Region

#Region "YACC"

    ''' <summary>
    ''' YACC / Bison Grammar: a %token line for each terminal the parser sees, %start, and the
    ''' productions in yacc form. A one-character terminal is written as a 'c' character token, a
    ''' terminal with a plain name as that name, any other as T and its index (its text in a comment).
    ''' Nonterminal names have their spaces and dashes made underscores.
    ''' </summary>
    Public Function YACC() As String
        Dim Result As New System.Text.StringBuilder
        Result.Append("/* " & GrammarName() & " */" & vbCrLf)
        Result.Append(vbCrLf)
        For Each Item As SymbolBuild In BuildTables.Symbol
            If Item.Type = SymbolType.Content AndAlso Item.Name.Length > 1 Then
                Dim Name As String = YACCName(Item)
                Result.Append("%token " & Name & If(Name = Item.Name, "", "    /* " & Item.Text() & " */") & vbCrLf)
            End If
        Next
        If BuildTables.StartSymbol IsNot Nothing Then Result.Append("%start " & YACCName(BuildTables.StartSymbol) & vbCrLf)
        Result.Append(vbCrLf)
        Result.Append("%%" & vbCrLf)
        For Each Head In BuildTables.Production.GroupBy(Function(Item) Item.Head)
            Result.Append(vbCrLf)
            Dim Lead As String = YACCName(Head.Key) & " : "
            For Each Item As ProductionBuild In Head
                Dim Parts As String = String.Join(" ", Item.Handle.Select(Function(Part) YACCName(Part)))
                Result.Append(Lead & If(Parts = "", "/* empty */", Parts) & vbCrLf)
                Lead = New String(" "c, Lead.Length - 2) & "| "
            Next
            Result.Append(New String(" "c, Lead.Length - 2) & ";" & vbCrLf)
        Next
        Result.Append(vbCrLf)
        Result.Append("%%" & vbCrLf)
        Return Result.ToString()
    End Function

    Private Function YACCName(ByVal Item As SymbolBuild) As String
        If Item.Type = SymbolType.Nonterminal Then
            Dim Name As String = Item.Name.Replace(" "c, "_"c).Replace("-"c, "_"c)
            Return If(BuildTables.FindSymbol(Name, SymbolType.Content) Is Nothing, Name, Name & "_")
        End If
        If Item.Name.Length = 1 Then Return "'" & If(Item.Name = "'" Or Item.Name = "\", "\" & Item.Name, Item.Name) & "'"
        If Item.IsPlainName() Then Return Item.Name
        Return "T" & Item.TableIndex
    End Function

#End Region

End Module
