Option Compare Text

Class GrammarAttribAssign
	Public Name As String
	''' <summary>
	''' Values is created with the object, so callers can add to it without checking for Nothing
	''' first.
	''' </summary>
	Public Values As New GrammarAttribList
	Public Line As Integer
End Class

Class GrammarAttribAssignList : Inherits ArrayList
	''' <summary>
	''' The getter casts each element, so an element added through the base ArrayList members that
	''' is not a GrammarAttribAssign throws InvalidCastException when read here.
	''' </summary>
	Default Public Overloads Property Item(ByVal Index As Integer) As GrammarAttribAssign
		Get
			Return CType(MyBase.Item(Index), GrammarAttribAssign)
		End Get
		Set(ByVal Value As GrammarAttribAssign)
			MyBase.Item(Index) = Value
		End Set
	End Property

	''' <summary>
	''' Returns the new element's index, as ArrayList.Add does; duplicate names are not rejected,
	''' and ItemIndex only ever finds the first one.
	''' </summary>
	Public Overloads Function Add(ByVal Item As GrammarAttribAssign) As Integer
		Return MyBase.Add(Item)
	End Function

	''' <summary>
	''' Matches on Name alone, ignoring Values and Line.
	''' </summary>
	Public Function ItemIndex(ByVal Item As GrammarAttribAssign) As Integer
		Dim Entry As GrammarAttribAssign
		ItemIndex = -1
		Dim Index As Integer
		Index = 0
		' The loop ends at the first match or after the last element; an empty list returns -1 at
		' once.
		Do While Index < MyBase.Count And ItemIndex = -1
			Entry = CType(MyBase.Item(Index), GrammarAttribAssign)
			' Option Compare Text makes this name match case-insensitive, so "Start" finds
			' "START"; the loop stops at the first match, and -1 means none.
			If Entry.Name = Item.Name Then ItemIndex = Index
			Index += 1
		Loop
	End Function
End Class

Class GrammarAttribList : Inherits ArrayList
	Default Public Overloads Property Item(ByVal Index As Integer) As GrammarAttrib
		Get
			Return CType(MyBase.Item(Index), GrammarAttrib)
		End Get
		Set(ByVal Value As GrammarAttrib)
			MyBase.Item(Index) = Value
		End Set
	End Property

	Public Overloads Function Add(ByVal Item As GrammarAttrib) As Integer
		Return MyBase.Add(Item)
	End Function
End Class

Class GrammarValueList : Inherits ArrayList
	Default Public Overloads Property Item(ByVal Index As Integer) As String
		Get
			' A Nothing element reads back as Nothing, because casting Nothing to String succeeds.
			Return CType(MyBase.Item(Index), String)
		End Get
		Set(ByVal Value As String)
			MyBase.Item(Index) = Value
		End Set
	End Property

	Public Overloads Function Add(ByVal Item As String) As Integer
		Return MyBase.Add(Item)
	End Function
End Class
