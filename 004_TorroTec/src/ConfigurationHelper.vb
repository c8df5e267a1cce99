Option Strict On
Imports System.Configuration
Imports System.IO
Imports System.Text

Public Class ConfigurationHelper
#Region "Properties"
  ''' <summary>
  ''' Compared case-insensitively and after trimming by UpgradeRequired, so the marker must stay
  ''' alone on its own line.
  ''' </summary>
  Public Shared ReadOnly Property UTF8EncodingPropertyName As String = "Configuration File Encoding"
  Public Shared ReadOnly Property UTF8EncodingLine As String = $"{UTF8EncodingPropertyName} = UTF-8"
#End Region
  Public Shared Sub EncryptSystemSettings(ByVal rootNamespace As String)
    ' Encrypt settings
    Dim config = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal)
    Dim section As ConfigurationSection = config.GetSection($"userSettings/{rootNamespace}.My.MySettings")
    ' Skipping an already protected section avoids encrypting and saving the file again on every
    ' call.
    If Not section.SectionInformation.IsProtected Then
      ' This provider uses Windows DPAPI.
      section.SectionInformation.ProtectSection("DataProtectionConfigurationProvider")
      config.Save(ConfigurationSaveMode.Full)
    End If
  End Sub
  ''' <summary>
  ''' Returns True only when the marker line is missing and the file holds a byte above 0x7F. A pure
  ''' ASCII file is rewritten with the marker and False is returned, so this check can change the
  ''' file.
  ''' </summary>
  Public Shared Function UpgradeRequired(ByVal configFile As String) As Boolean
    ' Check for properly encoded config file
    ' Return TRUE if upgrade REQUIRED

    ' Check for presence of UTF-8 encoding line in configuration file.
    ' Parse the file line by line
    Dim upperCaseLine As String = UTF8EncodingLine.ToUpperInvariant()
    Using sr = New StreamReader(configFile)
      While Not sr.EndOfStream
        ' Upper-casing and trimming let the match ignore case and surrounding whitespace.
        Dim line As String = sr.ReadLine().ToUpperInvariant().Trim()

        ' Compare the strings
        If line = upperCaseLine Then Return False
      End While
    End Using

    ' Only get here if not found

    ' Double-check that all bytes are 127 or less
    Dim allLines As Byte() = File.ReadAllBytes(configFile)
    Dim minCodepoint = Convert.ToByte(&H7F)
    ' Non-ASCII bytes mean the source encoding is unknown, so the caller must pick one. ASCII text
    ' is byte-identical in UTF-8, so re-reading it as UTF-8 loses nothing.
    If allLines.Any(Function(b) b > minCodepoint) Then
      Return True
    End If

    ' Didn't detect UTF-8 encoding. Update the file
    UpgradeConfigurationFileToUTF8(configFile, Encoding.UTF8)
    Return False
  End Function
  Public Shared Sub UpgradeConfigurationFileToUTF8(ByVal configFile As String, ByVal sourceFileEncoding As Encoding)
    Dim tempFile As String = Path.GetTempFileName()

    Using sr = New StreamReader(configFile, sourceFileEncoding)
      ' With no encoding given, StreamWriter writes UTF-8 without a byte order mark.
      Using sw = New StreamWriter(tempFile)
        Dim lineCount As Integer = 0
        Do While Not sr.EndOfStream
          ' Read line from source file
          Dim line As String = sr.ReadLine()
          lineCount += 1
          ' A file with fewer than two lines gets no marker.
          If lineCount = 2 Then
            ' Write the encoding tag as the second line in the file
            ' The first line is the XML tag, which must not be modified
            sw.WriteLine(UTF8EncodingLine)
          End If
          ' Write the line to the temporary file
          sw.WriteLine(line)
        Loop
      End Using
    End Using
    ' Kill the original file and move the temporary file into its place
    ' Create the backup directory if not existing
    Dim backupDir = String.Concat(Path.GetDirectoryName(configFile), "\Backup\")
    If Not Directory.Exists(backupDir) Then
      Directory.CreateDirectory(backupDir)
    End If
    ' Specific timestamped backup file
    Dim backupFile = $"{backupDir}{Path.GetFileName(configFile)}_{DateTime.Now.ToString("yyyyMMdd_HHmmss")}"
    ' The backup name is unique only to the second, and File.Move throws if the target already
    ' exists. The original must be moved away before the temporary file can take its name.
    File.Move(configFile, backupFile)
    File.Move(tempFile, configFile)
  End Sub
End Class
