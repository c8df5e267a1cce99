Imports System.Windows.Forms
Imports Parser_Library.STARLIMS

''' <summary>
''' Creates the STARLIMS parser and opens its window, as a parser program built on the library does.
''' </summary>
Module Program
    Sub Main()
        Dim parser As New STARLIMSParser()
        Application.Run(parser.CreateInterface())
    End Sub
End Module
