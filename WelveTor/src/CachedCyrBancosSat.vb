Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports Microsoft.VisualBasic

''' <summary>
''' The toolbox icon comes from the "report.bmp" resource in the assembly that defines
''' ExportOptions, not from this project.
''' </summary>
<Global.System.Drawing.ToolboxBitmap(GetType(ExportOptions), "report.bmp")>  _
        Public Class CachedcyrBancosSat
            Inherits System.ComponentModel.Component
            Implements CrystalDecisions.ReportSource.ICachedReport
            '''<summary>
            '''Define if the report is cacheable.
            '''</summary>
            Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
                Get
                    ' The setter discards its value, so this always reports the report as
                    ' cacheable.
                    Return True
                End Get
                Set(ByVal Value As Boolean)
                End Set
            End Property

            '''<summary>
            '''Define if the report should share db logon information.
            '''</summary>
            Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
                Get
                    ' Fixed at False, and assigning to it has no effect.
                    Return False
                End Get
                Set(ByVal Value As Boolean)
                End Set
            End Property

            '''<summary>
            '''The amount of time in minutes to cache the report before the report is considered expired.
            '''The report will be considered expired after CacheTimeOut.  Expired reports are not removed from the cache until
            '''a resource required to instanciate a non-cached report is under contention.
            '''</summary>
            Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
                Get
                    ' Every report uses the same library default timeout, and the setter ignores
                    ' assignments.
                    Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
                End Get
                Set(ByVal Value As System.TimeSpan)
                End Set
            End Property

            ''' <summary>
            ''' Builds a new cyrBancosSat on each call and keeps no reference to it.
            ''' </summary>
            Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
                Dim Report As cyrBancosSat = New cyrBancosSat()
                ' Passes on this component's site. For an unsited component that is Nothing, and
                ' the report is unsited too.
                Report.Site = Me.Site
                Return Report
            End Function

            Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
                ' The request is never read, so this returns Nothing for every request.
                Return Nothing
            End Function

        End Class
