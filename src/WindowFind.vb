' Find dialog for the grammar editor's text box. On load it binds to that box and fills the search
' field from the trimmed selection, or else from the text saved at the last close. Find Next and
' Bookmark All pass the search text and the case setting to the box and report the result in the
' message label. Closing, by button or Escape, clears the box's highlights and saves the search
' text for next time.
Partial Class WindowFind
    ''' <summary>
    ''' Set in Load, which every other handler relies on having run.
    ''' </summary>
    Private m_Target As CodeBox

    Private Sub BuilderUIFind_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        m_Target.ClearHighlight()
        ' Kept so the next opening can reuse it when nothing is selected.
        FindLast = txtFind.Text
    End Sub

    Private Sub BuilderUIFind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub BuilderUIFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_Target = frmGrammar.txtGrammar

        If m_Target.HasSelection Then
            txtFind.Text = m_Target.SelectionText.Trim
        Else
            txtFind.Text = FindLast
        End If

    End Sub

    Private Sub txtFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFind.Click

    End Sub

    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        If m_Target.FindNext(txtFind.Text, chkCaseSensitive.Checked) Then
            ' Blanking the label removes an earlier not-found notice.
            lblMessage.Text = ""
        Else
            lblMessage.Text = "Search text was not found"
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnBookmark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBookmark.Click
        Dim Count As Integer = 0

        Count = m_Target.FindBookmarkAll(txtFind.Text, chkCaseSensitive.Checked)

        ' A count of 3 shows "3 occurrence(s) were bookmarked", and no match shows 0 in the same
        ' form.
        lblMessage.Text = Count & " occurrence(s) were bookmarked"
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMessage.Click

    End Sub

    Private Sub BuilderUIFind_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Focus is set here rather than in Load because the form is not yet visible during Load.
        txtFind.Focus()
    End Sub
End Class
