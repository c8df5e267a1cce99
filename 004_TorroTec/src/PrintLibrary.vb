' Print-completion handler that, unless printing was cancelled, beeps and shows a localized
' message saying the document went to the printer.
Imports TorroTec.TorroTec_Resources
Imports System.Drawing.Printing

Public Class PrintLibrary
    Public Shared Sub PrintCompleted_EventHandler(ByVal s As Object, ByVal e As PrintEventArgs)

        'If Not cancelled
        If Not e.Cancel Then
            Media.SystemSounds.Beep.Play()
            MessageBox.Show(Resources.YourDocumentHasBeenSentToThePrinter, NonTranslatedResources.CALNEVIO_SoftwareTitle)
        End If
    End Sub
End Class
