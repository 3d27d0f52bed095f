Option Compare Text

Imports BuilderUI

''' <summary>
''' The build's log: each entry's severity, section, title, description and grammar line.
''' Double-clicking an entry that has a line moves the grammar editor there.
''' </summary>
Public Class WindowLog
    Implements IUpdateForm

    Sub UpdateWindowTitle() Implements IUpdateForm.UpdateWindowTitle
        Text = "Log"
    End Sub

    Sub RefreshControls() Implements IUpdateForm.RefreshControls

    End Sub

    Sub UpdateData() Implements IUpdateForm.UpdateData
        lblHeader.Text = BuildTables.LogCount(LogSeverity.Error) & " errors, " & BuildTables.LogCount(LogSeverity.Warning) & " warnings"
        With tblLog
            .BeginPopulate()
            .ClearRows()
            For Each Entry As LogEntry In BuildTables.Log
                .Add(Entry.Severity.ToString(), Entry.Section, Entry.Title, Entry.Description, LineText(Entry.Line))
            Next
            .EndPopulate()
        End With
    End Sub

    ''' <summary>
    ''' A log line (counted from 1, 0 for none) as the editor's gutter numbers it, from 0.
    ''' </summary>
    Public Shared Function LineText(ByVal Line As Integer) As String
        Return If(Line > 0, CStr(Line - 1), "")
    End Function

    Private Sub WindowLog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        UpdateWindowTitle()
    End Sub

    Private Sub tblLog_RowDoubleClicked(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) Handles tblLog.RowDoubleClicked
        If RowIndex >= BuildTables.Log.Count OrElse BuildTables.Log(RowIndex).Line = 0 Then Return
        ShowGrammar()
        frmGrammar.txtGrammar.GoToLine(BuildTables.Log(RowIndex).Line - 1)
        frmGrammar.txtGrammar.Focus()
    End Sub

End Class
