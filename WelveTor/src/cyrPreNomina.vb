Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine


''' <summary>
''' Typed wrapper over the embedded cyrPreNomina.rpt layout. Sections and parameters are read by
''' position, so the .rpt's order governs what each property returns.
''' </summary>
Public Class cyrPreNomina
    Inherits ReportClass

    ''' <summary>
    ''' The setter discards assignments. This name must change together with FullResourceName if the
    ''' .rpt is renamed.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrPreNomina.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' do nothing
        End Set
    End Property
    ''' <summary>
    ''' Must match the manifest name of the embedded .rpt: "WelveTor." plus ResourceName.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "WelveTor.cyrPreNomina.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Sections are read by index 0 to 6.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    ''' <summary>
    ''' The property names do not follow position here: Section6 is index 2 and Section7 is index 4,
    ''' while Section3, Section4 and Section5 are 3, 5 and 6. Renumbering sections in the .rpt
    ''' changes which one each name returns.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    ''' <summary>
    ''' Parameters run 0 to 2 without gaps, so the .rpt must declare at least three. Reordering them
    ''' in the .rpt silently swaps what these properties return.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Filtros() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SubEmp() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 2 is SubEmp here but Empleados in cyrPreNominaRes, so code that fills both
            ' reports by position cannot use one parameter list for both.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

End Class


''' <summary>
''' Cached reports are sometimes appropriate for immutable or slow-changing reports
''' where the data need not be up-to-the-second accurate. Using cached reports can
''' improve the performance and scalability of your applicaion significantly. Crystal
''' Reports will take care of refreshing stale views. The view can also be explicitly 
''' flushed from the cache.
''' </summary>
''' <remarks>
''' If the report is read once and viewed multiple times, it is a candidate
''' for caching using the Cache Server. In order for a report to be cached
''' several requirements must be met. The report parameters can be of almost
''' any type. Sub-reports are not supported. Reports which use a stored procedure
''' or command table as their main datasource can not be cached. There is nothing 
''' which you as a developer need to do, the report will automatically either be
''' cached or not based on the above business rules.
''' </remarks>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcyrPreNomina
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ''' <summary>
    ''' No container is passed; Site stays Nothing unless something sites this component.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' This property controls whether the report will be cached or not. It is ignored by the
    ''' Cache Server Object when it decides if the report should be cached or not.
    ''' </summary>
    ''' <remarks>
    ''' Cache Server will take this readonly report and cache it without regard to 
    ''' the setting of this proeprty. If you set this to true on a report which contains
    ''' a stored procedure or command table, then the report will run once for every 
    ''' page view. 
    ''' </remarks>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Always True; assignments are dropped.
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' So different reports in different tabs or windows can share the same cache, the report
    ''' identity is determined by the report name and its parameter/formula settings.
    ''' This property disguises the identity of the report so individual reports do not reuse
    ''' each others caches. Should always return false.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            'return FALSE to prevent sharing -- not yet supported
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property


    ''' <summary>
    ''' Override this property to specify how long this report should be cached by default. 
    ''' Setting this property can be overridden by a global setting in the cache server 
    ''' or by the application developer when using the CRVS runtime object model.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Fixed at the library default; the setter ignores new values.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As System.TimeSpan)
        End Set
    End Property


    ''' <summary>
    ''' The Cache Server Object will call this function when it needs to create an instance
    ''' of the report. This generally happens in the cache builder process.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Each call builds a separate report owned by the caller.
        Dim rpt As New cyrPreNomina
        ' Copies this component's site, which may be Nothing.
        rpt.Site = Site
        Return rpt
    End Function

    ''' <summary>
    ''' Returns a unique seed to prefix the cache key. Allows the report writer to version
    ''' reports so caches are not shared between versions of the report
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        'by default, the ReportSource object will compute the cache key, 
        'but you can customize it by returning the string to use as a 
        'cache key prefix
        ' Always Nothing, and request is unused, so the default cache key applies unchanged.
        Return Nothing
    End Function

End Class
