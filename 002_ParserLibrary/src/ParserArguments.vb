''' <summary>
''' Holds the file paths and the output flag for one parser run, all set once at construction. The
''' first constructor takes an explicit output flag and leaves AdtFile as Nothing. The second takes
''' an ADT file and always sets GenerateOutput to True. The overload is picked by whether the third
''' argument is a Boolean or a String.
''' </summary>
Public Class ParserArguments
    Public ReadOnly Property InputFile() As String
    Public ReadOnly Property AdtFile() As String
    Public ReadOnly Property OutputFile() As String
    Public ReadOnly Property GenerateOutput() As Boolean
    Public Sub New(ByVal inputFile_ As String, ByVal outputFile_ As String, ByVal generateOutput_ As Boolean)
        Me.InputFile = inputFile_
        Me.OutputFile = outputFile_
        Me.GenerateOutput = generateOutput_
    End Sub
    Public Sub New(ByVal microFile_ As String, ByVal adtFile_ As String, ByVal outputFile_ As String)
        Me.InputFile = microFile_
        Me.AdtFile = adtFile_
        Me.OutputFile = outputFile_
        Me.GenerateOutput = True
    End Sub
End Class
