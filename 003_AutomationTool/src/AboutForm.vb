''' <summary>
''' On load, fills the form's labels with the launched program's version and the system's bitness,
''' suffixed "-bit".
''' </summary>
Public Class AboutForm
    Public Sub DisplayVersionNumber(ByVal s As Object, ByVal e As System.EventArgs) Handles Me.Load

        VersionNumber.Text = Reflection.Assembly.GetEntryAssembly.GetName.Version.ToString
        BitnessLabel.Text = $"{TorroTec.SystemInfo.GetSystemArchitecture()}-bit"

    End Sub
End Class
