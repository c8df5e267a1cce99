''' <summary>
''' Named integer exit codes: zero is success, 1 to 11 are consecutive failure codes for individual
''' steps, and 97 to 99 mark configuration, no-enabled-system and unhandled-exception failures.
''' </summary>
Public Enum ExitCodes
    Success = 0
    PrimaryInputFileNotFound = 1
    SecondaryInputFileNotFound = 2
    ParserFailed = 3
    BacLinkFailed = 4
    SplittingFailed = 5
    ConcatenateFailed = 6
    CopyIntermediateFailed = 7
    CALNEVIO_Failed = 8
    CopyOutputFailed = 9
    AdditionalParserFailed = 10
    EmailFileEncryptionFailed = 11
    ImproperConfiguration = 97
    NoSystemsEnabled = 98
    UnhandledException = 99
End Enum
