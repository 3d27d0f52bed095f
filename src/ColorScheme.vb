Option Compare Text

''' <summary>
''' A named set of colours, one for each kind of text the editors, tables and web pages show. The
''' names are also the keyword names, so the web page's style classes follow them.
''' </summary>
Public Class ColorScheme
    Public Name As String = ""
    Public Comment As String = ""
    ''' <summary>
    ''' True while the scheme has colours that were changed since it was saved or chosen.
    ''' </summary>
    Public Modified As Boolean = False
    Private m_Names As New List(Of String)
    Private m_Colors As New Dictionary(Of String, Color)(StringComparer.OrdinalIgnoreCase)

    Default Public Property Item(ByVal ColorName As String) As Color
        Get
            Return m_Colors(ColorName)
        End Get
        Set(ByVal Value As Color)
            If Not m_Colors.ContainsKey(ColorName) Then m_Names.Add(ColorName)
            m_Colors(ColorName) = Value
        End Set
    End Property

    ''' <summary>
    ''' The colour names in the order they were added.
    ''' </summary>
    Public Function Names() As List(Of String)
        Return New List(Of String)(m_Names)
    End Function

    ''' <summary>
    ''' The scheme built into the program. The grammar's colours come first, then the editor's
    ''' (Editor...), the table windows' (Report...) and the web page's (Page...).
    ''' </summary>
    Public Shared Function BuiltIn() As ColorScheme
        Dim Scheme As New ColorScheme
        Scheme.Name = "Default"
        Scheme.Comment = "The colours the program starts with."
        Scheme("Comment") = Color.FromArgb(0, 128, 0)
        Scheme("Property") = Color.FromArgb(128, 0, 128)
        Scheme("Set") = Color.FromArgb(128, 64, 0)
        Scheme("SetLiteral") = Color.FromArgb(160, 96, 0)
        Scheme("Literal") = Color.FromArgb(128, 0, 0)
        Scheme("Nonterminal") = Color.FromArgb(0, 0, 192)
        Scheme("Terminal") = Color.Black
        Scheme("Operator") = Color.FromArgb(192, 0, 0)
        Scheme("Number") = Color.FromArgb(0, 128, 128)
        Scheme("EditorText") = Color.Black
        Scheme("EditorBack") = Color.White
        Scheme("EditorSelectionText") = Color.White
        Scheme("EditorSelectionBack") = Color.FromArgb(49, 106, 197)
        Scheme("EditorLineNumberText") = Color.White
        Scheme("EditorLineNumberBack") = Color.FromArgb(40, 80, 160)
        Scheme("EditorBookmarkIcon") = Color.FromArgb(40, 80, 160)
        Scheme("EditorBookmarkBack") = Color.FromArgb(224, 224, 224)
        Scheme("ReportText") = Color.Black
        Scheme("ReportBack") = Color.White
        Scheme("ReportBorder") = Color.FromArgb(128, 128, 128)
        Scheme("ReportColumnText") = Color.Black
        Scheme("ReportColumnBack") = Color.FromArgb(224, 224, 224)
        Scheme("ReportMarker") = Color.FromArgb(192, 0, 0)
        Scheme("ReportSuccess") = Color.FromArgb(0, 128, 0)
        Scheme("ReportLiteral") = Color.FromArgb(128, 0, 0)
        Scheme("ReportTerminal") = Color.Black
        Scheme("ReportNonterminal") = Color.FromArgb(0, 0, 192)
        Scheme("ReportSetName") = Color.FromArgb(128, 64, 0)
        Scheme("PageBack") = Color.White
        Scheme("PageHeaderBorder") = Color.FromArgb(32, 64, 112)
        Scheme("PageHeaderBack") = Color.FromArgb(70, 130, 180)
        Scheme("PageTitleText") = Color.White
        Scheme("PageSectionText") = Color.White
        Scheme("PageSubsectionText") = Color.FromArgb(224, 236, 255)
        Scheme("PageColumnText") = Color.Black
        Scheme("PageColumnBack") = Color.FromArgb(224, 224, 224)
        Return Scheme
    End Function

    ''' <summary>
    ''' A colour name as the options window lists it: "EditorBack" is "Editor Back".
    ''' </summary>
    Public Shared Function Title(ByVal ColorName As String) As String
        Return Text.RegularExpressions.Regex.Replace(ColorName, "(?<=[a-z])(?=[A-Z])", " ")
    End Function

#Region "Saved schemes"

    ''' <summary>
    ''' The scheme in plain text, as My.Settings.ColorSchemes keeps it: the name, the comment, then
    ''' one "ColorName=#RRGGBB" line for each colour.
    ''' </summary>
    Public Function ToText() As String
        Dim Lines As New List(Of String) From {Name, Comment}
        For Each ColorName As String In m_Names
            Lines.Add(ColorName & "=" & ColorTranslator.ToHtml(Color.FromArgb(m_Colors(ColorName).ToArgb)))
        Next
        Return String.Join(vbLf, Lines)
    End Function

    ''' <summary>
    ''' Reads ToText's form. Colours the text leaves out keep the built-in scheme's.
    ''' </summary>
    Public Shared Function FromText(ByVal Text As String) As ColorScheme
        Dim Lines() As String = Text.Replace(vbCr, "").Split(CChar(vbLf))
        Dim Scheme As ColorScheme = BuiltIn()
        Scheme.Name = Lines(0)
        Scheme.Comment = If(Lines.Length > 1, Lines(1), "")
        For i As Integer = 2 To Lines.Length - 1
            Dim Pair() As String = Lines(i).Split("="c)
            If Pair.Length = 2 Then Scheme(Pair(0)) = ColorTranslator.FromHtml(Pair(1))
        Next
        Return Scheme
    End Function

    ''' <summary>
    ''' The user's schemes saved in My.Settings, in the order they were saved.
    ''' </summary>
    Public Shared Function Saved() As List(Of ColorScheme)
        Dim List As New List(Of ColorScheme)
        If My.Settings.ColorSchemes IsNot Nothing Then
            For Each Text As String In My.Settings.ColorSchemes
                List.Add(FromText(Text))
            Next
        End If
        Return List
    End Function

    ''' <summary>
    ''' The saved scheme of that name, or the built-in one when none is saved by that name.
    ''' </summary>
    Public Shared Function Find(ByVal SchemeName As String) As ColorScheme
        For Each Scheme As ColorScheme In Saved()
            If Scheme.Name = SchemeName Then Return Scheme
        Next
        Return BuiltIn()
    End Function

    ''' <summary>
    ''' Saves the scheme in My.Settings, in place of a saved scheme of the same name.
    ''' </summary>
    Public Shared Sub Save(ByVal Scheme As ColorScheme)
        Dim List As New Specialized.StringCollection
        Dim Replaced As Boolean = False
        For Each Other As ColorScheme In Saved()
            If Other.Name = Scheme.Name Then
                List.Add(Scheme.ToText)
                Replaced = True
            Else
                List.Add(Other.ToText)
            End If
        Next
        If Not Replaced Then List.Add(Scheme.ToText)
        My.Settings.ColorSchemes = List
    End Sub

    Public Shared Sub Delete(ByVal SchemeName As String)
        Dim List As New Specialized.StringCollection
        For Each Other As ColorScheme In Saved()
            If Other.Name <> SchemeName Then List.Add(Other.ToText)
        Next
        My.Settings.ColorSchemes = List
    End Sub

#End Region

#Region "The chosen scheme"

    Private Shared m_Current As ColorScheme

    ''' <summary>
    ''' The scheme that colours the editors, the table windows and the web page: the one last
    ''' chosen (its name is kept in My.Settings), read again when set to Nothing.
    ''' </summary>
    Public Shared Property Current() As ColorScheme
        Get
            If m_Current Is Nothing Then m_Current = Find(My.Settings.ColorSchemeName)
            Return m_Current
        End Get
        Set(ByVal Value As ColorScheme)
            m_Current = Value
        End Set
    End Property

    ''' <summary>
    ''' Makes the scheme the current one, remembers its name, gives the grammar's keywords its
    ''' colours, colours every window's tables and editors with it and refills every window.
    ''' </summary>
    Public Shared Sub Choose(ByVal Scheme As ColorScheme)
        Current = Scheme
        My.Settings.ColorSchemeName = Scheme.Name
        If BuilderUI.frmGrammar IsNot Nothing Then BuilderUI.frmGrammar.LoadKeywords(Scheme)
        If BuilderUI.frmMain IsNot Nothing Then
            For Each Child As Form In BuilderUI.frmMain.MdiChildren
                Scheme.ColorTables(Child)
            Next
        End If
        BuilderUI.UpdateAllForms()
    End Sub

    ''' <summary>
    ''' Gives every CodeTable on the form the scheme's report colours: the table's background, grid
    ''' and column headers, and in each cell 'literals', &lt;nonterminals&gt;, {set names}, the LR
    ''' item's marker, terminal names and other text. Every editor on it gets the editor colours.
    ''' </summary>
    Public Sub ColorTables(ByVal Parent As Control)
        For Each Child As Control In Parent.Controls
            If TypeOf Child Is CodeBox Then
                ColorEditor(CType(Child, CodeBox))
            ElseIf TypeOf Child Is CodeTable Then
                Dim Table As CodeTable = CType(Child, CodeTable)
                Table.TableBackColor = Item("ReportBack")
                Table.GridColumnColor = Item("ReportBorder")
                Table.GridRowColor = Item("ReportBorder")
                Table.HeaderForeColor = Item("ReportColumnText")
                Table.HeaderBackColor = Item("ReportColumnBack")
                For Each Column As CodeTable.Column In Table.Columns
                    With Column.Keywords
                        .Clear()
                        .Add("'[^']*'", Item("ReportLiteral"))
                        .Add("<[^>]*>", Item("ReportNonterminal"))
                        .Add("{[^}]*}", Item("ReportSetName"))
                        .Add(ChrW(&HB7), Item("ReportMarker"))
                        .Add("[A-Za-z_][A-Za-z0-9_.]*", Item("ReportTerminal"))
                        .Add("[^'<{A-Za-z_" & ChrW(&HB7) & "]+", Item("ReportText"))
                    End With
                Next
                Table.Refresh()
            Else
                ColorTables(Child)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives an editor the scheme's text, selection, line number and bookmark colours.
    ''' </summary>
    Public Sub ColorEditor(ByVal Box As CodeBox)
        Box.TextForeColor = Item("EditorText")
        Box.TextBackColor = Item("EditorBack")
        Box.SelectionForeColor = Item("EditorSelectionText")
        Box.SelectionBackColor = Item("EditorSelectionBack")
        Box.LineNumberForeColor = Item("EditorLineNumberText")
        Box.LineNumberBackColor = Item("EditorLineNumberBack")
        Box.BookmarkIconColor = Item("EditorBookmarkIcon")
        Box.BookmarkBackColor = Item("EditorBookmarkBack")
        Box.Refresh()
    End Sub

#End Region

End Class
