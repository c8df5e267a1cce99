Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices 'Needed for marshalling

Public Module COM_Library
    ''' <summary>
    ''' Releases repeatedly until the reference count reaches 0. Nothing is ignored.
    ''' </summary>
    Public Sub ReleaseComObject(obj As Object)
        Dim ref_count As Integer
        Do
            If obj IsNot Nothing Then
                ref_count = Marshal.ReleaseComObject(obj)
            Else
                ref_count = 0
            End If
        Loop While ref_count > 0
    End Sub
End Module
