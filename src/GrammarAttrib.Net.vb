''' <summary>
''' Joins the entries of List with Separator (default ", "), giving an empty string when List is
''' empty and wrapping the result in braces when IsSet is true, so "a" and "b" become {a, b};
''' ToString uses the default separator.
''' </summary>
Class GrammarAttrib
	Public Name As String
	Public List As New GrammarValueList
	Public IsSet As Boolean

	Public Function Value(Optional ByVal Separator As String = ", ") As String
		If List.Count = 0 Then
			Value = ""
		Else
			Value = List(0)
			For Index As Integer = 1 To List.Count - 1
				Value = Value & Separator & List(Index)
			Next Index
		End If
		If IsSet Then
			Value = "{" & Value & "}"
		End If
	End Function

	Public Overloads Function ToString() As String
		ToString = Value(", ")
	End Function
End Class
