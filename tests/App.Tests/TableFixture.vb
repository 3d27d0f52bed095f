Option Compare Text

''' <summary>
''' What the test classes that fill BuildTables by hand, as Analyze would, build it from: symbols,
''' productions and the regular expressions of terminals.
''' </summary>
Public MustInherit Class TableFixture

    Protected Shared Function Chars(ByVal Source As CharacterSet) As RegExpNode
        Return New RegExpNode With {.Kind = RegExpKind.CharSet, .Chars = Source}
    End Function

    ''' <summary>
    ''' One character of Text.
    ''' </summary>
    Protected Shared Function Chars(ByVal Text As String) As RegExpNode
        Return Chars(New CharacterSet(Text))
    End Function

    Protected Shared Function Node(ByVal Kind As RegExpKind, ByVal Quantifier As String, ByVal ParamArray Children() As RegExpNode) As RegExpNode
        Dim Result As New RegExpNode With {.Kind = Kind, .Quantifier = Quantifier}
        Result.Children.AddRange(Children)
        Return Result
    End Function

    Protected Shared Function Literal(ByVal Text As String) As RegExpNode
        Return Node(RegExpKind.Sequence, "", Text.Select(Function(Ch) Chars(New CharacterSet(Ch))).ToArray())
    End Function

    ''' <summary>
    ''' A new symbol at the end of BuildTables.Symbol.
    ''' </summary>
    Protected Shared Function Add(ByVal Name As String, ByVal Type As SymbolType, Optional ByVal Expression As RegExpNode = Nothing) As SymbolBuild
        Dim Symbol As New SymbolBuild(Name, Type) With {.TableIndex = BuildTables.Symbol.Count, .Expression = Expression}
        BuildTables.Symbol.Add(Symbol)
        Return Symbol
    End Function

    Protected Shared Sub Rule(ByVal Head As SymbolBuild, ByVal ParamArray Handle() As SymbolBuild)
        Dim Made As New ProductionBuild With {.TableIndex = BuildTables.Production.Count, .Head = Head}
        Made.Handle.AddRange(Handle)
        BuildTables.Production.Add(Made)
    End Sub

End Class
