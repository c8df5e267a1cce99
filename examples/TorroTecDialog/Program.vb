Imports TorroTec

''' <summary>
''' A host program of 004's dialogs: it opens the isolates table of the SQLite data file named on
''' its command line in the DatabaseVisualizer. As every host does, it sets the screen font that
''' each TorroTec form takes when it is made, then shows the dialog until the user closes it.
''' </summary>
Module Program
    <STAThread>
    Sub Main(args As String())
        Application.EnableVisualStyles()
        FormTemplate.ScreenFont = SystemFonts.DefaultFont
        Using viewer As New DatabaseVisualizer(args(0))
            viewer.ShowDialog()
        End Using
    End Sub
End Module
