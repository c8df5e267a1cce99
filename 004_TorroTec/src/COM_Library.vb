Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices 'Needed for marshalling

Public Module COM_Library
    ''' <summary>
    ''' Releases a COM object repeatedly until its reference count reaches 0. Nothing, and an
    ''' object that is not a COM object (such as a class found by ProgId here), is ignored.
    ''' </summary>
    Public Sub ReleaseComObject(obj As Object)
        Dim ref_count As Integer
        Do
            If obj IsNot Nothing AndAlso Marshal.IsComObject(obj) Then
                ref_count = Marshal.ReleaseComObject(obj)
            Else
                ref_count = 0
            End If
        Loop While ref_count > 0
    End Sub

    ''' <summary>
    ''' There is no COM here: a ProgId names the class of the program (or of an assembly it
    ''' references) that carries that ProgId attribute or has that full name; Nothing when none.
    ''' </summary>
    Public Function GetTypeFromProgID(progID As String) As Type
        Return ProgramTypes().FirstOrDefault(Function(t) t.FullName = progID OrElse
                                                 t.GetCustomAttributes(GetType(ProgIdAttribute), False).Cast(Of ProgIdAttribute)().Any(Function(a) a.Value = progID))
    End Function

    ''' <summary>
    ''' The class whose Guid attribute is the given CLSID; Nothing when none.
    ''' </summary>
    Public Function GetTypeFromCLSID(clsid As Guid) As Type
        Return ProgramTypes().FirstOrDefault(Function(t) t.IsDefined(GetType(GuidAttribute), False) AndAlso t.GUID = clsid)
    End Function

    Private Function ProgramTypes() As IEnumerable(Of Type)
        Dim assemblies = {GetType(COM_Library).Assembly}.Concat(GetType(COM_Library).Assembly.GetReferencedAssemblies().Select(Function(name) Reflection.Assembly.Load(name)))
        Return assemblies.SelectMany(Function(a) a.GetExportedTypes())
    End Function
End Module
