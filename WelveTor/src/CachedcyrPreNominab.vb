Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine


''' <summary>
''' Cached reports are sometimes appropriate for immutable or slow-changing reports
''' where the data need not be up-to-the-second accurate. Crystal Reports will take
''' care of refreshing stale views. The view can also be explicitly flushed from the cache.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcyrPreNominab
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ''' <summary>
    ''' No container is passed; Site stays Nothing unless something sites this component.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' This property controls whether the report will be cached or not.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Always True; the setter ignores assignments.
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Keeps individual reports from reusing each others caches. Should always return false.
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
    ''' How long this report should be cached by default.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Fixed at the library default; assigning a value here has no effect.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As System.TimeSpan)
        End Set
    End Property


    ''' <summary>
    ''' The Cache Server Object will call this function when it needs to create an instance
    ''' of the report.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Creates a separate cyrPreNominab on every call, owned by the caller.
        Dim rpt As New cyrPreNominab
        ' Passes on this component's site, Nothing when unsited.
        rpt.Site = Site
        Return rpt
    End Function

    ''' <summary>
    ''' Returns a unique seed to prefix the cache key.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        'by default, the ReportSource object will compute the cache key
        ' Always Nothing, and request is never read, so the default key is used.
        Return Nothing
    End Function

End Class
