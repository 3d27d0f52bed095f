Option Compare Text

''' <summary>
''' Search &gt; Replace: finds text in the grammar and replaces one occurrence or all of them.
''' </summary>
Partial Class WindowReplace
    Private m_Target As CodeBox
    ''' <summary>
    ''' True while the grammar shows a match that Replace may take.
    ''' </summary>
    Private m_Found As Boolean

    Private Sub WindowReplace_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_Target = frmGrammar.txtGrammar
        txtFind.Text = IIf(m_Target.HasSelection, m_Target.SelectionText.Trim, FindLast)
    End Sub

    Private Sub WindowReplace_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        txtFind.Focus()
    End Sub

    Private Sub WindowReplace_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        m_Target.ClearHighlight()
        FindLast = txtFind.Text
    End Sub

    Private Sub WindowReplace_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub Search_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged, chkCaseSensitive.CheckedChanged
        m_Found = False
    End Sub

    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        m_Found = m_Target.FindNext(txtFind.Text, chkCaseSensitive.Checked)
        lblMessage.Text = IIf(m_Found, "", "Search text was not found")
    End Sub

    ''' <summary>
    ''' Replaces the match shown, then shows the next one; with no match shown it finds one first.
    ''' </summary>
    Private Sub btnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        If m_Found Then m_Target.FindReplace(txtReplace.Text)
        btnFindNext_Click(sender, e)
    End Sub

    Private Sub btnReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceAll.Click
        Dim Count As Integer = m_Target.FindReplaceAll(txtFind.Text, txtReplace.Text, chkCaseSensitive.Checked)
        m_Found = False
        lblMessage.Text = Count & " occurrence(s) replaced"
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
