''' <summary>
''' Shows a colour scheme, lets the user pick, edit, save and delete schemes, and previews every
''' colour. m_Scheme holds the scheme being shown; each change goes through ColorScheme.Choose and
''' then ShowScheme, which repaints the preview controls from it. FillSchemes rebuilds the scheme
''' list and then calls ShowScheme. m_Filling silences the list's change handler while code sets the
''' list, so that the user's pick alone leads to ChooseScheme. The colour list follows the order of
''' the scheme's Names, and that index is read back to get the colour's name.
''' </summary>
Public Class WindowColorScheme

    ''' <summary>
    ''' The scheme shown: the current one, which every edit here changes at once.
    ''' </summary>
    Private m_Scheme As ColorScheme
    ''' <summary>
    ''' True while code clears, fills or reselects cboScheme; cboScheme_SelectedIndexChanged then
    ''' skips ChooseScheme, so refilling the list doesn't reload a scheme.
    ''' </summary>
    Private m_Filling As Boolean = False

    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click

    End Sub

    Private Sub WindowColorScheme_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Lets the form see Escape before the focused control does, so Escape closes the form from
        ' any control.
        KeyPreview = True
        m_Scheme = ColorScheme.Current
        ' Items are added in the order of Names, so an item's index is also its colour's position
        ' in Names, which EditColorName uses.
        For Each ColorName As String In m_Scheme.Names
            cboEditColor.Items.Add(ColorScheme.Title(ColorName))
        Next
        ' Fires cboEditColor_SelectedIndexChanged, which turns the preview to the first colour's
        ' tab. Names must hold at least one colour, or index 0 is out of range.
        cboEditColor.SelectedIndex = 0
        FillSchemes()
    End Sub

    Private Sub WindowColorScheme_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    ''' <summary>
    ''' Lists the built-in scheme and the saved ones, and shows the current scheme.
    ''' </summary>
    Private Sub FillSchemes()
        m_Filling = True
        cboScheme.Items.Clear()
        ' The built-in scheme always comes first, ahead of the saved ones.
        cboScheme.Items.Add(ColorScheme.BuiltIn().Name)
        For Each Scheme As ColorScheme In ColorScheme.Saved()
            cboScheme.Items.Add(Scheme.Name)
        Next
        m_Filling = False
        ' Reselects the current scheme, because Clear left cboScheme with no selection.
        ShowScheme()
    End Sub

    ''' <summary>
    ''' The scheme's name, comment, modified mark and its colours in the previews.
    ''' </summary>
    Private Sub ShowScheme()
        m_Filling = True
        ' FindStringExact ignores case and gives -1 when the name isn't listed, which leaves
        ' nothing selected. The change event this raises is ignored because m_Filling is set.
        cboScheme.SelectedIndex = cboScheme.FindStringExact(m_Scheme.Name)
        m_Filling = False
        lblModified.Text = If(m_Scheme.Modified, "Modified", "")
        lblSchemeComment.Text = m_Scheme.Comment
        ' Only the built-in scheme, matched by exact name, can't be deleted.
        btnDeleteScheme.Enabled = m_Scheme.Name <> ColorScheme.BuiltIn().Name

        With m_Scheme
            pnlGrammarBackground.BackColor = .Item("EditorBack")
            lblGrammarComment.ForeColor = .Item("Comment")
            lblGrammarProperty.ForeColor = .Item("Property")
            ' Each label in an array takes the same colour, so a colour used in several places is
            ' set in one loop.
            For Each Piece As Label In New Label() {lblGrammarSet, lblGrammarSet2, lblGrammarSetDelimiter, lblGrammarSetDelimiter2}
                Piece.ForeColor = .Item("Set")
            Next
            lblGrammarSetLiteral.ForeColor = .Item("SetLiteral")
            lblGrammarLiteral.ForeColor = .Item("Literal")
            lblGrammarNonterminal.ForeColor = .Item("Nonterminal")
            lblGrammarTerminal.ForeColor = .Item("Terminal")
            lblGrammarNumber.ForeColor = .Item("Number")
            For Each Piece As Label In New Label() {lblGrammarOperator, lblGrammarSym, lblGrammarSym2, lblGrammarSym3, lblGrammarSym4, lblGrammarSym5}
                Piece.ForeColor = .Item("Operator")
            Next

            Panel1.BackColor = .Item("EditorBack")
            Label26.ForeColor = .Item("EditorSelectionText")
            Label26.BackColor = .Item("EditorSelectionBack")
            Panel3.BackColor = .Item("EditorLineNumberBack")
            For Each Piece As Label In New Label() {Label5, Label6, Label7}
                Piece.ForeColor = .Item("EditorLineNumberText")
            Next
            Panel4.BackColor = .Item("EditorBookmarkBack")

            pnlPreviewTableBorder.BackColor = .Item("ReportBorder")
            pnlPreviewColumnBack.BackColor = .Item("ReportColumnBack")
            lblPreviewColumnText.ForeColor = .Item("ReportColumnText")
            lblPreviewColumnText2.ForeColor = .Item("ReportColumnText")
            Panel5.BackColor = .Item("ReportBack")
            Label8.ForeColor = .Item("ReportText")
            Label12.ForeColor = .Item("ReportText")
            Label27.ForeColor = .Item("ReportMarker")
            Label29.ForeColor = .Item("ReportSuccess")
            Label30.ForeColor = .Item("ReportLiteral")
            Label33.ForeColor = .Item("ReportTerminal")
            Label34.ForeColor = .Item("ReportNonterminal")
            Label35.ForeColor = .Item("ReportSetName")

            pnlPreviewWebpage.BackColor = .Item("PageBack")
            For Each Border As Panel In New Panel() {pnlPreviewHeaderBorder, Panel2, Panel7}
                Border.BackColor = .Item("PageHeaderBorder")
            Next
            For Each Back As Panel In New Panel() {pnlPreviewHeaderBack, Panel6, Panel8}
                Back.BackColor = .Item("PageHeaderBack")
            Next
            lblPreviewHeaderText.ForeColor = .Item("PageTitleText")
            Label9.ForeColor = .Item("PageSectionText")
            Label1.ForeColor = .Item("PageSubsectionText")
        End With
    End Sub

    ''' <summary>
    ''' Makes the named scheme (saved or built in) the current one.
    ''' </summary>
    Friend Sub ChooseScheme(ByVal SchemeName As String)
        ' Find loads the scheme and Choose makes it current for the editors. ShowScheme then
        ' repaints this form.
        m_Scheme = ColorScheme.Find(SchemeName)
        ColorScheme.Choose(m_Scheme)
        ShowScheme()
    End Sub

    ''' <summary>
    ''' Gives the colour to the current scheme, which the editors show at once; the scheme is
    ''' modified until it is saved.
    ''' </summary>
    Friend Sub EditColor(ByVal ColorName As String, ByVal Value As Color)
        m_Scheme(ColorName) = Value
        ' Marks the scheme as modified, so ShowScheme shows "Modified" until SaveScheme clears the
        ' mark.
        m_Scheme.Modified = True
        ColorScheme.Choose(m_Scheme)
        ShowScheme()
    End Sub

    ''' <summary>
    ''' Saves the current scheme under the name, in place of a saved one of that name. The built-in
    ''' scheme keeps its colours: its name is refused, with the message returned.
    ''' </summary>
    Friend Function SaveScheme(ByVal SchemeName As String, ByVal Comment As String) As String
        SchemeName = SchemeName.Trim
        ' The compare ignores case, so "builtin" is refused just like the exact built-in name. An
        ' empty return means the save went through.
        If String.Compare(SchemeName, ColorScheme.BuiltIn().Name, True) = 0 Then Return "The scheme """ & SchemeName & """ is built in. Save the colours under another name."
        ' The name goes on m_Scheme itself, so the scheme shown and chosen afterwards carries the
        ' saved name.
        m_Scheme.Name = SchemeName
        m_Scheme.Comment = Comment.Trim
        m_Scheme.Modified = False
        ColorScheme.Save(m_Scheme)
        ColorScheme.Choose(m_Scheme)
        ' Uses FillSchemes rather than ShowScheme, because a new name must join the list before
        ' ShowScheme can select it.
        FillSchemes()
        Return ""
    End Function

    ''' <summary>
    ''' Deletes the current saved scheme and goes back to the built-in one.
    ''' </summary>
    Friend Sub DeleteScheme()
        ColorScheme.Delete(m_Scheme.Name)
        ' After the delete, the built-in scheme becomes both the one shown and the current one, so
        ' the deleted name is never reselected.
        m_Scheme = ColorScheme.BuiltIn()
        ColorScheme.Choose(m_Scheme)
        FillSchemes()
    End Sub

    ''' <summary>
    ''' The name of the colour chosen in cboEditColor.
    ''' </summary>
    Private Function EditColorName() As String
        ' Depends on cboEditColor's items keeping the order of Names.
        Return m_Scheme.Names(cboEditColor.SelectedIndex)
    End Function

    Private Sub cboScheme_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboScheme.SelectedIndexChanged
        ' Skips index -1, which the list takes after Clear or when no item matches. cboScheme.Text
        ' is the name of the picked item.
        If Not m_Filling And cboScheme.SelectedIndex >= 0 Then ChooseScheme(cboScheme.Text)
    End Sub

    ''' <summary>
    ''' Turns the preview to the tab that shows the chosen colour.
    ''' </summary>
    Private Sub cboEditColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEditColor.SelectedIndexChanged
        Dim ColorName As String = EditColorName()
        ' The prefixes are tested in order. Any colour whose name has none of these prefixes, such
        ' as "Comment", goes to the grammar tab.
        If ColorName.StartsWith("Editor") Then
            tabsPreview.SelectedTab = tabColorEditor
        ElseIf ColorName.StartsWith("Report") Then
            tabsPreview.SelectedTab = tabColorReport
        ElseIf ColorName.StartsWith("Page") Then
            tabsPreview.SelectedTab = tabColorWebpage
        Else
            tabsPreview.SelectedTab = tabColorGrammar
        End If
    End Sub

    Private Sub btnEditColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditColor.Click
        Using Dialog As New ColorDialog
            ' The dialog opens on the colour's current value. The form is modal while it is shown,
            ' so EditColorName gives the same name both times.
            Dialog.Color = m_Scheme(EditColorName())
            Dialog.FullOpen = True
            If Dialog.ShowDialog(Me) = DialogResult.OK Then EditColor(EditColorName(), Dialog.Color)
        End Using
    End Sub

    Private Sub btnSaveScheme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveScheme.Click
        ' The default name is the current scheme's own name, so by default a saved scheme is
        ' overwritten. Only the built-in scheme offers "My Scheme" instead.
        Dim SchemeName As String = InputBox("Save the colours as the scheme named:", "Save Color Scheme", _
            If(m_Scheme.Name = ColorScheme.BuiltIn().Name, "My Scheme", m_Scheme.Name))
        ' InputBox returns an empty string on Cancel, so Cancel, like a blank name, saves nothing.
        If SchemeName.Trim = "" Then Return
        ' Cancel here also returns an empty string, so the scheme is still saved, with an empty
        ' comment.
        Dim Comment As String = InputBox("A comment on the scheme:", "Save Color Scheme", _
            If(m_Scheme.Name = ColorScheme.BuiltIn().Name, "", m_Scheme.Comment))
        Dim Message As String = SaveScheme(SchemeName, Comment)
        ' A message comes back only when the name was refused.
        If Message <> "" Then MessageBox.Show(Message, "Save Color Scheme", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Sub btnDeleteScheme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteScheme.Click
        ' The scheme is deleted only if the user confirms with Yes.
        If MessageBox.Show("Delete the color scheme """ & m_Scheme.Name & """?", "Delete Color Scheme", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then DeleteScheme()
    End Sub

End Class
