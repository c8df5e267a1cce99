''' <summary>
''' Registers the service with automatic start; the designer part supplies RunInstaller.
''' </summary>
Public Class ProjectInstaller

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

End Class
