Option Compare Text

''' <summary>
''' Text helpers shared by the writers of HTML and the tables.
''' </summary>
Module BuilderUtility

    ''' <summary>
    ''' The text with the HTML special characters escaped. KeepSpaces writes each space as a
    ''' non-breaking space, so indentation survives; KeepLineBreaks writes each line break as
    ''' &lt;br/&gt;.
    ''' </summary>
    Public Function HTMLText(ByVal Text As String, ByVal KeepSpaces As Boolean, ByVal KeepLineBreaks As Boolean) As String
        Dim Result As New System.Text.StringBuilder
        For Each Ch As Char In Text
            Select Case Ch
                Case "&"c : Result.Append("&amp;")
                Case "<"c : Result.Append("&lt;")
                Case ">"c : Result.Append("&gt;")
                Case """"c : Result.Append("&quot;")
                Case " "c : Result.Append(IIf(KeepSpaces, "&nbsp;", " "))
                Case ControlChars.Cr
                Case ControlChars.Lf : Result.Append(IIf(KeepLineBreaks, "<br/>", " "))
                Case Else : Result.Append(Ch)
            End Select
        Next
        Return Result.ToString
    End Function

End Module
