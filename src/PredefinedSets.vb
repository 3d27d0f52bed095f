Option Compare Text

''' <summary>
''' The character sets every grammar may use without defining them, such as {Letter} and {Digit}.
''' A grammar's own set of the same name takes their place.
''' </summary>
Module PredefinedSets

    Private m_Sets As List(Of CharSetBuild)

    ''' <summary>
    ''' The predefined sets in the order the Predefined Set Table shows them.
    ''' </summary>
    Public Function Sets() As List(Of CharSetBuild)
        If m_Sets Is Nothing Then
            m_Sets = New List(Of CharSetBuild)
            Add("HT", &H9, &H9)
            Add("LF", &HA, &HA)
            Add("VT", &HB, &HB)
            Add("FF", &HC, &HC)
            Add("CR", &HD, &HD)
            Add("Space", &H20, &H20)
            Add("NBSP", &HA0, &HA0)
            Add("LS", &H2028, &H2028)
            Add("PS", &H2029, &H2029)
            Add("Whitespace", &H9, &HD, &H20, &H20, &HA0, &HA0, &H2028, &H2029)
            Add("Digit", &H30, &H39)
            Add("Letter", &H41, &H5A, &H61, &H7A)
            Add("Alphanumeric", &H30, &H39, &H41, &H5A, &H61, &H7A)
            Add("Printable", &H20, &H7E, &HA0, &HA0)
            Add("Letter Extended", &HC0, &HD6, &HD8, &HF6, &HF8, &HFF)
            Add("Printable Extended", &HA1, &HFF)
            Add("Control Codes", &H0, &H1F, &H7F, &H7F)
            Add("Euro Sign", &H20AC, &H20AC)
            Add("Latin Extended", &H100, &H24F)
            Add("Greek", &H370, &H3FF)
            Add("Cyrillic", &H400, &H4FF)
            Add("All Latin", &H41, &H5A, &H61, &H7A, &HAA, &HAA, &HBA, &HBA, &HC0, &HD6, &HD8, &HF6, &HF8, &H24F)
            Add("All Valid", &H1, &HD7FF, &HE000, &HFFFD)
        End If
        Return m_Sets
    End Function

    ''' <summary>
    ''' The predefined set of that name, or Nothing.
    ''' </summary>
    Public Function Find(ByVal Name As String) As CharSetBuild
        Return Sets().FirstOrDefault(Function(Item) Item.Name = Name)
    End Function

    ''' <summary>
    ''' Adds a set made of the code point ranges given as pairs of first and last.
    ''' </summary>
    Private Sub Add(ByVal Name As String, ByVal ParamArray Ranges() As Integer)
        Dim Item As New CharSetBuild
        Item.TableIndex = m_Sets.Count
        Item.Name = Name
        For Index As Integer = 0 To Ranges.Length - 1 Step 2
            Item.Chars.AddRange(Ranges(Index), Ranges(Index + 1))
        Next
        m_Sets.Add(Item)
    End Sub

End Module
