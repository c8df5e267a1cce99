' Turns an object's public properties into one delimited text line of names or of values, using
' reflection. Both lines list properties in property-name order by default, so header and value
' columns line up. Each type's ordered list is cached; passing fixedOrder bypasses the cache.
Imports System.Reflection
Public Class ReflectionOperations
    ''' <summary>
    ''' Stores the deferred OrderBy query per type, so it is re-sorted each time it is enumerated.
    ''' </summary>
    Private Shared PropertyDictionary As New Dictionary(Of Type, IOrderedEnumerable(Of PropertyInfo))

    Public Shared Function GetOrderedHeader(T As Type, FieldDelimiter As String, addQuotes As Boolean, Optional fixedOrder As IOrderedEnumerable(Of PropertyInfo) = Nothing) As String
        Dim properties As IOrderedEnumerable(Of PropertyInfo)
        If fixedOrder Is Nothing Then
            properties = GetProperties(T)
        Else
            properties = fixedOrder
        End If

        Dim fieldnames = properties.Select(Function(p) FormatValue(p.Name, addQuotes, FieldDelimiter))
        Dim CSVHeader = String.Join(FieldDelimiter, fieldnames)
        Return CSVHeader
    End Function

    Public Shared Function GetOrderedValues(FieldDelimiter As String, instance As Object, addQuotes As Boolean, Optional fixedOrder As IOrderedEnumerable(Of PropertyInfo) = Nothing) As String
        Dim properties As IOrderedEnumerable(Of PropertyInfo)
        If fixedOrder Is Nothing Then
            properties = GetProperties(instance.GetType)
        Else
            properties = fixedOrder
        End If
        ' Uses the same ordering as GetOrderedHeader for the same type, which keeps each value
        ' under its name.
        Dim fieldvalues = properties.Select(Function(p) FormatValue(p.GetValue(instance).ToString, addQuotes, FieldDelimiter))
        Dim CSVValue = String.Join(FieldDelimiter, fieldvalues)
        Return CSVValue
    End Function

    Private Shared Function GetProperties(T As Type) As IOrderedEnumerable(Of PropertyInfo)

        'static dictionary: will get the cached instance
        If PropertyDictionary.ContainsKey(T) Then
            Return PropertyDictionary(T)
        Else
            Dim properties As IOrderedEnumerable(Of PropertyInfo)
            properties = T.GetProperties().OrderBy(Function(p) p.Name)
            PropertyDictionary.Add(T, properties)
            Return properties
        End If
    End Function

    Private Shared Function FormatValue(input As String, addQuotes As Boolean, fieldDelimiter As String) As String
        ' With delimiter "," the input a,"b" becomes a_b, so a value can never split into extra
        ' fields.
        Dim formatedValue As String = input.Replace(fieldDelimiter, "_").Replace("""", String.Empty)
        If addQuotes Then
            ' Embedded quotes were already removed, so the wrapped value needs no escaping.
            Return String.Format("""{0}""", formatedValue)
        Else
            Return formatedValue
        End If
    End Function

End Class
