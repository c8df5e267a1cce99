' Holds fixed upper-case string values, grouped into three classes by kind, each exposed as a
' shared read-only property so callers compare against one spelling of each value.
Namespace DHIS2

    Public Class DataDimensionTypes
        Public Shared ReadOnly Property Disaggregation As String = "DISAGGREGATION"
        Public Shared ReadOnly Property Attribute As String = "ATTRIBUTE"
    End Class

    Public Class DataElementDomainTypes
        Public Shared ReadOnly Property Tracker As String = "TRACKER"
        Public Shared ReadOnly Property Aggregate As String = "AGGREGATE"
    End Class

    Public Class DataElementAggregationTypes
        Public Shared ReadOnly Property None As String = "NONE"
        Public Shared ReadOnly Property Sum As String = "SUM"
    End Class

End Namespace
