' Binds the embedded Crystal Reports layout Credencial000.rpt to a typed report class and an
' ICachedReport wrapper. Credencial000 fixes the names used to load the layout. It exposes five
' sections and twelve parameter fields, from NombreEmpresa through Ano, each looked up by its
' position. CachedCredencial000 lets a report cache build a fresh Credencial000 on each call, with
' fixed caching settings. Every setter in both classes discards its value.
Option Explicit On
Option Strict Off

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' All accessors index into the loaded definition each time they are read, so they track the
''' section and parameter order of the .rpt.
''' </summary>
Public Class Credencial000
    Inherits ReportClass

    ''' <summary>
    ''' Adds no setup of its own beyond the base class.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            ' The setter discards assignments, so the short resource name is fixed.
            Return "Credencial000.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property


    ''' <summary>
    ''' Must equal the WelveTor namespace plus the .rpt file name of the embedded resource. Renaming
    ''' either one breaks loading.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            ' Assignments through the setter below are ignored, which keeps this name tied to the
            ' embedded resource.
            Return "WelveTor.Credencial000.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            ' Constant True; the setter has no effect.
            Return true
        End Get
        Set(ByVal value As Boolean)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid and from designer serialization, like every accessor in this
    ''' class.
    ''' </summary>
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get 
            ' Sections are positional: index 0 is the first section, and Section5 reads index 4.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get 
            ' Sections 2 to 4 use indexes 1 to 3 by the same rule.
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get 
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get 
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get 
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            ' Positions 0 and 1 match Contrato000 (NombreEmpresa, Filtros). From position 2 the
            ' two reports diverge.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Filtros() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Domicilio() As CrystalDecisions.Shared.IParameterField
        Get
            ' Domicilio through Ano take consecutive positions 2 to 11. Inserting a parameter in
            ' the .rpt shifts every later accessor by one.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Colonia() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Ciudad() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Imss() As CrystalDecisions.Shared.IParameterField
        Get
            ' Imss reads position 5 and Infonavit position 6, next to each other in the layout's
            ' parameter list.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Infonavit() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Rfc() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Telefono() As CrystalDecisions.Shared.IParameterField
        Get
            ' Telefono at 8 comes before Folio at 9 and Cp at 10. The order follows the layout,
            ' not the names, so keep it in step with the .rpt.
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Folio() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Cp() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Ano() As CrystalDecisions.Shared.IParameterField
        Get
            ' Ano reads position 11, the twelfth and last parameter field exposed here.
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property
    
End Class

''' <summary>
''' The toolbox icon comes from report.bmp in the assembly that defines ExportOptions.
''' </summary>
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedCredencial000
    Inherits Component
    Implements ICachedReport

    ''' <summary>
    ''' No fields; the cache settings are constants.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Overridable Overloads Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            ' Always True regardless of assignment, so the cache may store this report.
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' do nothing, always cacheable
        End Set
    End Property

    Public Overridable Overloads Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            ' Always False; any assigned value is dropped.
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' do nothing; dblogons are not stored in cache
        End Set
    End Property

    Public Overridable Overloads Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' Uses the shared default timeout from CachedReportConstants.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Returned as ReportDocument to satisfy the interface.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' Each call builds a separate Credencial000, so callers of this factory never share one
        ' report's parameter values.
        Dim rpt As Credencial000 = New Credencial000()

        ' Passes this component's Site on, so the new report sits in the same container.
        rpt.Site = Me.Site

        Return rpt
    End Function

    ''' <summary>
    ''' The request argument is not read.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey

        ' The default is to return Nothing and we'll use the key
        ' generated by the ReportManager.  If you'd like to use
        ' your own location for validating the cache,
        ' specify that here.
        ' Please remember that the key has to be unique; so if 
        ' you are going to create your own, please make sure
        ' you are using something that is going to be
        ' unique and not report specific.  Also, make sure
        ' you don't use any special characters that may cause
        ' a problem on your cache provider,  for example, the
        ' built-in file system cache doesn't like '*' or ':'.
        Return Nothing
    End Function
End Class
