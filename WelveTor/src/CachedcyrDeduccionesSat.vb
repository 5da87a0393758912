' Exposes the cyrDeduccionesSat report to a report cache through ICachedReport: the cache reads
' the fixed settings below and calls CreateReport whenever it needs a new instance.
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel


''' <summary>
''' Takes the toolbox icon from the report.bmp resource that is looked up beside the ExportOptions
''' type.
''' </summary>
<Global.System.Drawing.ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcyrDeduccionesSat
    Inherits Component
    Implements ICachedReport

#Region "ICachedReport Members"

    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Always CachedReportConstants.DEFAULT_TIMEOUT, and the setter discards assignments, so a
    ''' different expiry needs an override.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As System.TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As System.TimeSpan)
        End Set
    End Property

    ''' <summary>
    ''' Each call returns a new report that shares this component's Site rather than a single cached
    ''' object.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As New cyrDeduccionesSat()
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' Returns Nothing, so no custom key is built from the request.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey


        Return Nothing
    End Function

#End Region
End Class
