''' <summary>
''' Describes where each antibiotic's data sits in an import record. The drug name, result,
''' qualitative result and MIC modifier each have a field name, a field number, a start position and
''' a length. A test method and the drug's CALNEVIO code and potency are stored with them.
''' </summary>
Public Structure Type_ImportAntibioticFields

    Public DrugNameField As String
    Public DrugNameFieldNumber As Integer
    Public DrugNameStartPosition As Integer
    Public DrugNameLength As Integer
    Public DrugResultField As String
    Public DrugResultFieldNumber As Integer
    Public DrugResultStartPosition As Integer
    Public DrugResultLength As Integer
    Public DrugQualResultField As String
    Public DrugQualResultFieldNumber As Integer
    Public DrugQualResultStartPosition As Integer
    Public DrugQualResultLength As Integer
    Public DrugMicModifierFieldName As String
    Public DrugMicModifierFieldNumber As Integer
    Public DrugMicModifierStartPosition As Integer
    Public DrugMicModifierLength As Integer
    Public DrugTestMethod As Integer
    Public DrugCalnevioCode As String
    Public DrugCalnevioPotency As String

End Structure
