Option Compare Text

''' <summary>
''' Test Options: which actions the Test window's action list shows. OK keeps the choices in
''' TestEngine; Cancel leaves them.
''' </summary>
Partial Class WindowTestOptions

    Private Sub WindowTestOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkTokens.Checked = TestEngine.ShowTokens
        chkNoise.Checked = TestEngine.ShowNoise
        chkShifts.Checked = TestEngine.ShowShifts
        chkReductions.Checked = TestEngine.ShowReductions
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        TestEngine.ShowTokens = chkTokens.Checked
        TestEngine.ShowNoise = chkNoise.Checked
        TestEngine.ShowShifts = chkShifts.Checked
        TestEngine.ShowReductions = chkReductions.Checked
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
