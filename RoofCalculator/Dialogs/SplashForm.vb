Namespace Dialogs
''' <summary>
''' The splash screen My.MyApplication shows while the main window is made: title and version.
''' </summary>
Public NotInheritable Class SplashForm

    Private Sub SplashForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        LabelTitle.Text = My.Application.Info.Title
        LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString(3))
    End Sub

End Class
End Namespace
