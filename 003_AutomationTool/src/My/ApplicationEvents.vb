Namespace My
    ' The following events are available for MyApplication:
    ' Startup: Raised when the application starts, before the startup form is created.
    ' Shutdown: Raised after all application forms are closed.  This event is not raised if the application terminates abnormally.
    ' UnhandledException: Raised if the application encounters an unhandled exception.
    ' StartupNextInstance: Raised when launching a single-instance application and the application is already active.
    ' NetworkAvailabilityChanged: Raised when the network connection is connected or disconnected.
    Partial Friend Class MyApplication

        ''' <summary>
        ''' With the batch argument that Parser_Library.Automation.Invoke sends, the saved settings
        ''' run once for today and no window opens: RunProcessUsingSavedSettings ends the process
        ''' with its ExitCodes value. This runs before MyBase.OnInitialize, which sets up visual
        ''' styles and so needs a display. Without the argument, MainForm opens.
        ''' </summary>
        Protected Overrides Function OnInitialize(commandLineArgs As ObjectModel.ReadOnlyCollection(Of String)) As Boolean
            ' UpgradeSettings defaults to True, so after a new version is installed the previous
            ' version's saved settings are copied over once, then the flag is saved as False.
            If My.Settings.UpgradeSettings Then
                My.Settings.Upgrade()
                My.Settings.UpgradeSettings = False
                My.Settings.Save()
            End If

            If commandLineArgs.Contains(Parser_Library.Automation.BatchArgument) Then
                Dim batchManager As New ProcessManager
                batchManager.RunProcessUsingSavedSettings(batchMode:=True, codeMappingStepsOnly:=False)
                Return False
            End If

            Return MyBase.OnInitialize(commandLineArgs)
        End Function
    End Class
End Namespace
