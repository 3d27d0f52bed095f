''' <summary>
''' Hand-written half of the partial form; InitializeComponent builds every control.
''' </summary>
Public Class WindowColorScheme

    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click

    End Sub
End Class
