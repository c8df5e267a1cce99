' Holds one output row of eight text values, set once through the constructor and then read only.
' GetValueArray and GetHeaderLine list the same eight fields in the same order, so a header line
' and each row's values line up column for column.
Namespace GALROVIA_Feed_Integrator
Public Class CalculatedAdtValues
    ''' <summary>
    ''' Leaves every property at String.Empty through the property initializers.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal name_ As String, ByVal dob_ As String,
                   ByVal currentLocation_ As String, ByVal currentService_ As String,
                   ByVal admissionDate As String, ByVal locTwoDaysPrior As String,
                   ByVal servTwoDaysPrior As String, ByVal prevDischDate As String)

        ' ReadOnly auto-properties can only be assigned through their backing fields inside a
        ' constructor; values are stored exactly as given, so passing Nothing replaces the
        ' empty-string default with Nothing.
        _Name = name_
        _DOB = dob_
        _CurrentLocation = currentLocation_
        _CurrentService = currentService_
        _CalculatedAdmissionDate = admissionDate
        _LocationTwoDaysPrior = locTwoDaysPrior
        _ServiceTwoDaysPrior = servTwoDaysPrior
        _PreviousDischargeDate = prevDischDate
    End Sub

    Public ReadOnly Property Name As String = String.Empty
    Public ReadOnly Property DOB As String = String.Empty
    Public ReadOnly Property CurrentLocation As String = String.Empty
    Public ReadOnly Property CurrentService As String = String.Empty
    Public ReadOnly Property CalculatedAdmissionDate As String = String.Empty
    Public ReadOnly Property LocationTwoDaysPrior As String = String.Empty
    Public ReadOnly Property ServiceTwoDaysPrior As String = String.Empty
    Public ReadOnly Property PreviousDischargeDate As String = String.Empty

    ''' <summary>
    ''' Order must match GetHeaderLine; changing one without the other shifts every column under the
    ''' wrong header.
    ''' </summary>
    Public Function GetValueArray() As String()
        Return New String() {Name, DOB, CurrentLocation, CurrentService, CalculatedAdmissionDate, LocationTwoDaysPrior, ServiceTwoDaysPrior, PreviousDischargeDate}
    End Function

    ''' <summary>
    ''' For example, a delimiter of "," yields
    ''' "Name,DOB,CurrentLocation,CurrentService,CalculatedAdmissionDate,LocationTwoDaysPrior,ServiceTwoDaysPrior,PreviousDischargeDate".
    ''' </summary>
    Public Shared Function GetHeaderLine(ByVal fieldDelimiter As String) As String
        Return String.Join(fieldDelimiter, "Name", "DOB", "CurrentLocation",
                           "CurrentService", "CalculatedAdmissionDate",
                           "LocationTwoDaysPrior", "ServiceTwoDaysPrior",
                           "PreviousDischargeDate")
    End Function
End Class
End Namespace
