Option Compare Text

Imports BuilderUI

''' <summary>
''' Each nonterminal's nullable flag and first set, once the LALR step has computed them.
''' Double-clicking a row opens its symbol.
''' </summary>
Public Class WindowNullableFirst
    Implements IUpdateForm

#Region "IUpdateForm Implementation"

    Public Sub UpdateWindowTitle() Implements IUpdateForm.UpdateWindowTitle
        Text = "Nullable and First Tables"
    End Sub

    Public Sub RefreshControls() Implements IUpdateForm.RefreshControls

    End Sub

    ''' <summary>
    ''' Empty until the LALR tables exist, since the sets are filled by that step.
    ''' </summary>
    Public Sub UpdateData() Implements IUpdateForm.UpdateData
        With tblSets
            .BeginPopulate()
            .ClearRows()
            If BuildTables.LALR.Count > 0 Then
                For Each Item As SymbolBuild In BuildTables.Symbol
                    If Item.Type <> SymbolType.Nonterminal Then Continue For
                    Dim Row As New CodeTable.Row(Item.Text(), If(Item.Nullable, "Yes", "No"), String.Join(" ", Item.First.Select(Function(Part) Part.Text())))
                    Row.Tag = Item.TableIndex
                    .Rows.Add(Row)
                Next
            End If
            .EndPopulate()
        End With
    End Sub

#End Region

#Region "Control Handlers"

    Private Sub WindowNullableFirst_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        UpdateWindowTitle()
    End Sub

    Private Sub tblSets_RowDoubleClicked(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) Handles tblSets.RowDoubleClicked
        If TypeOf tblSets.Rows.Item(RowIndex).Tag Is Integer Then BuilderUI.ShowSymbolInfo(tblSets.Rows.Item(RowIndex).Tag)
    End Sub

#End Region

End Class
