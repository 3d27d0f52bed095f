Option Compare Text

Imports BuilderUI

''' <summary>
''' The LALR states: each state's items (kernel and closure) with the dot and their lookaheads,
''' then its actions. Double-clicking an action opens its symbol.
''' </summary>
Public Class WindowLALR
    Implements IUpdateForm

#Region "IUpdateForm Implementation"

    Public Sub UpdateWindowTitle() Implements IUpdateForm.UpdateWindowTitle
        Text = "LALR States"
    End Sub

    Public Sub RefreshControls() Implements IUpdateForm.RefreshControls

    End Sub

    Public Sub UpdateData() Implements IUpdateForm.UpdateData
        ' Only the number of states is shown, so before the LALR step the header reads "LALR
        ' States: 0" over an empty table.
        lblHeader.Text = "LALR States: " & BuildTables.LALR.Count
        With tblStates
            .BeginPopulate()
            .ClearRows()
            For Each Found As LRStateBuild In BuildTables.LALR
                ' Each state opens with a header row in the system control colour and no Tag, so
                ' double-clicking it does nothing.
                Dim Row As New CodeTable.Row("State " & Found.TableIndex, "", "")
                Row.BackColor = SystemColors.Control
                .Rows.Add(Row)
                For Each Item As LRItemBuild In Found.Items
                    ' Item rows carry no Tag either, and their lookahead symbols are joined by
                    ' single spaces into one column.
                    .Rows.Add(New CodeTable.Row("", LALRBuild.ItemText(Item), String.Join(" ", Item.Lookahead.Select(Function(Ahead) Ahead.Text()))))
                Next
                For Each Action As LRActionBuild In Found.Actions
                    Row = New CodeTable.Row("", Action.Symbol.Text(), ActionText(Action))
                    ' Only action rows get a Tag, the acted-on symbol's TableIndex, which the
                    ' double-click handler passes to ShowSymbolInfo.
                    Row.Tag = Action.Symbol.TableIndex
                    .Rows.Add(Row)
                Next
            Next
            .EndPopulate()
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Shift and Goto read Action.Value as a state number, and Reduce reads it as an index into
    ''' BuildTables.Production; any other type, whatever it is, prints "Accept".
    ''' </summary>
    Private Function ActionText(ByVal Action As LRActionBuild) As String
        Select Case Action.Type
            Case LRActionType.Shift : Return "Shift to State " & Action.Value
            Case LRActionType.Goto : Return "Go to State " & Action.Value
            Case LRActionType.Reduce : Return "Reduce " & BuildTables.Production(Action.Value).Text()
            Case Else : Return "Accept"
        End Select
    End Function

#Region "Control Handlers"

    Private Sub WindowLALR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        UpdateWindowTitle()
    End Sub

    Private Sub tblStates_RowDoubleClicked(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) Handles tblStates.RowDoubleClicked
        ' An unset Tag is Nothing, which is not an Integer, so the state and item rows are skipped
        ' and only action rows open a symbol.
        If TypeOf tblStates.Rows.Item(RowIndex).Tag Is Integer Then BuilderUI.ShowSymbolInfo(tblStates.Rows.Item(RowIndex).Tag)
    End Sub

#End Region

End Class
