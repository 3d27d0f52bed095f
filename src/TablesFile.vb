Option Compare Text

''' <summary>
''' Project > Save the Tables: everything an engine needs to parse, in a binary file of the
''' program's own record format.
''' </summary>
''' <remarks>
''' The format. Integers are 32-bit little-endian; strings are an integer byte count and then
''' that many bytes of UTF-8.
''' <code>
''' File    := Header Record*
''' Header  := String "Grammar Workbench Tables/1"
''' Record  := Type:byte Count:UInt16 Field{Count}
''' Field   := 'i' Int32 | 's' String | 'b' byte (0 false, 1 true)
''' </code>
''' Every field carries its kind, so a reader can read or skip a record it does not know. A list
''' ends its record, so its length is the record's remaining field count. The records, in this
''' order (indexes are the tables' TableIndex values, -1 for none):
''' <code>
''' 'T' table sizes: i properties, i character sets, i symbols, i groups, i productions,
'''     i DFA states, i LALR states                                              (one)
''' 'I' initial states: i DFA, i LALR; b case sensitive; i start symbol          (one)
''' 'P' property: s name, s value
''' 'C' character set: i index, then i first, i last for each code point range
''' 'S' symbol: i index, s name, i type (SymbolType: 0 Nonterminal, 1 Content, 2 Noise,
'''     3 EndOfFile, 4 GroupStart, 5 GroupEnd, 6 Error)
''' 'G' group: i index, s name, i container, i start, i end (-1: ends at the line's end),
'''     i advance (0 Token, 1 Character), i ending (0 Open, 1 Closed), then i for each nested group
''' 'R' production: i index, i head, then i for each handle symbol
''' 'D' DFA state: i index, i accepted symbol, then i character set, i target for each edge
''' 'L' LALR state: i index, then i symbol, i action (0 Shift, 1 Reduce, 2 Goto, 3 Accept),
'''     i value (target state, production; 0 for Accept) for each action
''' </code>
''' The character sets are the DFA's (BuildTables.DFACharSet), which its edges point to.
''' </remarks>
Module TablesFile

    Public Const Header As String = "Grammar Workbench Tables/1"
    Public Const Extension As String = "gwt"

    Private Writer As IO.BinaryWriter

    ''' <summary>
    ''' Writes the tables to Path. On success the build state becomes TablesSaved and every window
    ''' is refilled; False, writing nothing, when Export.Missing(True) finds tables missing.
    ''' </summary>
    Public Function Save(ByVal Path As String) As Boolean
        If Export.Missing(True) <> "" Then Return False
        Using Stream As New IO.FileStream(Path, IO.FileMode.Create)
            Writer = New IO.BinaryWriter(Stream, New System.Text.UTF8Encoding(False))
            WriteString(Header)
            WriteRecord("T"c, BuildTables.Properties.Count, BuildTables.DFACharSet.Count, BuildTables.Symbol.Count, BuildTables.Group.Count,
                  BuildTables.Production.Count, BuildTables.DFA.Count, BuildTables.LALR.Count)
            WriteRecord("I"c, BuildTables.InitialDFAState, BuildTables.InitialLALRState, BuildTables.CaseSensitive, Export.SymbolIndex(BuildTables.StartSymbol))
            For Each Item As PropertyBuild In BuildTables.Properties
                WriteRecord("P"c, Item.Name, Item.Value)
            Next
            For Index As Integer = 0 To BuildTables.DFACharSet.Count - 1
                WriteRecord("C"c, New Object() {Index}.Concat(BuildTables.DFACharSet(Index).Ranges().SelectMany(Function(Range) New Object() {Range.First, Range.Last})).ToArray())
            Next
            For Each Item As SymbolBuild In BuildTables.Symbol
                WriteRecord("S"c, Item.TableIndex, Item.Name, CInt(Item.Type))
            Next
            For Each Item As GroupBuild In BuildTables.Group
                WriteRecord("G"c, New Object() {Item.TableIndex, Item.Name, Export.SymbolIndex(Item.Container), Export.SymbolIndex(Item.Start),
                      Export.SymbolIndex(Item.End), CInt(Item.Advance), CInt(Item.Ending)}.Concat(Item.Nesting.Cast(Of Object)).ToArray())
            Next
            For Each Item As ProductionBuild In BuildTables.Production
                WriteRecord("R"c, New Object() {Item.TableIndex, Item.Head.TableIndex}.Concat(Item.Handle.Select(Function(Part) CObj(Part.TableIndex))).ToArray())
            Next
            For Each State As DFAStateBuild In BuildTables.DFA
                WriteRecord("D"c, New Object() {State.TableIndex, Export.SymbolIndex(State.Accept)}.Concat(State.Edges.SelectMany(Function(Edge) New Object() {Edge.CharSetIndex, Edge.Target})).ToArray())
            Next
            For Each State As LRStateBuild In BuildTables.LALR
                WriteRecord("L"c, New Object() {State.TableIndex}.Concat(State.Actions.SelectMany(Function(Action) New Object() {Action.Symbol.TableIndex, CInt(Action.Type), Action.Value})).ToArray())
            Next
            Writer.Flush()
        End Using
        Writer = Nothing

        BuilderApp.State = BuilderApp.BuildState.TablesSaved
        BuilderUI.UpdateAllForms()
        Return True
    End Function

    ''' <summary>
    ''' One record: its type byte, its field count, and each field with its kind.
    ''' </summary>
    Private Sub WriteRecord(ByVal [Type] As Char, ByVal ParamArray Fields() As Object)
        Writer.Write(CByte(AscW([Type])))
        Writer.Write(CUShort(Fields.Length))
        For Each Field As Object In Fields
            If TypeOf Field Is String Then
                Writer.Write(CByte(AscW("s"c)))
                WriteString(Field)
            ElseIf TypeOf Field Is Boolean Then
                Writer.Write(CByte(AscW("b"c)))
                Writer.Write(CByte(If(Field, 1, 0)))
            Else
                Writer.Write(CByte(AscW("i"c)))
                Writer.Write(CInt(Field))
            End If
        Next
    End Sub

    Private Sub WriteString(ByVal Text As String)
        Dim Bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(Text)
        Writer.Write(Bytes.Length)
        Writer.Write(Bytes)
    End Sub

End Module
