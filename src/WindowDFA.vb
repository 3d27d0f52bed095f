Option Compare Text

Imports BuilderUI

''' <summary>
''' The DFA lexer tables: each state, what it accepts, and its edges with their characters and
''' the state each leads to.
''' </summary>
Public Class WindowDFA
    Implements IUpdateForm

#Region "IUpdateForm Implementation"

    Public Sub UpdateWindowTitle() Implements IUpdateForm.UpdateWindowTitle
        Text = "DFA States"
    End Sub

    Public Sub RefreshControls() Implements IUpdateForm.RefreshControls

    End Sub

    ''' <summary>
    ''' One row for each edge; a state's first row shows its number and what it accepts, and keeps
    ''' the accepted symbol's TableIndex in its Tag.
    ''' </summary>
    Public Sub UpdateData() Implements IUpdateForm.UpdateData
        If BuildTables.DFA.Count = 0 Then
            lblHeader.Text = "DFA States: not created"
        Else
            lblHeader.Text = "DFA States: " & BuildTables.DFA.Count & ", initial state " & BuildTables.InitialDFAState
        End If

        With tblStates
            .BeginPopulate()
            .ClearRows()
            For Each State As DFAStateBuild In BuildTables.DFA
                Dim Row As New CodeTable.Row(State.TableIndex, If(State.Accept Is Nothing, "", State.Accept.Text()), "", "")
                If State.Accept IsNot Nothing Then Row.Tag = State.Accept.TableIndex
                For Each Edge As DFAEdgeBuild In State.Edges
                    If Row Is Nothing Then Row = New CodeTable.Row("", "", "", "")
                    Row(2) = Edge.Chars.ToString()
                    Row(3) = Edge.Target
                    .Rows.Add(Row)
                    Row = Nothing
                Next
                If Row IsNot Nothing Then .Rows.Add(Row)
            Next
            .EndPopulate()
        End With
    End Sub

#End Region

#Region "Control Handlers"

    Private Sub WindowDFA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        UpdateWindowTitle()
    End Sub

    Private Sub tblStates_RowDoubleClicked(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) Handles tblStates.RowDoubleClicked
        If tblStates.Rows.Item(RowIndex).Tag IsNot Nothing Then BuilderUI.ShowSymbolInfo(tblStates.Rows.Item(RowIndex).Tag)
    End Sub

#End Region

End Class
