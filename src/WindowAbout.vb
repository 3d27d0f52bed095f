Option Compare Text

''' <summary>
''' The about box: the program's name and version, and the About image.
''' </summary>
Public Class WindowAbout

    Private Sub WindowAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Text = "About " & BuilderApp.AppName()
        lblName.Text = BuilderApp.AppName()
        lblVersion.Text = "Version " & BuilderApp.AppVersion()
    End Sub

End Class
