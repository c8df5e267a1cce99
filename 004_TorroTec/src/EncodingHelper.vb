' Offers the runtime's encodings grouped as DOS, ANSI and Unicode code pages, plus two sets of
' three-letter country codes. Each list is built once, when the class is first used, by filtering
' Encoding.GetEncodings against a fixed set of code page numbers, so a code page the runtime does
' not report is simply absent from the list.
Imports System.Text

Public Class EncodingHelper
    Public Class FileTypes
        Public Shared ReadOnly Property ASCII As String = "ASCII"
        Public Shared ReadOnly Property ANSI As String = "ANSI"
        Public Shared ReadOnly Property Unicode As String = "UNICODE"
    End Class

    ''' <summary>
    ''' Shared initializers run in textual order, so each code page set must stay declared above the
    ''' list that filters on it.
    ''' </summary>
    Private Shared ReadOnly Property DOS_CodePageNumbers As HashSet(Of Integer) = New HashSet(Of Integer) From {437, 708, 709, 710, 720, 737, 850, 851, 852, 855, 857, 858, 859, 860, 861, 862, 863, 864, 865, 866, 869, 874, 932, 936, 949, 950, 951}
    ''' <summary>
    ''' Code pages 874, 932, 936, 949, 950 and 951 are in both the DOS and the ANSI sets, so those
    ''' encodings can appear in both lists.
    ''' </summary>
    Public Shared ReadOnly DOS_Encodings As List(Of EncodingInfo) = (From e In System.Text.Encoding.GetEncodings
                                                                     Where DOS_CodePageNumbers.Contains(e.CodePage)
                                                                     Order By e.DisplayName).ToList()

    Private Shared ReadOnly Property ANSI_CodePageNumbers As HashSet(Of Integer) = New HashSet(Of Integer) From {874, 932, 936, 949, 950, 951, 1250, 1251, 1252, 1253, 1254, 1255, 1256, 1257, 1258}
    Public Shared ReadOnly Property ANSI_Encodings As List(Of EncodingInfo) = (From e In System.Text.Encoding.GetEncodings()
                                                                               Where ANSI_CodePageNumbers.Contains(e.CodePage)
                                                                               Order By e.DisplayName).ToList()
    Private Shared ReadOnly Property Unicode_CodePageNumbers As HashSet(Of Integer) = New HashSet(Of Integer) From {1200, 1201, 12000, 12001, 65000, 65001}
    ''' <summary>
    ''' Unlike the other two lists, this one is sorted by code page from highest down rather than by
    ''' display name.
    ''' </summary>
    Public Shared ReadOnly Property Unicode_Encodings As List(Of EncodingInfo) = (From e In System.Text.Encoding.GetEncodings
                                                                                  Where Unicode_CodePageNumbers.Contains(e.CodePage)
                                                                                  Order By e.CodePage Descending).ToList()

    Public Shared ReadOnly Property Big5Countries As HashSet(Of String) = New HashSet(Of String) From {"TWN", "MAC", "HOK"}
    Public Shared ReadOnly Property SimplifiedChineseCountries As HashSet(Of String) = New HashSet(Of String) From {"CHN", "SIN"}
End Class
