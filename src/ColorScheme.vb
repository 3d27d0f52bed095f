Option Compare Text

''' <summary>
''' A named set of colours, one for each kind of text the editors, tables and web pages show. The
''' names are also the keyword names, so the web page's style classes follow them.
''' </summary>
Public Class ColorScheme
    Public Name As String = ""
    Public Comment As String = ""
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
    ''' The scheme built into the program.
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
        Return Scheme
    End Function
End Class
