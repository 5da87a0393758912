' Binds the embedded Crystal Reports layout Contrato000.rpt to a typed report class and a
' cache-aware wrapper component. Contrato000 fixes the resource names the engine uses for the
' layout. It exposes five sections and twenty-three parameter fields (NombreEmpresa, Filtros,
' FechaImpresion and L01 to L20) as typed properties that look them up by position.
' CachedContrato000 implements ICachedReport so a report cache can create fresh Contrato000
' instances. Every setter in both classes ignores its value, which keeps the reported settings
' fixed.
Option Explicit On
Option Strict Off

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' A typed wrapper over ReportClass. All section and parameter accessors resolve by index each time
''' they are read, so they reflect whatever order the loaded .rpt defines.
''' </summary>
Public Class Contrato000
    Inherits ReportClass

    ''' <summary>
    ''' Adds no setup of its own beyond the base class.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The setter discards any value, so the report always names Contrato000.rpt.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            ' This is the short file name only; the qualified form is in FullResourceName.
            Return "Contrato000.rpt"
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
            ' The setter below ignores assignments, so this name cannot be redirected at run time.
            Return "WelveTor.Contrato000.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            ' Fixed at True; assignments are ignored.
            Return true
        End Get
        Set(ByVal value As Boolean)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) and the Hidden serialization setting keep these accessors out of the
    ''' property grid and out of designer-generated code.
    ''' </summary>
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get 
            ' Index 0 is the first section in the layout. Moving or deleting sections in the .rpt
            ' shifts what Section1 through Section5 return.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get 
            ' Section2 through Section4 follow the same positional rule, at indexes 1 to 3.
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
            ' Section5 reads index 4, the fifth section of the layout.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameters are fetched by position, not by name. Reordering parameter fields in the
            ' .rpt makes every accessor from here down return a different field.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Filtros() As CrystalDecisions.Shared.IParameterField
        Get
            ' Filtros sits at position 1, directly after NombreEmpresa. Changing its place in the
            ' .rpt silently changes what this accessor returns.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_FechaImpresion() As CrystalDecisions.Shared.IParameterField
        Get
            ' FechaImpresion at position 2 is the last named parameter; the numbered ones start at
            ' 3.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L01() As CrystalDecisions.Shared.IParameterField
        Get
            ' Numbered parameters are offset by two: L01 reads position 3, so Ln reads position n
            ' + 2.
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L02() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L03() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L04() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L05() As CrystalDecisions.Shared.IParameterField
        Get
            ' For L05, 5 + 2 gives position 7.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L06() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L07() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L08() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L09() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L10() As CrystalDecisions.Shared.IParameterField
        Get
            ' L10 follows the same offset: 10 + 2 = 12.
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L11() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L12() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L13() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L14() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L15() As CrystalDecisions.Shared.IParameterField
        Get
            ' L15 reads position 17 by the same n + 2 rule.
            Return Me.DataDefinition.ParameterFields(17)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L16() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(18)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L17() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(19)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L18() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(20)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L19() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(21)
        End Get
    End Property
    
    <Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_L20() As CrystalDecisions.Shared.IParameterField
        Get
            ' L20 reads position 22, the twenty-third and last parameter field this class exposes.
            Return Me.DataDefinition.ParameterFields(22)
        End Get
    End Property
    
End Class

''' <summary>
''' The toolbox icon is the report.bmp resource, looked up in the assembly that defines
''' ExportOptions.
''' </summary>
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedContrato000
    Inherits Component
    Implements ICachedReport

    ''' <summary>
    ''' Holds no state; every property below returns a constant.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Overridable Overloads Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            ' Always True, telling the cache it may store this report; the setter keeps it that
            ' way.
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' do nothing, always cacheable
        End Set
    End Property

    Public Overridable Overloads Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            ' Always False; the assigned value is discarded.
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' do nothing; dblogons are not stored in cache
        End Set
    End Property

    Public Overridable Overloads Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' Uses the library's default timeout constant rather than a per-report value;
            ' assignments are ignored.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            ' do nothing
        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' A new report object is built on every call; nothing is reused between calls here.
        Dim rpt As Contrato000 = New Contrato000()

        ' Copies this component's Site so the report shares the same container and designer
        ' services.
        rpt.Site = Me.Site

        ' Returned as the ReportDocument base type that ICachedReport requires.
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
