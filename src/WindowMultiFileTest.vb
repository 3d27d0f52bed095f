Option Compare Text

''' <summary>
''' Test > Multiple File Test Wizard: every file of a folder with the chosen extension is parsed
''' with the built tables, and the table lists which passed and which failed, with the error and
''' its position.
''' </summary>
Partial Class WindowMultiFileTest

    ''' <summary>
    ''' Parses the folder's files and fills the table and the summary.
    ''' </summary>
    Public Sub RunTest()
        tblResults.ClearRows()
        If Not IO.Directory.Exists(txtFolder.Text) Then
            lblSummary.Text = "There is no folder " & txtFolder.Text & "."
            Return
        End If
        Dim Passed As Integer = 0, Failed As Integer = 0
        With tblResults
            .BeginPopulate()
            For Each Item As KeyValuePair(Of String, TestAction) In TestEngine.ParseFolder(txtFolder.Text, txtExtension.Text)
                If Item.Value.Kind = TestActionKind.Accept Then
                    Passed += 1
                    .Add(FileUtility.GetFileName(Item.Key), "Passed", "", "", "")
                Else
                    Failed += 1
                    .Add(FileUtility.GetFileName(Item.Key), "Failed", Item.Value.Line, Item.Value.Column, Item.Value.KindName() & ": " & Item.Value.Detail())
                End If
            Next
            .EndPopulate()
        End With
        lblSummary.Text = Passed & " passed, " & Failed & " failed"
    End Sub

    Private Sub WindowMultiFileTest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ColorScheme.Current.ColorTables(Me)
    End Sub

    Private Sub WindowMultiFileTest_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Using Dialog As New FolderBrowserDialog
            Dialog.SelectedPath = txtFolder.Text
            If Dialog.ShowDialog(Me) = DialogResult.OK Then txtFolder.Text = Dialog.SelectedPath
        End Using
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        RunTest()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
