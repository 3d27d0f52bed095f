Option Compare Text

''' <summary>
''' Tools > Create a Web Page: one HTML page on the grammar, with its text coloured as the editor
''' colours it, and the tables that Export.Tables lists.
''' </summary>
Module WebPage

    ''' <summary>
    ''' The page: a style sheet with a class for each colour of the current scheme, the grammar's text
    ''' from the editor Box (each piece in the class of its keyword), then every table.
    ''' </summary>
    Public Function Create(ByVal Box As CodeBox) As String
        Dim Scheme As ColorScheme = ColorScheme.Current
        Dim Page As New System.Text.StringBuilder
        Dim Title As String = BuilderUtility.HTMLText(Export.GrammarName(), False, False)
        Page.Append("<!DOCTYPE html>" & vbCrLf)
        Page.Append("<html><head><meta charset=""utf-8""/><title>" & Title & "</title>" & vbCrLf)
        Page.Append("<style>" & vbCrLf)
        Page.Append("body { font-family: Arial, sans-serif; background: " & CSSColor(Scheme("PageBack")) & "; color: #000000; }" & vbCrLf)
        Page.Append("h1 { color: " & CSSColor(Scheme("PageTitleText")) & "; background: " & CSSColor(Scheme("PageHeaderBack")) & "; border: 2px solid " & CSSColor(Scheme("PageHeaderBorder")) & "; padding: 4px; }" & vbCrLf)
        Page.Append("h2 { color: " & CSSColor(Scheme("PageSectionText")) & "; background: " & CSSColor(Scheme("PageHeaderBack")) & "; padding: 2px 4px; }" & vbCrLf)
        Page.Append(".grammar { font-family: 'Courier New', monospace; font-size: 10pt; border: 1px solid #C0C0C0; padding: 8px; }" & vbCrLf)
        Page.Append("table { border-collapse: collapse; margin-bottom: 16px; }" & vbCrLf)
        Page.Append("th { color: " & CSSColor(Scheme("PageColumnText")) & "; background: " & CSSColor(Scheme("PageColumnBack")) & "; text-align: left; }" & vbCrLf)
        Page.Append("th, td { border: 1px solid #C0C0C0; padding: 2px 8px; font-family: 'Courier New', monospace; font-size: 10pt; }" & vbCrLf)
        For Each Name As String In Scheme.Names()
            Page.Append(".g" & Name & " { color: " & CSSColor(Scheme(Name)) & "; }" & vbCrLf)
        Next
        Page.Append("</style></head><body>" & vbCrLf)
        Page.Append("<h1>" & Title & "</h1>" & vbCrLf)
        Page.Append("<h2>Grammar</h2>" & vbCrLf)
        Page.Append("<div class=""grammar"">" & vbCrLf)
        Page.Append(Box.ToHTMLCSS("g"))
        Page.Append("</div>" & vbCrLf)
        For Each Table As Export.ExportTable In Export.Tables()
            Page.Append("<h2>" & Table.Title & "</h2>" & vbCrLf)
            Page.Append("<table>" & vbCrLf)
            Page.Append("<tr>" & String.Join("", Table.Columns.Select(Function(Cell) "<th>" & Cell & "</th>")) & "</tr>" & vbCrLf)
            For Each Row As String() In Table.Rows
                Page.Append("<tr>" & String.Join("", Row.Select(Function(Cell) "<td>" & BuilderUtility.HTMLText(Cell, False, False) & "</td>")) & "</tr>" & vbCrLf)
            Next
            Page.Append("</table>" & vbCrLf)
        Next
        Page.Append("</body></html>" & vbCrLf)
        Return Page.ToString()
    End Function

    Private Function CSSColor(ByVal Color As Color) As String
        Return "#" & Color.R.ToString("X2") & Color.G.ToString("X2") & Color.B.ToString("X2")
    End Function

End Module
