' Stand-in for the parser program that the pre-parser step starts (ParserPath with ParserArgs, and
' the additional parser). Usage: Parser.exe <input file> <output file>. It turns the lab's
' pipe-delimited export into the comma-separated isolate file that BacLink reads.
Imports System.IO
Imports System.Linq

Module Parser
    Sub Main(args As String())
        File.WriteAllLines(args(1), File.ReadAllLines(args(0)).Select(Function(line) line.Replace("|"c, ","c)))
    End Sub
End Module
