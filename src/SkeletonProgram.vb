Option Compare Text

''' <summary>
''' Project > Create a Skeleton Program: a program template shipped in the Templates folder
''' beside the program, filled with the grammar's name, symbols and productions. The marker
''' syntax is documented at the top of each template.
''' </summary>
Module SkeletonProgram

    ''' <summary>
    ''' The folder of the shipped templates, beside the program.
    ''' </summary>
    Public Function TemplateFolder() As String
        Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates")
    End Function

    ''' <summary>
    ''' The value of the template's "## Key: value" header line, or "".
    ''' </summary>
    Public Function HeaderValue(ByVal Template As String, ByVal Key As String) As String
        Dim Found = System.Text.RegularExpressions.Regex.Match(Template, "^##\s*" & Key & ":\s*(.*?)\s*$", System.Text.RegularExpressions.RegexOptions.Multiline)
        Return If(Found.Success, Found.Groups(1).Value, "")
    End Function

    ''' <summary>
    ''' The template filled from BuildTables: header lines dropped, each {{Symbols}} or
    ''' {{Productions}} block repeated for every item, and the markers replaced.
    ''' </summary>
    Public Function Fill(ByVal Template As String) As String
        Dim Result As New System.Text.StringBuilder
        Dim Lines As List(Of String) = Template.Replace(vbCrLf, vbLf).Split(ControlChars.Lf).Where(Function(Line) Not Line.StartsWith("##")).ToList()
        Dim Names As New Dictionary(Of String, String) From {{"{{Name}}", Export.GrammarName()}, {"{{NameId}}", Identifier(Export.GrammarName())}}
        Dim n As Integer = 0
        Do While n < Lines.Count
            Dim Marker As String = Lines(n).Trim()
            If Marker = "{{Symbols}}" Or Marker = "{{Productions}}" Then
                Dim Block As New List(Of String)
                n += 1
                Do While n < Lines.Count AndAlso Lines(n).Trim() <> "{{End}}"
                    Block.Add(Lines(n))
                    n += 1
                Loop
                Dim Items As IEnumerable(Of Dictionary(Of String, String))
                If Marker = "{{Symbols}}" Then
                    Dim Ids As List(Of String) = SymbolIds()
                    Items = BuildTables.Symbol.Select(Function(Item) New Dictionary(Of String, String) From {
                        {"{{Index}}", CStr(Item.TableIndex)}, {"{{Id}}", Ids(Item.TableIndex)}, {"{{Text}}", Item.Text()}, {"{{Kind}}", Item.Type.ToString()}})
                Else
                    Dim Ids As List(Of String) = ProductionIds()
                    Items = BuildTables.Production.Select(Function(Item) New Dictionary(Of String, String) From {
                        {"{{Index}}", CStr(Item.TableIndex)}, {"{{Id}}", Ids(Item.TableIndex)}, {"{{Text}}", Item.Text()}, {"{{Kind}}", Item.Head.Text()}})
                End If
                For Each Values As Dictionary(Of String, String) In Items
                    For Each Line As String In Block
                        Result.Append(FillMarkers(FillMarkers(Line, Values), Names) & vbCrLf)
                    Next
                Next
            ElseIf n < Lines.Count - 1 Or Lines(n) <> "" Then
                Result.Append(FillMarkers(Lines(n), Names) & vbCrLf)
            End If
            n += 1
        Loop
        Return Result.ToString()
    End Function

    Private Function FillMarkers(ByVal Line As String, ByVal Values As Dictionary(Of String, String)) As String
        For Each Pair In Values
            Line = Line.Replace(Pair.Key, Pair.Value)
        Next
        Return Line
    End Function

    Private Const CharNames As String = " +Plus -Minus *Times /Div \Backslash (LParen )RParen [LBracket ]RBracket {LBrace }RBrace " &
        "<Lt >Gt =Eq !Exclam ?Question :Colon ;Semi ,Comma .Dot &Amp |Pipe ^Caret %Percent #Num @At $Dollar ~Tilde 'Apost ""Quote `Backquote"

    ''' <summary>
    ''' The text as an identifier: letters, digits and _ kept, spaces and dashes made _, other
    ''' characters named ("==" gives EqEq), and those without a name written as U and their hex code.
    ''' </summary>
    Public Function Identifier(ByVal Text As String) As String
        Dim Result As New System.Text.StringBuilder
        For Each Ch As Char In Text
            Dim Named As Integer = CharNames.IndexOf(" " & Ch, StringComparison.Ordinal)
            If Char.IsLetterOrDigit(Ch) Or Ch = "_"c Then
                Result.Append(Ch)
            ElseIf Ch = " "c Or Ch = "-"c Then
                Result.Append("_"c)
            ElseIf Named >= 0 Then
                Dim From As Integer = Named + 2
                Dim Upto As Integer = CharNames.IndexOf(" "c, From)
                Result.Append(CharNames.Substring(From, If(Upto < 0, CharNames.Length, Upto) - From))
            Else
                Result.Append("U" & Hex(AscW(Ch)))
            End If
        Next
        Return Result.ToString()
    End Function

    ''' <summary>
    ''' The identifiers of the symbols and of the productions, by table index. A production's is its
    ''' head's and its handle's joined by _, or its head's and Empty. An identifier that an earlier one
    ''' already took gets _ and the table index added.
    ''' </summary>
    Public Function SymbolIds() As List(Of String)
        Return UniqueIds(BuildTables.Symbol.Select(Function(Item) Identifier(Item.Name)))
    End Function

    Public Function ProductionIds() As List(Of String)
        Dim Symbols As List(Of String) = SymbolIds()
        Return UniqueIds(BuildTables.Production.Select(Function(Item) Symbols(Item.Head.TableIndex) & "_" &
            If(Item.Handle.Count = 0, "Empty", String.Join("_", Item.Handle.Select(Function(Part) Symbols(Part.TableIndex))))))
    End Function

    Private Function UniqueIds(ByVal Ids As IEnumerable(Of String)) As List(Of String)
        Dim Result As New List(Of String)
        Dim Used As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each Id As String In Ids
            If Not Used.Add(Id) Then Id &= "_" & Result.Count : Used.Add(Id)
            Result.Add(Id)
        Next
        Return Result
    End Function

End Module
