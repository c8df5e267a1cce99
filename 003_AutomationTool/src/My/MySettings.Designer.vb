Option Strict On
Option Explicit On

Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase


        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ParserPath() As String
            Get
                Return CType(Me("ParserPath"),String)
            End Get
            Set
                Me("ParserPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ParserArgs() As String
            Get
                Return CType(Me("ParserArgs"),String)
            End Get
            Set
                Me("ParserArgs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ParserEnabled() As Boolean
            Get
                Return CType(Me("ParserEnabled"),Boolean)
            End Get
            Set
                Me("ParserEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property BacLinkEnabled() As Boolean
            Get
                Return CType(Me("BacLinkEnabled"),Boolean)
            End Get
            Set
                Me("BacLinkEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BacLinkPath() As String
            Get
                Return CType(Me("BacLinkPath"),String)
            End Get
            Set
                Me("BacLinkPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BacLinkArgs() As String
            Get
                Return CType(Me("BacLinkArgs"),String)
            End Get
            Set
                Me("BacLinkArgs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CALNEVIOEnabled() As Boolean
            Get
                Return CType(Me("CALNEVIOEnabled"),Boolean)
            End Get
            Set
                Me("CALNEVIOEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CALNEVIOPath() As String
            Get
                Return CType(Me("CALNEVIOPath"),String)
            End Get
            Set
                Me("CALNEVIOPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CALNEVIOArgs() As String
            Get
                Return CType(Me("CALNEVIOArgs"),String)
            End Get
            Set
                Me("CALNEVIOArgs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property UpgradeSettings() As Boolean
            Get
                Return CType(Me("UpgradeSettings"),Boolean)
            End Get
            Set
                Me("UpgradeSettings") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("INSTITUT")>  _
        Public Property SplitOutput_InstitutionColumnHeader() As String
            Get
                Return CType(Me("SplitOutput_InstitutionColumnHeader"),String)
            End Get
            Set
                Me("SplitOutput_InstitutionColumnHeader") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SplitOnInstitutionEnabled() As Boolean
            Get
                Return CType(Me("SplitOnInstitutionEnabled"),Boolean)
            End Get
            Set
                Me("SplitOnInstitutionEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SplitInputPattern() As String
            Get
                Return CType(Me("SplitInputPattern"),String)
            End Get
            Set
                Me("SplitInputPattern") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property BacLinkCleanupInput() As Boolean
            Get
                Return CType(Me("BacLinkCleanupInput"),Boolean)
            End Get
            Set
                Me("BacLinkCleanupInput") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BacLinkCleanupInputFile() As String
            Get
                Return CType(Me("BacLinkCleanupInputFile"),String)
            End Get
            Set
                Me("BacLinkCleanupInputFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SplitCleanupInput() As Boolean
            Get
                Return CType(Me("SplitCleanupInput"),Boolean)
            End Get
            Set
                Me("SplitCleanupInput") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CALNEVIOCleanupInput() As Boolean
            Get
                Return CType(Me("CALNEVIOCleanupInput"),Boolean)
            End Get
            Set
                Me("CALNEVIOCleanupInput") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CALNEVIOCleanupInputFile() As String
            Get
                Return CType(Me("CALNEVIOCleanupInputFile"),String)
            End Get
            Set
                Me("CALNEVIOCleanupInputFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ConcatenateInputPattern() As String
            Get
                Return CType(Me("ConcatenateInputPattern"),String)
            End Get
            Set
                Me("ConcatenateInputPattern") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ConcatenateOutputPattern() As String
            Get
                Return CType(Me("ConcatenateOutputPattern"),String)
            End Get
            Set
                Me("ConcatenateOutputPattern") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ConcatenateEnabled() As Boolean
            Get
                Return CType(Me("ConcatenateEnabled"),Boolean)
            End Get
            Set
                Me("ConcatenateEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ConcatenateCleanupInput() As Boolean
            Get
                Return CType(Me("ConcatenateCleanupInput"),Boolean)
            End Get
            Set
                Me("ConcatenateCleanupInput") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CopyInputEnabled() As Boolean
            Get
                Return CType(Me("CopyInputEnabled"),Boolean)
            End Get
            Set
                Me("CopyInputEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CopyInputInputFile() As String
            Get
                Return CType(Me("CopyInputInputFile"),String)
            End Get
            Set
                Me("CopyInputInputFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CopyInputOutputFile() As String
            Get
                Return CType(Me("CopyInputOutputFile"),String)
            End Get
            Set
                Me("CopyInputOutputFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CopyOutputEnabled() As Boolean
            Get
                Return CType(Me("CopyOutputEnabled"),Boolean)
            End Get
            Set
                Me("CopyOutputEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CopyOutputInputFile() As String
            Get
                Return CType(Me("CopyOutputInputFile"),String)
            End Get
            Set
                Me("CopyOutputInputFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CopyOutputOutputFile() As String
            Get
                Return CType(Me("CopyOutputOutputFile"),String)
            End Get
            Set
                Me("CopyOutputOutputFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CopySecondaryInputEnabled() As Boolean
            Get
                Return CType(Me("CopySecondaryInputEnabled"),Boolean)
            End Get
            Set
                Me("CopySecondaryInputEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CopySecondaryInputFile() As String
            Get
                Return CType(Me("CopySecondaryInputFile"),String)
            End Get
            Set
                Me("CopySecondaryInputFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CopySecondaryOutputFile() As String
            Get
                Return CType(Me("CopySecondaryOutputFile"),String)
            End Get
            Set
                Me("CopySecondaryOutputFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CopyIntEnabled() As Boolean
            Get
                Return CType(Me("CopyIntEnabled"),Boolean)
            End Get
            Set
                Me("CopyIntEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CopyIntInputFile() As String
            Get
                Return CType(Me("CopyIntInputFile"),String)
            End Get
            Set
                Me("CopyIntInputFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CopyIntOutputFile() As String
            Get
                Return CType(Me("CopyIntOutputFile"),String)
            End Get
            Set
                Me("CopyIntOutputFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property EnableBacLink2() As Boolean
            Get
                Return CType(Me("EnableBacLink2"),Boolean)
            End Get
            Set
                Me("EnableBacLink2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BacLinkArgs2() As String
            Get
                Return CType(Me("BacLinkArgs2"),String)
            End Get
            Set
                Me("BacLinkArgs2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property BacLinkCleanupInput2() As Boolean
            Get
                Return CType(Me("BacLinkCleanupInput2"),Boolean)
            End Get
            Set
                Me("BacLinkCleanupInput2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BacLinkCleanupInputFile2() As String
            Get
                Return CType(Me("BacLinkCleanupInputFile2"),String)
            End Get
            Set
                Me("BacLinkCleanupInputFile2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ConcatenateEnabled2() As Boolean
            Get
                Return CType(Me("ConcatenateEnabled2"),Boolean)
            End Get
            Set
                Me("ConcatenateEnabled2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ConcatenateInputPattern2() As String
            Get
                Return CType(Me("ConcatenateInputPattern2"),String)
            End Get
            Set
                Me("ConcatenateInputPattern2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ConcatenateOutputPattern2() As String
            Get
                Return CType(Me("ConcatenateOutputPattern2"),String)
            End Get
            Set
                Me("ConcatenateOutputPattern2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ConcatenateCleanupInput2() As Boolean
            Get
                Return CType(Me("ConcatenateCleanupInput2"),Boolean)
            End Get
            Set
                Me("ConcatenateCleanupInput2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PreParserCleanupMicro() As Boolean
            Get
                Return CType(Me("PreParserCleanupMicro"),Boolean)
            End Get
            Set
                Me("PreParserCleanupMicro") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PreParserCleanupMicroFileName() As String
            Get
                Return CType(Me("PreParserCleanupMicroFileName"),String)
            End Get
            Set
                Me("PreParserCleanupMicroFileName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PreParserCleanupAdt() As Boolean
            Get
                Return CType(Me("PreParserCleanupAdt"),Boolean)
            End Get
            Set
                Me("PreParserCleanupAdt") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PreParserCleanupAdtFileName() As String
            Get
                Return CType(Me("PreParserCleanupAdtFileName"),String)
            End Get
            Set
                Me("PreParserCleanupAdtFileName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Backup_InputPath() As String
            Get
                Return CType(Me("Backup_InputPath"),String)
            End Get
            Set
                Me("Backup_InputPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Backup_OutputPath() As String
            Get
                Return CType(Me("Backup_OutputPath"),String)
            End Get
            Set
                Me("Backup_OutputPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property BackupEnabled() As Boolean
            Get
                Return CType(Me("BackupEnabled"),Boolean)
            End Get
            Set
                Me("BackupEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ExtractsEnabled() As Boolean
            Get
                Return CType(Me("ExtractsEnabled"),Boolean)
            End Get
            Set
                Me("ExtractsEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Extracts_InputPattern() As String
            Get
                Return CType(Me("Extracts_InputPattern"),String)
            End Get
            Set
                Me("Extracts_InputPattern") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Extracts_OutputFile() As String
            Get
                Return CType(Me("Extracts_OutputFile"),String)
            End Get
            Set
                Me("Extracts_OutputFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Extracts_InputFolder() As String
            Get
                Return CType(Me("Extracts_InputFolder"),String)
            End Get
            Set
                Me("Extracts_InputFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ExtractsSecondEnabled() As Boolean
            Get
                Return CType(Me("ExtractsSecondEnabled"),Boolean)
            End Get
            Set
                Me("ExtractsSecondEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Extracts_SecondInputPattern() As String
            Get
                Return CType(Me("Extracts_SecondInputPattern"),String)
            End Get
            Set
                Me("Extracts_SecondInputPattern") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Extracts_SecondOutputFile() As String
            Get
                Return CType(Me("Extracts_SecondOutputFile"),String)
            End Get
            Set
                Me("Extracts_SecondOutputFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Extracts_SecondInputFolder() As String
            Get
                Return CType(Me("Extracts_SecondInputFolder"),String)
            End Get
            Set
                Me("Extracts_SecondInputFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AdditionalParserEnabled() As Boolean
            Get
                Return CType(Me("AdditionalParserEnabled"),Boolean)
            End Get
            Set
                Me("AdditionalParserEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property AdditionalParserPath() As String
            Get
                Return CType(Me("AdditionalParserPath"),String)
            End Get
            Set
                Me("AdditionalParserPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property AdditionalParserArgs() As String
            Get
                Return CType(Me("AdditionalParserArgs"),String)
            End Get
            Set
                Me("AdditionalParserArgs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property EnableEmailNotifications() As Boolean
            Get
                Return CType(Me("EnableEmailNotifications"),Boolean)
            End Get
            Set
                Me("EnableEmailNotifications") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property EMailNotifyOnErrorsEnabled() As Boolean
            Get
                Return CType(Me("EMailNotifyOnErrorsEnabled"),Boolean)
            End Get
            Set
                Me("EMailNotifyOnErrorsEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property EMailNotifyOnNewCodesEnabled() As Boolean
            Get
                Return CType(Me("EMailNotifyOnNewCodesEnabled"),Boolean)
            End Get
            Set
                Me("EMailNotifyOnNewCodesEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property EMailNotifyOnErrorsAddressList() As String
            Get
                Return CType(Me("EMailNotifyOnErrorsAddressList"),String)
            End Get
            Set
                Me("EMailNotifyOnErrorsAddressList") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property EMailNotifyOnNewCodesAddressList() As String
            Get
                Return CType(Me("EMailNotifyOnNewCodesAddressList"),String)
            End Get
            Set
                Me("EMailNotifyOnNewCodesAddressList") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property EMailSmtpHost() As String
            Get
                Return CType(Me("EMailSmtpHost"),String)
            End Get
            Set
                Me("EMailSmtpHost") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("25")>  _
        Public Property EMailSmtpPort() As Decimal
            Get
                Return CType(Me("EMailSmtpPort"),Decimal)
            End Get
            Set
                Me("EMailSmtpPort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property EMailSendingAddress() As String
            Get
                Return CType(Me("EMailSendingAddress"),String)
            End Get
            Set
                Me("EMailSendingAddress") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property EMailSendingPassword() As String
            Get
                Return CType(Me("EMailSendingPassword"),String)
            End Get
            Set
                Me("EMailSendingPassword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("7")>  _
        Public Property EmailNotifyInterval() As Decimal
            Get
                Return CType(Me("EmailNotifyInterval"),Decimal)
            End Get
            Set
                Me("EmailNotifyInterval") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EMailLastNewCodeNotificationSent() As Date
            Get
                Return CType(Me("EMailLastNewCodeNotificationSent"),Date)
            End Get
            Set
                Me("EMailLastNewCodeNotificationSent") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property EmailLastNewCodeCount() As Integer
            Get
                Return CType(Me("EmailLastNewCodeCount"),Integer)
            End Get
            Set
                Me("EmailLastNewCodeCount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property EmailNewCodeNotificationPending() As Boolean
            Get
                Return CType(Me("EmailNewCodeNotificationPending"),Boolean)
            End Get
            Set
                Me("EmailNewCodeNotificationPending") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Assistant_ProductionFolder() As String
            Get
                Return CType(Me("Assistant_ProductionFolder"),String)
            End Get
            Set
                Me("Assistant_ProductionFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Assistant_ProductionOutputFolder() As String
            Get
                Return CType(Me("Assistant_ProductionOutputFolder"),String)
            End Get
            Set
                Me("Assistant_ProductionOutputFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1900-01-01")>  _
        Public Property Assistant_PreviousCodeMappingDate() As Date
            Get
                Return CType(Me("Assistant_PreviousCodeMappingDate"),Date)
            End Get
            Set
                Me("Assistant_PreviousCodeMappingDate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("{yyyy}.DBF")>  _
        Public Property SplitOutput_FileNameTemplate() As String
            Get
                Return CType(Me("SplitOutput_FileNameTemplate"),String)
            End Get
            Set
                Me("SplitOutput_FileNameTemplate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SplitOutput_CrosswalkEnabled() As Boolean
            Get
                Return CType(Me("SplitOutput_CrosswalkEnabled"),Boolean)
            End Get
            Set
                Me("SplitOutput_CrosswalkEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SplitOutput_CrosswalkPath() As String
            Get
                Return CType(Me("SplitOutput_CrosswalkPath"),String)
            End Get
            Set
                Me("SplitOutput_CrosswalkPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Assistant_ProductionFileTemplate() As String
            Get
                Return CType(Me("Assistant_ProductionFileTemplate"),String)
            End Get
            Set
                Me("Assistant_ProductionFileTemplate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Assistant_SnapshotFolder() As String
            Get
                Return CType(Me("Assistant_SnapshotFolder"),String)
            End Get
            Set
                Me("Assistant_SnapshotFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ExecuteOnFirstOfMonthOnly() As Boolean
            Get
                Return CType(Me("ExecuteOnFirstOfMonthOnly"),Boolean)
            End Get
            Set
                Me("ExecuteOnFirstOfMonthOnly") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property EmailResultsEnabled() As Boolean
            Get
                Return CType(Me("EmailResultsEnabled"),Boolean)
            End Get
            Set
                Me("EmailResultsEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property EmailResults_Recipients() As String
            Get
                Return CType(Me("EmailResults_Recipients"),String)
            End Get
            Set
                Me("EmailResults_Recipients") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("CALNEVIO Automation process results")>  _
        Public Property EmailResults_Subject() As String
            Get
                Return CType(Me("EmailResults_Subject"),String)
            End Get
            Set
                Me("EmailResults_Subject") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property EmailResults_Body() As String
            Get
                Return CType(Me("EmailResults_Body"),String)
            End Get
            Set
                Me("EmailResults_Body") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property EmailResults_AttachFileEnabled() As Boolean
            Get
                Return CType(Me("EmailResults_AttachFileEnabled"),Boolean)
            End Get
            Set
                Me("EmailResults_AttachFileEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property EmailResults_FileEncryptionPassword() As String
            Get
                Return CType(Me("EmailResults_FileEncryptionPassword"),String)
            End Get
            Set
                Me("EmailResults_FileEncryptionPassword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property EmailResults_FileTemplate() As String
            Get
                Return CType(Me("EmailResults_FileTemplate"),String)
            End Get
            Set
                Me("EmailResults_FileTemplate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property AutomationMonitoringDatabase() As String
            Get
                Return CType(Me("AutomationMonitoringDatabase"),String)
            End Get
            Set
                Me("AutomationMonitoringDatabase") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AutomationMonitoringEnabled() As Boolean
            Get
                Return CType(Me("AutomationMonitoringEnabled"),Boolean)
            End Get
            Set
                Me("AutomationMonitoringEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property RowCountEnabled() As Boolean
            Get
                Return CType(Me("RowCountEnabled"),Boolean)
            End Get
            Set
                Me("RowCountEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RowCount_BacLinkFileTemplate() As String
            Get
                Return CType(Me("RowCount_BacLinkFileTemplate"),String)
            End Get
            Set
                Me("RowCount_BacLinkFileTemplate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RowCount_InstitutionColumn() As String
            Get
                Return CType(Me("RowCount_InstitutionColumn"),String)
            End Get
            Set
                Me("RowCount_InstitutionColumn") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MonitoringAlerts_Enabled() As Boolean
            Get
                Return CType(Me("MonitoringAlerts_Enabled"),Boolean)
            End Get
            Set
                Me("MonitoringAlerts_Enabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MonitoringAlerts_AlertOnOneStandardDeviation() As Boolean
            Get
                Return CType(Me("MonitoringAlerts_AlertOnOneStandardDeviation"),Boolean)
            End Get
            Set
                Me("MonitoringAlerts_AlertOnOneStandardDeviation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MonitoringAlerts_Recipients() As String
            Get
                Return CType(Me("MonitoringAlerts_Recipients"),String)
            End Get
            Set
                Me("MonitoringAlerts_Recipients") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property MonitoringAlerts_SuppressNonPriorityAlerts() As Boolean
            Get
                Return CType(Me("MonitoringAlerts_SuppressNonPriorityAlerts"),Boolean)
            End Get
            Set
                Me("MonitoringAlerts_SuppressNonPriorityAlerts") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MonitoringAlerts_SendDailySummaryReport() As Boolean
            Get
                Return CType(Me("MonitoringAlerts_SendDailySummaryReport"),Boolean)
            End Get
            Set
                Me("MonitoringAlerts_SendDailySummaryReport") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MonitoringAlerts_SuppressHighRateAlerts() As Boolean
            Get
                Return CType(Me("MonitoringAlerts_SuppressHighRateAlerts"),Boolean)
            End Get
            Set
                Me("MonitoringAlerts_SuppressHighRateAlerts") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RowCount_ProcessInputFileTemplate() As String
            Get
                Return CType(Me("RowCount_ProcessInputFileTemplate"),String)
            End Get
            Set
                Me("RowCount_ProcessInputFileTemplate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Backup_Secondary_Enabled() As Boolean
            Get
                Return CType(Me("Backup_Secondary_Enabled"),Boolean)
            End Get
            Set
                Me("Backup_Secondary_Enabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Backup_Secondary_InputPath() As String
            Get
                Return CType(Me("Backup_Secondary_InputPath"),String)
            End Get
            Set
                Me("Backup_Secondary_InputPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Backup_Secondary_OutputPath() As String
            Get
                Return CType(Me("Backup_Secondary_OutputPath"),String)
            End Get
            Set
                Me("Backup_Secondary_OutputPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MonitoringAlerts_MonitorOutputFileEnabled() As Boolean
            Get
                Return CType(Me("MonitoringAlerts_MonitorOutputFileEnabled"),Boolean)
            End Get
            Set
                Me("MonitoringAlerts_MonitorOutputFileEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MonitoringAlerts_MonitorOutputFileName() As String
            Get
                Return CType(Me("MonitoringAlerts_MonitorOutputFileName"),String)
            End Get
            Set
                Me("MonitoringAlerts_MonitorOutputFileName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MonitoringAlerts_MonitorOutputFileLastHash() As String
            Get
                Return CType(Me("MonitoringAlerts_MonitorOutputFileLastHash"),String)
            End Get
            Set
                Me("MonitoringAlerts_MonitorOutputFileLastHash") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property MonitoringAlerts_MonitorOutputFileConsecutiveDays() As Long
            Get
                Return CType(Me("MonitoringAlerts_MonitorOutputFileConsecutiveDays"),Long)
            End Get
            Set
                Me("MonitoringAlerts_MonitorOutputFileConsecutiveDays") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MonitoringAlerts_MonitorOutputFileRecipients() As String
            Get
                Return CType(Me("MonitoringAlerts_MonitorOutputFileRecipients"),String)
            End Get
            Set
                Me("MonitoringAlerts_MonitorOutputFileRecipients") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property EMailSMTPUserName() As String
            Get
                Return CType(Me("EMailSMTPUserName"),String)
            End Get
            Set
                Me("EMailSMTPUserName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property EMailUseSslEncryption() As Boolean
            Get
                Return CType(Me("EMailUseSslEncryption"),Boolean)
            End Get
            Set
                Me("EMailUseSslEncryption") = value
            End Set
        End Property
    End Class
End Namespace
