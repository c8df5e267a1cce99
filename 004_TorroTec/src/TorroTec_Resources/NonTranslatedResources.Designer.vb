Option Strict On
Option Explicit On

Imports System

Namespace TorroTec_Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class NonTranslatedResources
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TorroTec.NonTranslatedResources", GetType(NonTranslatedResources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Access.
        '''</summary>
        Public Shared ReadOnly Property Access() As String
            Get
                Return ResourceManager.GetString("Access", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to AMASS.
        '''</summary>
        Public Shared ReadOnly Property AMASS() As String
            Get
                Return ResourceManager.GetString("AMASS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to BacLink.
        '''</summary>
        Public Shared ReadOnly Property BacLink_SoftwareTitle() As String
            Get
                Return ResourceManager.GetString("BacLink_SoftwareTitle", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property BostonMa() As String
            Get
                Return ResourceManager.GetString("BostonMa", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property SelvovexAddress() As String
            Get
                Return ResourceManager.GetString("SelvovexAddress", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property SelvovexAndWomensHospital() As String
            Get
                Return ResourceManager.GetString("SelvovexAndWomensHospital", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property BuildDate() As String
            Get
                Return ResourceManager.GetString("BuildDate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to CAPTURA.
        '''</summary>
        Public Shared ReadOnly Property CAPTURA() As String
            Get
                Return ResourceManager.GetString("CAPTURA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cusum Medium.
        '''</summary>
        Public Shared ReadOnly Property CusumMedium() As String
            Get
                Return ResourceManager.GetString("CusumMedium", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cusum Mild.
        '''</summary>
        Public Shared ReadOnly Property CusumMild() As String
            Get
                Return ResourceManager.GetString("CusumMild", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cusum Ultra.
        '''</summary>
        Public Shared ReadOnly Property CusumUltra() As String
            Get
                Return ResourceManager.GetString("CusumUltra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to dBASE.
        '''</summary>
        Public Shared ReadOnly Property dBASE() As String
            Get
                Return ResourceManager.GetString("dBASE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to DHIS2.
        '''</summary>
        Public Shared ReadOnly Property DHIS2() As String
            Get
                Return ResourceManager.GetString("DHIS2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DrDorroTroEmail() As String
            Get
                Return ResourceManager.GetString("DrDorroTroEmail", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DrsDorroTroAndJalvetra() As String
            Get
                Return ResourceManager.GetString("DrsDorroTroAndJalvetra", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DrJalvetraEmail() As String
            Get
                Return ResourceManager.GetString("DrJalvetraEmail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to EARSNet/CAESAR.
        '''</summary>
        Public Shared ReadOnly Property EARSNet_CAESAR() As String
            Get
                Return ResourceManager.GetString("EARSNet_CAESAR", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Public Shared ReadOnly Property EmptyAccessTemplate() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EmptyAccessTemplate", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Excel.
        '''</summary>
        Public Shared ReadOnly Property Excel() As String
            Get
                Return ResourceManager.GetString("Excel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Exponential Weighted Moving Average.
        '''</summary>
        Public Shared ReadOnly Property ExponentialWeightedMovingAverage() As String
            Get
                Return ResourceManager.GetString("ExponentialWeightedMovingAverage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to FAO.
        '''</summary>
        Public Shared ReadOnly Property FAO() As String
            Get
                Return ResourceManager.GetString("FAO", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property FlemingFund() As String
            Get
                Return ResourceManager.GetString("FlemingFund", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to GLASS.
        '''</summary>
        Public Shared ReadOnly Property GLASS() As String
            Get
                Return ResourceManager.GetString("GLASS", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property HelpEmail() As String
            Get
                Return ResourceManager.GetString("HelpEmail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to HIPAA.
        '''</summary>
        Public Shared ReadOnly Property HIPAA() As String
            Get
                Return ResourceManager.GetString("HIPAA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to JANIS.
        '''</summary>
        Public Shared ReadOnly Property JANIS() As String
            Get
                Return ResourceManager.GetString("JANIS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to μg/mL.
        '''</summary>
        Public Shared ReadOnly Property MicrogramsPerMilliliter() As String
            Get
                Return ResourceManager.GetString("MicrogramsPerMilliliter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to mm.
        '''</summary>
        Public Shared ReadOnly Property Millimeter() As String
            Get
                Return ResourceManager.GetString("Millimeter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Moving Average.
        '''</summary>
        Public Shared ReadOnly Property MovingAverage() As String
            Get
                Return ResourceManager.GetString("MovingAverage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Prospective.
        '''</summary>
        Public Shared ReadOnly Property Prospective() As String
            Get
                Return ResourceManager.GetString("Prospective", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ResXTranslator.
        '''</summary>
        Public Shared ReadOnly Property ResXTranslator() As String
            Get
                Return ResourceManager.GetString("ResXTranslator", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Retrospective.
        '''</summary>
        Public Shared ReadOnly Property Retrospective() As String
            Get
                Return ResourceManager.GetString("Retrospective", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to SaTScan.
        '''</summary>
        Public Shared ReadOnly Property SaTScan() As String
            Get
                Return ResourceManager.GetString("SaTScan", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Simulated Prospective.
        '''</summary>
        Public Shared ReadOnly Property SimulatedProspective() As String
            Get
                Return ResourceManager.GetString("SimulatedProspective", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Space Time Multinomial.
        '''</summary>
        Public Shared ReadOnly Property SpaceTimeMultinomial() As String
            Get
                Return ResourceManager.GetString("SpaceTimeMultinomial", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Space Time Permutation.
        '''</summary>
        Public Shared ReadOnly Property SpaceTimePermutation() As String
            Get
                Return ResourceManager.GetString("SpaceTimePermutation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Space Time Poisson.
        '''</summary>
        Public Shared ReadOnly Property SpaceTimePoisson() As String
            Get
                Return ResourceManager.GetString("SpaceTimePoisson", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Space Time Uniform.
        '''</summary>
        Public Shared ReadOnly Property SpaceTimeUniform() As String
            Get
                Return ResourceManager.GetString("SpaceTimeUniform", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Spatial Multinomial.
        '''</summary>
        Public Shared ReadOnly Property SpatialMultinomial() As String
            Get
                Return ResourceManager.GetString("SpatialMultinomial", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to SQLite.
        '''</summary>
        Public Shared ReadOnly Property SQLite() As String
            Get
                Return ResourceManager.GetString("SQLite", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Temporal Multinomial.
        '''</summary>
        Public Shared ReadOnly Property TemporalMultinomial() As String
            Get
                Return ResourceManager.GetString("TemporalMultinomial", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Temporal Poisson.
        '''</summary>
        Public Shared ReadOnly Property TemporalPoisson() As String
            Get
                Return ResourceManager.GetString("TemporalPoisson", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Temporal Uniform.
        '''</summary>
        Public Shared ReadOnly Property TemporalUniform() As String
            Get
                Return ResourceManager.GetString("TemporalUniform", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property WHOAddress() As String
            Get
                Return ResourceManager.GetString("WHOAddress", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to CALNEVIO.
        '''</summary>
        Public Shared ReadOnly Property CALNEVIO() As String
            Get
                Return ResourceManager.GetString("CALNEVIO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to CALNEVIO.
        '''</summary>
        Public Shared ReadOnly Property CALNEVIO_SoftwareTitle() As String
            Get
                Return ResourceManager.GetString("CALNEVIO_SoftwareTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to CALNEVIO SQLite.
        '''</summary>
        Public Shared ReadOnly Property CALNEVIO_SQLite() As String
            Get
                Return ResourceManager.GetString("CALNEVIO_SQLite", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to CALNEVIO SQLite.
        '''</summary>
        Public Shared ReadOnly Property WHONETSQLitePageLink() As String
            Get
                Return ResourceManager.GetString("WHONETSQLitePageLink", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CALNEVIOWebSite() As String
            Get
                Return ResourceManager.GetString("CALNEVIOWebSite", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
