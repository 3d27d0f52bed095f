Option Compare Text

''' <summary>
''' Turns what GrammarReader read into BuildTables, checking it on the way; errors and warnings go
''' to the log under "Grammar" with their lines. Names are matched ignoring case.
''' <para>The symbol table, in this order: EOF (EndOfFile) and Error (Error); the grammar's
''' terminals (Content; Whitespace is Noise, and {Whitespace}+ when the grammar leaves it out);
''' for each group name X, the container X (Noise, no expression: the group makes it) with its
''' start "X Line" or "X Start" (GroupStart) and end "X End" (GroupEnd); the 'literals' of the
''' productions (Content); then the nonterminals. A Noise terminal that a production uses becomes
''' Content. Every terminal but EOF, Error and a container has its Expression.</para>
''' <para>Groups: X Line = ... ends at the end of the line (End Nothing, Ending Open); X Start
''' with X End makes a block group (Ending Closed). Both may share the name X. Advance is Token
''' and Nesting empty unless X @= { Nesting = None | All | {names}, Advance = Token | Character,
''' Ending = Open | Closed } says otherwise; it applies to every group named X, and a name in
''' Nesting means every group of that name.</para>
''' </summary>
Friend Class GrammarAnalyzer

    ''' <summary>
    ''' Every entry this class logs goes under this section name.
    ''' </summary>
    Private Const Section As String = "Grammar"

    ''' <summary>
    ''' The properties the program reads. Others are kept in the table with a warning.
    ''' </summary>
    Private Shared ReadOnly KnownProperties() As String = {"Name", "Author", "Version", "About", "Start Symbol", "Case Sensitive"}

    ''' <summary>
    ''' Parses the grammar text into properties, set definitions, terminal definitions, productions
    ''' and group attributes, which the Add steps below consume.
    ''' </summary>
    Private m_Reader As New GrammarReader
    ''' <summary>
    ''' Keyed by name, ignoring case. m_SetValues stores each evaluated set, and also undefined
    ''' names as empty sets. m_Evaluating holds the names whose evaluation is still running, so a
    ''' set defined through itself can be detected.
    ''' </summary>
    Private m_SetDefinitions As New Dictionary(Of String, SetDefinition)(StringComparer.OrdinalIgnoreCase)
    Private m_SetValues As New Dictionary(Of String, CharacterSet)(StringComparer.OrdinalIgnoreCase)
    Private m_Evaluating As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' The dictionaries find symbols by name, ignoring case. The lists keep creation order, which
    ''' Analyze turns into TableIndex order.
    ''' </summary>
    Private m_Terminals As New Dictionary(Of String, SymbolBuild)(StringComparer.OrdinalIgnoreCase)
    Private m_Nonterminals As New Dictionary(Of String, SymbolBuild)(StringComparer.OrdinalIgnoreCase)
    Private m_TerminalList As New List(Of SymbolBuild)
    Private m_NonterminalList As New List(Of SymbolBuild)
    ''' <summary>
    ''' The terminals the grammar itself defines, which a production should use.
    ''' </summary>
    Private m_Declared As New List(Of SymbolBuild)
    ''' <summary>
    ''' The nonterminals that have a production.
    ''' </summary>
    Private m_Defined As New HashSet(Of SymbolBuild)
    ''' <summary>
    ''' The symbols used in a production of another nonterminal.
    ''' </summary>
    Private m_Used As New HashSet(Of SymbolBuild)
    ''' <summary>
    ''' The line of the first production token that names each symbol. An undefined nonterminal has
    ''' no line of its own, so its error is placed here.
    ''' </summary>
    Private m_FirstUseLine As New Dictionary(Of SymbolBuild, Integer)

    ''' <summary>
    ''' Reads and checks the grammar into the (cleared) BuildTables.
    ''' </summary>
    Public Sub Analyze(ByVal GrammarText As String)
        ' The order is needed. Sets are evaluated before terminals because ToRegExp reads set
        ' values. EOF and Error come first so they get the first two indexes. Terminals precede
        ' groups so a name clash is caught, and groups precede productions so a production reuses
        ' existing terminals. The start symbol needs m_Defined, and CheckUse needs the start
        ' symbol. Each step logs and goes on, so one run reports as many errors as it can.
        m_Reader.Read(GrammarText)
        AddProperties()
        AddSets()
        NewTerminal("EOF", SymbolType.EndOfFile, 0)
        NewTerminal("Error", SymbolType.Error, 0)
        AddTerminals()
        AddGroups()
        AddProductions()
        SetStartSymbol()
        SetGroupAttributes()
        CheckUse()

        ' TableIndex is given only here: terminals in creation order, then nonterminals. So every
        ' terminal's index is lower than every nonterminal's. In an accept conflict in the DFA
        ' step, the earlier terminal wins: grammar terminals before group parts before production
        ' literals.
        For Each Item As SymbolBuild In m_TerminalList.Concat(m_NonterminalList)
            Item.TableIndex = BuildTables.Symbol.Count
            BuildTables.Symbol.Add(Item)
        Next
        BuildTables.LogAdd(LogSeverity.Details, Section, "Grammar analyzed", BuildTables.Symbol.Count & " symbols, " & BuildTables.Production.Count & " productions, " & BuildTables.CharSet.Count & " character sets, " & BuildTables.Group.Count & " groups.")
    End Sub

    Private Sub LogError(ByVal Title As String, ByVal Description As String, ByVal Line As Integer)
        BuildTables.LogAdd(LogSeverity.Error, Section, Title, Description, Line)
    End Sub

    Private Sub LogWarning(ByVal Title As String, ByVal Description As String, ByVal Line As Integer)
        BuildTables.LogAdd(LogSeverity.Warning, Section, Title, Description, Line)
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Under Option Compare Text the name match ignores case. A known name is rewritten to its
    ''' listed spelling, so the later lookups of "Start Symbol" and "Case Sensitive" find it however
    ''' the grammar spelled it. For a repeated name, the old entry is removed and the new one goes
    ''' to the end, so the last value wins.
    ''' </summary>
    Private Sub AddProperties()
        For Each Item As PropertyBuild In m_Reader.Properties
            Dim Known As String = KnownProperties.FirstOrDefault(Function(Name) Name = Item.Name)
            If Known Is Nothing Then
                LogWarning("Unknown property", """" & Item.Name & """ is not a property this program reads; it is kept and not used.", Item.Line)
            Else
                Item.Name = Known
            End If
            Dim Old As PropertyBuild = BuildTables.Properties.FirstOrDefault(Function(P) P.Name = Item.Name)
            If Old IsNot Nothing Then
                LogWarning("Property set twice", """" & Item.Name & """ is set more than once; the last value is used.", Item.Line)
                BuildTables.Properties.Remove(Old)
            End If
            BuildTables.Properties.Add(Item)
        Next

        Dim Sensitive As PropertyBuild = BuildTables.Properties.FirstOrDefault(Function(P) P.Name = "Case Sensitive")
        If Sensitive IsNot Nothing Then
            ' These comparisons also ignore case, so "true" is accepted. Any other value is logged
            ' and leaves BuildTables.CaseSensitive as it was.
            If Sensitive.Value = "True" Or Sensitive.Value = "False" Then
                BuildTables.CaseSensitive = (Sensitive.Value = "True")
            Else
                LogError("Unknown property value", """Case Sensitive"" is True or False, not " & Sensitive.Value & ".", Sensitive.Line)
            End If
        End If
    End Sub

    Private Sub SetStartSymbol()
        Dim Start As PropertyBuild = BuildTables.Properties.FirstOrDefault(Function(P) P.Name = "Start Symbol")
        If Start Is Nothing Then
            LogError("No start symbol", "The grammar has no ""Start Symbol"" property; add ""Start Symbol"" = <Name>.", 0)
            Return
        End If
        Dim Name As String = Start.Value
        ' "<Expr>" becomes "Expr". Only a value with both brackets is stripped.
        If Name.StartsWith("<") And Name.EndsWith(">") Then Name = Name.Substring(1, Name.Length - 2)
        Dim Symbol As SymbolBuild = Nothing
        ' The name must be a nonterminal that heads a production. A terminal's name fails here
        ' even when it exists.
        If m_Nonterminals.TryGetValue(Name, Symbol) AndAlso m_Defined.Contains(Symbol) Then
            BuildTables.StartSymbol = Symbol
        Else
            LogError("Unknown start symbol", "The start symbol <" & Name & "> has no production.", Start.Line)
        End If
    End Sub

#End Region

#Region "Character sets"

    ''' <summary>
    ''' Two passes. All definitions are gathered first so that a set can use one defined later in
    ''' the file. A second definition of a name is logged and ignored, and the first is used.
    ''' </summary>
    Private Sub AddSets()
        For Each Definition As SetDefinition In m_Reader.Sets
            If m_SetDefinitions.ContainsKey(Definition.Name) Then
                LogError("Set defined twice", "{" & Definition.Name & "} is defined more than once.", Definition.Line)
                Continue For
            End If
            ' SetValue looks at the grammar's definitions before the predefined sets, so the
            ' grammar's set replaces the predefined one wherever the name is used.
            If PredefinedSets.Find(Definition.Name) IsNot Nothing Then
                LogWarning("Predefined set replaced", "{" & Definition.Name & "} replaces the predefined set of that name.", Definition.Line)
            End If
            m_SetDefinitions.Add(Definition.Name, Definition)
        Next
        For Each Definition As SetDefinition In m_SetDefinitions.Values
            Dim Item As New CharSetBuild
            Item.TableIndex = BuildTables.CharSet.Count
            Item.Name = Definition.Name
            Item.Chars = SetValue(Definition.Name, Definition.Line).Copy()
            Item.Line = Definition.Line
            BuildTables.CharSet.Add(Item)
        Next
    End Sub

    ''' <summary>
    ''' The characters of {Name}: a code point or range such as &amp;41 or &amp;61 .. &amp;7A, the
    ''' grammar's set of that name, or the predefined one. An undefined name is logged at Line and
    ''' gives the empty set.
    ''' </summary>
    Private Function SetValue(ByVal Name As String, ByVal Line As Integer) As CharacterSet
        ' A name made only of code points is read as a single code point or a range. "#48 .. #57"
        ' gives 48 to 57, and "#48" alone gives 48 to 48. "&" takes hexadecimal digits and "#"
        ' decimal ones.
        Dim Range As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Name, "^(&[0-9A-Fa-f]+|#[0-9]+)\s*(?:\.\.\s*(&[0-9A-Fa-f]+|#[0-9]+))?$")
        If Range.Success Then
            Dim First As Integer = CodePoint(Range.Groups(1).Value, Line)
            Return New CharacterSet(First, If(Range.Groups(2).Success, CodePoint(Range.Groups(2).Value, Line), First))
        End If

        Dim Value As CharacterSet = Nothing
        ' Evaluated sets and unknown names are returned from here. So a definition is evaluated
        ' once, and an undefined name is logged only where it is first used.
        If m_SetValues.TryGetValue(Name, Value) Then Return Value
        Dim Definition As SetDefinition = Nothing
        If m_SetDefinitions.TryGetValue(Name, Definition) Then
            ' With {A} using {B} and {B} using {A}, evaluating A reaches B, which finds A still in
            ' m_Evaluating. That inner use of A is logged and counts as empty.
            If m_Evaluating.Contains(Name) Then
                LogError("Set defined through itself", "{" & Name & "} is defined through itself.", Definition.Line)
                Return New CharacterSet
            End If
            m_Evaluating.Add(Name)
            ' Items alternates term, operator, term, and so on, and is read left to right with no
            ' precedence: A + B - C is (A ∪ B) minus C. Any operator other than "+" takes the
            ' difference.
            Value = TermValue(Definition.Items(0))
            For Index As Integer = 1 To Definition.Items.Count - 1 Step 2
                Dim Other As CharacterSet = TermValue(Definition.Items(Index + 1))
                Value = If(Definition.Items(Index).Text = "+", Value.Union(Other), Value.Difference(Other))
            Next
            m_Evaluating.Remove(Name)
            m_SetValues(Name) = Value
            Return Value
        End If

        ' Predefined sets are used only when the grammar has no definition of that name.
        Dim Predefined As CharSetBuild = PredefinedSets.Find(Name)
        If Predefined IsNot Nothing Then Return Predefined.Chars
        LogError("Undefined set", "{" & Name & "} is used but not defined.", Line)
        m_SetValues(Name) = New CharacterSet
        Return m_SetValues(Name)
    End Function

    ''' <summary>
    ''' A set name goes through SetValue, and a code point gives a set of just that character. Any
    ''' other token's text is handed to CharacterSet's text constructor.
    ''' </summary>
    Private Function TermValue(ByVal Term As GrammarToken) As CharacterSet
        Select Case Term.Kind
            Case GrammarTokenKind.SetName
                Return SetValue(Term.Text, Term.Line)
            Case GrammarTokenKind.CodePoint
                Dim Value As Integer = CodePoint(Term.Text, Term.Line)
                Return New CharacterSet(Value, Value)
            Case Else
                Return New CharacterSet(Term.Text)
        End Select
    End Function

    ''' <summary>
    ''' The value of &amp;hex or #decimal; one past the last code point is logged and gives -1.
    ''' </summary>
    Private Function CodePoint(ByVal Text As String, ByVal Line As Integer) As Integer
        ' Values with more than nine characters are not converted and stay at -1. That is the
        ' prefix plus up to eight digits, which always fits in a Long. Too long, negative or above
        ' &H10FFFF all give the same error and -1.
        Dim Value As Long = -1
        If Text.Length <= 9 Then Value = If(Text.StartsWith("&"), Convert.ToInt64(Text.Substring(1), 16), CLng(Text.Substring(1)))
        If Value < 0 Or Value > &H10FFFF Then
            LogError("Code point out of range", Text & " is past the last Unicode code point, &10FFFF.", Line)
            Return -1
        End If
        Return CInt(Value)
    End Function

#End Region

#Region "Symbols"

    ''' <summary>
    ''' Does not check for an existing name. The indexer replaces the entry while the list keeps
    ''' both, so callers check for duplicates first.
    ''' </summary>
    Private Function NewTerminal(ByVal Name As String, ByVal Type As SymbolType, ByVal Line As Integer) As SymbolBuild
        Dim Item As New SymbolBuild(Name, Type)
        Item.Line = Line
        m_Terminals(Name) = Item
        m_TerminalList.Add(Item)
        Return Item
    End Function

    ''' <summary>
    ''' Get or create, so every mention of a nonterminal, as head or in a handle, shares one
    ''' SymbolBuild. The list keeps first-mention order.
    ''' </summary>
    Private Function Nonterminal(ByVal Name As String) As SymbolBuild
        Dim Item As SymbolBuild = Nothing
        If Not m_Nonterminals.TryGetValue(Name, Item) Then
            Item = New SymbolBuild(Name, SymbolType.Nonterminal)
            m_Nonterminals.Add(Name, Item)
            m_NonterminalList.Add(Item)
        End If
        Return Item
    End Function

    ''' <summary>
    ''' Only definitions without a Part are plain terminals; those with a Part belong to AddGroups.
    ''' EOF and Error are already in m_Terminals, so a grammar terminal with either name is logged
    ''' as defined twice. A name matching Whitespace, in any case, becomes Noise.
    ''' </summary>
    Private Sub AddTerminals()
        For Each Definition As TerminalDefinition In m_Reader.Terminals.Where(Function(T) T.Part = "")
            If m_Terminals.ContainsKey(Definition.Name) Then
                LogError("Terminal defined twice", Definition.Name & " is defined more than once.", Definition.Line)
                Continue For
            End If
            Dim Item As SymbolBuild = NewTerminal(Definition.Name, If(Definition.Name = "Whitespace", SymbolType.Noise, SymbolType.Content), Definition.Line)
            Item.Expression = ToRegExp(Definition.Expression)
            m_Declared.Add(Item)
        Next
        ' Without its own Whitespace, the grammar gets one that reads one or more characters of
        ' the predefined Whitespace set.
        If Not m_Terminals.ContainsKey("Whitespace") Then
            Dim Repeat As New RegExpNode With {.Kind = RegExpKind.Kleene, .Quantifier = "+"}
            Repeat.Children.Add(New RegExpNode With {.Kind = RegExpKind.CharSet, .Chars = PredefinedSets.Find("Whitespace").Chars.Copy()})
            NewTerminal("Whitespace", SymbolType.Noise, 0).Expression = Repeat
        End If
    End Sub

    Private Sub AddGroups()
        Dim Parts As List(Of TerminalDefinition) = m_Reader.Terminals.Where(Function(T) T.Part <> "").ToList()
        ' Parts are grouped by name, ignoring case, both in Distinct and in the "=" under Option
        ' Compare Text.
        For Each Name As String In Parts.Select(Function(T) T.Name).Distinct(StringComparer.OrdinalIgnoreCase)
            Dim Mine As List(Of TerminalDefinition) = Parts.Where(Function(T) T.Name = Name).ToList()
            ' A part is extra when the same part appears at an earlier position. The first one is
            ' the one FirstOrDefault picks below.
            For Each Extra As TerminalDefinition In Mine.Where(Function(T, Index) Mine.FindIndex(Function(Other) Other.Part = T.Part) < Index)
                LogError("Terminal defined twice", Name & " " & Extra.Part & " is defined more than once.", Extra.Line)
            Next
            Dim LinePart As TerminalDefinition = Mine.FirstOrDefault(Function(T) T.Part = "Line")
            Dim StartPart As TerminalDefinition = Mine.FirstOrDefault(Function(T) T.Part = "Start")
            Dim EndPart As TerminalDefinition = Mine.FirstOrDefault(Function(T) T.Part = "End")
            ' A Line part alone is a complete group. A Start without an End, or an End without a
            ' Start, is logged and makes no block group, but the container is still created below.
            If StartPart IsNot Nothing And EndPart Is Nothing Then
                LogError("Group without an end", "The group " & Name & " has a start and no end; add " & Name & " End = ...", StartPart.Line)
            ElseIf EndPart IsNot Nothing And StartPart Is Nothing Then
                LogError("Group without a start", "The group " & Name & " has an end and no start; add " & Name & " Start = ...", EndPart.Line)
            End If
            ' A clash with any existing terminal, including EOF, Error or Whitespace, creates
            ' neither the container nor the groups.
            If m_Terminals.ContainsKey(Name) Then
                LogError("Terminal defined twice", Name & " is defined both as a terminal and as a group.", Mine(0).Line)
                Continue For
            End If

            ' The container is Noise with no Expression, so the DFA step builds nothing for it.
            ' The Line group is added first, so when a name has both kinds, the Line group gets
            ' the lower group index.
            Dim Container As SymbolBuild = NewTerminal(Name, SymbolType.Noise, Mine(0).Line)
            If LinePart IsNot Nothing Then AddGroup(Container, LinePart, Nothing)
            If StartPart IsNot Nothing And EndPart IsNot Nothing Then AddGroup(Container, StartPart, EndPart)
        Next
    End Sub

    Private Sub AddGroup(ByVal Container As SymbolBuild, ByVal StartPart As TerminalDefinition, ByVal EndPart As TerminalDefinition)
        Dim Item As New GroupBuild
        Item.TableIndex = BuildTables.Group.Count
        Item.Name = Container.Name
        Item.Container = Container
        Item.Line = StartPart.Line
        ' The start terminal is named after the container and its part, such as "X Line" or "X
        ' Start". Both parts point back to the group through GroupIndex.
        Item.Start = NewTerminal(Container.Name & " " & StartPart.Part, SymbolType.GroupStart, StartPart.Line)
        Item.Start.Expression = ToRegExp(StartPart.Expression)
        Item.Start.GroupIndex = Item.TableIndex
        ' A group without an end part is Open. A block group keeps GroupBuild's default Ending
        ' unless an Ending attribute sets it later.
        If EndPart Is Nothing Then
            Item.Ending = EndingMode.Open
        Else
            Item.End = NewTerminal(Container.Name & " End", SymbolType.GroupEnd, EndPart.Line)
            Item.End.Expression = ToRegExp(EndPart.Expression)
            Item.End.GroupIndex = Item.TableIndex
        End If
        ' The container points at the first group made for it.
        If Container.GroupIndex < 0 Then Container.GroupIndex = Item.TableIndex
        BuildTables.Group.Add(Item)
    End Sub

    ''' <summary>
    ''' Productions are numbered in reading order.
    ''' </summary>
    Private Sub AddProductions()
        For Each Definition As ProductionDefinition In m_Reader.Productions
            Dim Item As New ProductionBuild
            Item.TableIndex = BuildTables.Production.Count
            Item.Head = Nonterminal(Definition.Head.Text)
            Item.Line = Definition.Line
            ' Add is True only the first time a head appears, so the nonterminal's line is that of
            ' its first production.
            If m_Defined.Add(Item.Head) Then Item.Head.Line = Definition.Head.Line
            For Each Token As GrammarToken In Definition.Handle
                Dim Symbol As SymbolBuild = Nothing
                If Token.Kind = GrammarTokenKind.Nonterminal Then
                    Symbol = Nonterminal(Token.Text)
                ElseIf Not m_Terminals.TryGetValue(Token.Text, Symbol) Then
                    If Token.Kind = GrammarTokenKind.Word Then
                        LogError("Undefined terminal", Token.Text & " is used but not defined; write '" & Token.Text & "' for the text itself.", Token.Line)
                    End If
                    Symbol = NewTerminal(Token.Text, SymbolType.Content, Token.Line)
                    Symbol.Expression = Literal(Token.Text)
                End If
                ' A terminal that a production uses must reach the parser, so Noise becomes
                ' Content. This also holds for Whitespace or a group container named in a
                ' production.
                If Symbol.Type = SymbolType.Noise Then Symbol.Type = SymbolType.Content
                If Not m_FirstUseLine.ContainsKey(Symbol) Then m_FirstUseLine.Add(Symbol, Token.Line)
                ' A nonterminal naming itself does not count as used. <A> ::= <A> 'x' with no
                ' other use of <A> is still warned about.
                If Symbol IsNot Item.Head Then m_Used.Add(Symbol)
                Item.Handle.Add(Symbol)
            Next
            BuildTables.Production.Add(Item)
        Next
        ' Every handle nonterminal has an entry in m_FirstUseLine, and every head is in m_Defined.
        ' So only handle-only nonterminals are reported, each at its first use.
        For Each Symbol As SymbolBuild In m_NonterminalList.Where(Function(N) Not m_Defined.Contains(N))
            LogError("Undefined nonterminal", Symbol.Text() & " is used but has no production.", m_FirstUseLine(Symbol))
        Next
    End Sub

    ''' <summary>
    ''' Only Content terminals the grammar declared are checked. Whitespace, literals and group
    ''' parts are not. Nonterminals are checked only when there is a start symbol, which is exempt
    ''' from the check.
    ''' </summary>
    Private Sub CheckUse()
        For Each Symbol As SymbolBuild In m_Declared.Where(Function(T) T.Type = SymbolType.Content And Not m_Used.Contains(T))
            LogWarning("Unused terminal", Symbol.Name & " is defined but no production uses it.", Symbol.Line)
        Next
        If BuildTables.StartSymbol Is Nothing Then Return
        For Each Symbol As SymbolBuild In m_Defined.Where(Function(N) N IsNot BuildTables.StartSymbol And Not m_Used.Contains(N))
            LogWarning("Unused nonterminal", Symbol.Text() & " is defined but no other production uses it.", Symbol.Line)
        Next
    End Sub

#End Region

#Region "Expressions"

    ''' <summary>
    ''' The reader's tree shape is kept as it is, and only one-set leaves carry a token.
    ''' </summary>
    Private Function ToRegExp(ByVal Expression As GrammarExpression) As RegExpNode
        If Expression.Kind <> RegExpKind.CharSet Then
            Dim Node As New RegExpNode With {.Kind = Expression.Kind, .Quantifier = Expression.Quantifier}
            For Each Child As GrammarExpression In Expression.Children
                Node.Children.Add(ToRegExp(Child))
            Next
            Return Node
        End If
        Dim Token As GrammarToken = Expression.Token
        Select Case Token.Kind
            ' Inside a terminal's expression, a word stands for its own text, unlike in a
            ' production. An empty literal gives an empty Sequence, which can make the terminal
            ' accept empty text; the DFA step logs that separately.
            Case GrammarTokenKind.Literal, GrammarTokenKind.Word
                If Token.Text = "" Then LogError("Empty literal", "'' stands for no text; write '''' for a quote.", Token.Line)
                Return Literal(Token.Text)
            Case Else
                Return New RegExpNode With {.Kind = RegExpKind.CharSet, .Chars = TermValue(Token).Copy()}
        End Select
    End Function

    ''' <summary>
    ''' The text as a Sequence of one-character sets.
    ''' </summary>
    Private Shared Function Literal(ByVal Text As String) As RegExpNode
        ' 'if' becomes Sequence(CharSet {i}, CharSet {f}), which IsFixed in the DFA step counts as
        ' a fixed string. The loop walks UTF-16 code units, so a character beyond &HFFFF becomes
        ' two one-unit sets.
        Dim Node As New RegExpNode With {.Kind = RegExpKind.Sequence}
        For Each Ch As Char In Text
            Node.Children.Add(New RegExpNode With {.Kind = RegExpKind.CharSet, .Chars = New CharacterSet(Ch)})
        Next
        Return Node
    End Function

#End Region

#Region "Groups"

    Private Sub SetGroupAttributes()
        For Each Assign As GrammarAttribAssign In m_Reader.Attributes
            ' Names are matched ignoring case. An assignment applies to every group of that name,
            ' both the Line and the Start/End group.
            Dim Groups As List(Of GroupBuild) = BuildTables.Group.Where(Function(G) G.Name = Assign.Name).ToList()
            If Groups.Count = 0 Then
                LogError("Unknown group", Assign.Name & " is not a group's name, so it takes no attributes.", Assign.Line)
                Continue For
            End If
            For Each Attrib As GrammarAttrib In Assign.Values
                Select Case Attrib.Name
                    Case "Nesting"
                        Dim Nesting As New List(Of Integer)
                        For Each Value As String In Attrib.List
                            ' "All" matches every group, the named group included. "None" matches
                            ' no group unless one is actually named None. Any other value must
                            ' name a group.
                            Dim Named As IEnumerable(Of GroupBuild) = BuildTables.Group.Where(Function(G) Value = "All" Or G.Name = Value)
                            If Value <> "None" And Not Named.Any() Then
                                LogError("Unknown attribute value", "Nesting names " & Value & ", which is not a group.", Assign.Line)
                            End If
                            Nesting.AddRange(Named.Select(Function(G) G.TableIndex))
                        Next
                        ' The whole list is replaced, not merged, so a later Nesting for the same
                        ' name wins. Each group gets its own de-duplicated list.
                        For Each Item As GroupBuild In Groups
                            Item.Nesting = Nesting.Distinct().ToList()
                        Next
                    Case "Advance"
                        ' The cast relies on AdvanceMode having Token = 0 and Character = 1, and
                        ' EndingMode below having Open = 0 and Closed = 1. A Mode of -1 has
                        ' already been logged and changes nothing.
                        Dim Mode As Integer = ModeIndex(Attrib, Assign.Line, "Token", "Character")
                        For Each Item As GroupBuild In Groups.Where(Function(G) Mode >= 0)
                            Item.Advance = CType(Mode, AdvanceMode)
                        Next
                    Case "Ending"
                        Dim Mode As Integer = ModeIndex(Attrib, Assign.Line, "Open", "Closed")
                        For Each Item As GroupBuild In Groups.Where(Function(G) Mode >= 0)
                            Item.Ending = CType(Mode, EndingMode)
                        Next
                    Case Else
                        LogError("Unknown attribute", Attrib.Name & " is not an attribute of a group (Nesting, Advance, Ending).", Assign.Line)
                End Select
            Next
        Next
    End Sub

    ''' <summary>
    ''' The position of the attribute's single value among Names, or -1 after logging it.
    ''' </summary>
    Private Function ModeIndex(ByVal Attrib As GrammarAttrib, ByVal Line As Integer, ByVal ParamArray Names() As String) As Integer
        ' A set value, or a list without exactly one item, gives -1. Otherwise the value is
        ' matched ignoring case, so Advance = character gives 1.
        Dim Index As Integer = If(Attrib.IsSet Or Attrib.List.Count <> 1, -1, Array.FindIndex(Names, Function(Name) Name = Attrib.List(0)))
        If Index < 0 Then
            LogError("Unknown attribute value", Attrib.Name & " is " & String.Join(" or ", Names) & ", not " & Attrib.Value() & ".", Line)
        End If
        Return Index
    End Function

#End Region

End Class
