' Stand-in for the Crystal Reports runtime (CrystalDecisions.Shared, .ReportSource, .CrystalReports.Engine,
' .Windows.Forms): no layout engine. A report keeps its name, parameter values and the rows handed to it;
' the viewer shows them, an export writes them as text to the path asked for, printing only records the job.
Imports System.ComponentModel
Imports System.Data
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms

Namespace Global.CrystalDecisions.Shared
    Public Interface IParameterField
        ReadOnly Property Name As String
        Property CurrentValue As Object
    End Interface
    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport = 1
        RichText = 2
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
        Text = 9
        CharacterSeparatedValues = 10
    End Enum
    Public Class ExportOptions
    End Class
    Public Class RequestContext
    End Class
End Namespace

Namespace Global.CrystalDecisions.ReportSource
    Public Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromMinutes(5)
    End Class
    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(request As [Shared].RequestContext) As String
    End Interface
End Namespace

Namespace Global.CrystalDecisions.CrystalReports.Engine
    Public Class LoadSaveReportException
        Inherits Exception
        Public Sub New(msg As String)
            MyBase.New(msg)
        End Sub
    End Class

    Public Class ReportDocument
        Inherits Component
        ''' <summary>Every PrintToPrinter call: "report|copies|collated|start|end" (nothing reaches a printer).</summary>
        Public Shared ReadOnly PrintLog As New List(Of String)
        Public ReadOnly Property ReportDefinition As New ReportDefinition
        Public ReadOnly Property DataDefinition As New DataDefinition
        Public Property FileName As String = ""
        ''' <summary>The rows handed to SetDataSource (a copy, as filtered and sorted then).</summary>
        Public Property DataSourceTable As DataTable

        Public Overridable Function ReportName() As String
            If FileName <> "" Then Return Path.GetFileNameWithoutExtension(FileName.Replace("\", "/"))
            Return Me.GetType().Name
        End Function
        ''' <summary>
        ''' Only checks that the file exists and keeps its path; Crystal's Load also opens the
        ''' report definition, so here a file that is not a report loads without error.
        ''' </summary>
        Public Sub Load(filename As String)
            If Not File.Exists(filename) Then Throw New LoadSaveReportException("Load report failed: " & filename)
            Me.FileName = filename
        End Sub
        Public Sub SetDataSource(dataSet As DataSet)
            DataSourceTable = If(dataSet.Tables.Count > 0, dataSet.Tables(0).Copy(), New DataTable)
        End Sub
        Public Sub SetDataSource(dataTable As DataTable)
            DataSourceTable = dataTable.Copy()
        End Sub
        Public Sub SetDataSource(dataView As DataView)
            DataSourceTable = If(dataView.Table Is Nothing, New DataTable, dataView.ToTable())
        End Sub
        ''' <summary>
        ''' A name the report does not declare is added as a new parameter here, whereas Crystal
        ''' throws for an unknown parameter name.
        ''' </summary>
        Public Sub SetParameterValue(name As String, val As Object)
            DataDefinition.ParameterFields(name).CurrentValue = val
        End Sub
        ''' <summary>
        ''' formatType is ignored: every format, PDF and Excel included, gets the same UTF-8 text
        ''' from ToText, where Crystal renders the report in the format asked for.
        ''' </summary>
        Public Sub ExportToDisk(formatType As [Shared].ExportFormatType, fileName As String)
            Dim strDir As String = Path.GetDirectoryName(fileName)
            If strDir <> "" Then Directory.CreateDirectory(strDir)
            File.WriteAllText(fileName, ToText(), Encoding.UTF8)
        End Sub
        Public Sub PrintToPrinter(nCopies As Integer, collated As Boolean, startPageN As Integer, endPageN As Integer)
            SyncLock PrintLog
                PrintLog.Add(ReportName() & "|" & nCopies & "|" & collated & "|" & startPageN & "|" & endPageN)
            End SyncLock
        End Sub
        ''' <summary>The report as text: name, one "name: value" line per parameter, then the rows tab-separated.</summary>
        Public Function ToText() As String
            Dim sb As New StringBuilder
            sb.AppendLine(ReportName())
            For Each p As ParameterFieldDefinition In DataDefinition.ParameterFields
                sb.AppendLine(p.Name & ": " & Convert.ToString(p.CurrentValue))
            Next
            sb.AppendLine()
            If DataSourceTable IsNot Nothing Then
                sb.AppendLine(String.Join(vbTab, DataSourceTable.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
                For Each r As DataRow In DataSourceTable.Rows
                    sb.AppendLine(String.Join(vbTab, r.ItemArray.Select(Function(o) Convert.ToString(o))))
                Next
            End If
            Return sb.ToString()
        End Function
    End Class

    ''' <summary>Base of the typed report classes. Their Section*/Parameter_* properties name the sections and
    ''' parameters by position; New reads them so that SetParameterValue(name) finds the declared index.</summary>
    Public Class ReportClass
        Inherits ReportDocument
        Public Overridable Property ResourceName As String = ""
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String = ""
        Public Sub New()
            For Each pi As PropertyInfo In Me.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If pi.GetIndexParameters().Length > 0 Then Continue For
                If pi.Name.StartsWith("Parameter_") AndAlso GetType([Shared].IParameterField).IsAssignableFrom(pi.PropertyType) Then
                    CType(pi.GetValue(Me, Nothing), ParameterFieldDefinition).Name = pi.Name.Substring(10)
                ElseIf pi.PropertyType Is GetType(Section) Then
                    CType(pi.GetValue(Me, Nothing), Section).Name = pi.Name
                End If
            Next
        End Sub
        Public Overrides Function ReportName() As String
            If FileName = "" AndAlso ResourceName <> "" Then Return Path.GetFileNameWithoutExtension(ResourceName)
            Return MyBase.ReportName()
        End Function
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New Sections
    End Class
    ''' <summary>Grows on demand: any index a report class reads is valid.</summary>
    Public Class Sections
        Inherits List(Of Section)
        Default Public Overloads ReadOnly Property Item(index As Integer) As Section
            Get
                While Count <= index
                    Add(New Section With {.Name = "Section" & (Count + 1)})
                End While
                Return MyBase.Item(index)
            End Get
        End Property
    End Class
    Public Class Section
        Public Property Name As String
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFieldDefinitions
    End Class
    ''' <summary>Grows on demand, by index or by a new name.</summary>
    Public Class ParameterFieldDefinitions
        Inherits List(Of ParameterFieldDefinition)
        Default Public Overloads ReadOnly Property Item(index As Integer) As ParameterFieldDefinition
            Get
                While Count <= index
                    Add(New ParameterFieldDefinition With {.Name = "Parameter" & Count})
                End While
                Return MyBase.Item(index)
            End Get
        End Property
        Default Public Overloads ReadOnly Property Item(name As String) As ParameterFieldDefinition
            Get
                Dim p As ParameterFieldDefinition = Me.FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
                If p Is Nothing Then
                    p = New ParameterFieldDefinition With {.Name = name}
                    Add(p)
                End If
                Return p
            End Get
        End Property
    End Class
    Public Class ParameterFieldDefinition
        Implements [Shared].IParameterField
        Public Property Name As String Implements [Shared].IParameterField.Name
        Public Property CurrentValue As Object Implements [Shared].IParameterField.CurrentValue
    End Class
End Namespace

Namespace Global.CrystalDecisions.Windows.Forms
    ''' <summary>Shows the report's name and parameters in a label and its rows in a grid.</summary>
    Public Class CrystalReportViewer
        Inherits Control
        Private ReadOnly lblTitulo As New Label With {.Dock = DockStyle.Top, .AutoSize = True, .Name = "lblTitulo"}
        Private ReadOnly grdDatos As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .Name = "grdDatos"}
        Private objReportSource As Object
        Public Property ActiveViewIndex As Integer
        Public Property BorderStyle As BorderStyle
        ''' <summary>
        ''' Both formulas are stored but never applied, so the grid shows every row of the data
        ''' source; Crystal's viewer filters the records by them.
        ''' </summary>
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""
        Public Sub New()
            Controls.Add(grdDatos)
            Controls.Add(lblTitulo)
        End Sub
        Public Property ReportSource As Object
            Get
                Return objReportSource
            End Get
            Set(value As Object)
                objReportSource = value
                RefreshReport()
            End Set
        End Property
        Public Sub RefreshReport()
            Dim rpt As CrystalReports.Engine.ReportDocument = TryCast(objReportSource, CrystalReports.Engine.ReportDocument)
            If rpt Is Nothing Then
                lblTitulo.Text = "" : grdDatos.DataSource = Nothing : Return
            End If
            lblTitulo.Text = String.Join(vbCrLf, rpt.ToText().Split({vbCrLf, vbLf}, StringSplitOptions.None).TakeWhile(Function(s) s <> ""))
            grdDatos.DataSource = rpt.DataSourceTable
        End Sub
    End Class
End Namespace
