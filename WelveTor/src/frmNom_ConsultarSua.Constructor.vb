' Declares the construction, disposal and instance-wide state of a Windows form split across
' partial class files. Every field is created with New as its declaration, so VB runs these
' initializers right after the base constructor call and before InitializeComponent, and all of
' them exist by the time any form code runs. Data access is grouped per area as a connection plus
' an adapter, DataSet, command, DataView and DataTable. The groups share no objects, so each
' area's objects are configured and filled separately. Disposal here only releases the designer's
' component container before handing off to the base form.
#Region "Imports"
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Management
Imports SF_ConectorWS_TypeLib
Imports System.ServiceModel
Imports System.ServiceModel.Description
#End Region

Partial Public Class frmNom_ConsultarSua
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' The base Form must be constructed first. The field initializers below run immediately
        ' after this call, so they are ready before InitializeComponent runs.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The value is True only on an explicit Dispose call, when managed objects may still be
        ' released. From the finalizer path it is False and the container is skipped.
        If disposing Then
            ' The container can be Nothing when the designer registered no components, so the
            ' guard avoids a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whatever the value of disposing, so the base form always releases its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

#End Region

    ''' <summary>
    ''' Both helper objects are built eagerly for each form instance, even if they are never used.
    ''' </summary>
    Private claExhibeLogo As New WelveTor.claseExhibeLogo
    Private frmImp As New WelveTor.frmNom_ImpReportes
    ''' <summary>
    ''' Each connection is a separate unopened object with no settings applied in this file.
    ''' Opening, closing and the connection string are left to other code.
    ''' </summary>
    Private cnnBDNom As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomAbm As New System.Data.SqlClient.SqlConnection
    Private cnnBDNom2 As New System.Data.SqlClient.SqlConnection
    Private cnnBDTabVacAgu As New System.Data.SqlClient.SqlConnection
    Private cnnBDAcu As New System.Data.SqlClient.SqlConnection
    Private cnnBDConIng As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomEmp As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomClaCon As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomFolio As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomCon As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomIngr As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomEgre As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomDep As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomPue As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomGpo As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomCla As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomCiu As New System.Data.SqlClient.SqlConnection

    ''' <summary>
    ''' The DataSet, DataView and DataTable in each group are independent new objects. No link
    ''' exists between them until code assigns a table to the view or fills the set.
    ''' </summary>
    Private dapNom As New System.Data.SqlClient.SqlDataAdapter
    Private dasNom As New DataSet
    Private cmdNom As New System.Data.SqlClient.SqlCommand
    Private davNom As New System.Data.DataView
    Private datNom As New System.Data.DataTable

    Private dapTabVacAgu As New System.Data.SqlClient.SqlDataAdapter
    Private dasTabVacAgu As New DataSet
    Private cmdTabVacAgu As New System.Data.SqlClient.SqlCommand
    Private davTabVacAgu As New System.Data.DataView
    Private datTabVacAgu As New System.Data.DataTable

    Private dapConIng As New System.Data.SqlClient.SqlDataAdapter
    Private dasConIng As New DataSet
    Private cmdConIng As New System.Data.SqlClient.SqlCommand
    Private davConIng As New System.Data.DataView
    Private datConIng As New System.Data.DataTable

    Private dapAcu As New System.Data.SqlClient.SqlDataAdapter
    Private dasAcu As New DataSet
    Private cmdAcu As New System.Data.SqlClient.SqlCommand
    Private davAcu As New System.Data.DataView
    Private datAcu As New System.Data.DataTable

    Private dapEmp As New System.Data.SqlClient.SqlDataAdapter
    Private dasEmp As New DataSet
    Private cmdEmp As New System.Data.SqlClient.SqlCommand
    Private davEmp As New System.Data.DataView
    Private datEmp As New System.Data.DataTable

    Private dapCdx2 As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdx2 As New System.Data.SqlClient.SqlCommand
    Private dasCdx2 As New DataSet
    Private datCdx2 As New System.Data.DataTable
    Private davCdx2 As New System.Data.DataView

    Private dapIngr As New System.Data.SqlClient.SqlDataAdapter
    Private dasIngr As New DataSet
    Private cmdIngr As New System.Data.SqlClient.SqlCommand
    Private davIngr As New System.Data.DataView
    Private datIngr As New System.Data.DataTable

    Private dapEgre As New System.Data.SqlClient.SqlDataAdapter
    Private dasEgre As New DataSet
    Private cmdEgre As New System.Data.SqlClient.SqlCommand
    Private davEgre As New System.Data.DataView
    Private datEgre As New System.Data.DataTable

    ''' <summary>
    ''' This group declares an adapter, command and DataSet but no DataView or DataTable.
    ''' </summary>
    Private dapCla As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCla As New System.Data.SqlClient.SqlCommand
    Private dasCla As New DataSet
    Private dapPue As New System.Data.SqlClient.SqlDataAdapter
    Private dasPue As New DataSet
    Private cmdPue As New System.Data.SqlClient.SqlCommand
    Private davPue As New System.Data.DataView
    Private datPue As New System.Data.DataTable
    Private dapDep As New System.Data.SqlClient.SqlDataAdapter
    Private dasDep As New DataSet

    Private cmdDep As New System.Data.SqlClient.SqlCommand
    Private davDep As New System.Data.DataView
    Private datDep As New System.Data.DataTable
    Private dapGpo As New System.Data.SqlClient.SqlDataAdapter
    Private dasGpo As New DataSet
    Private cmdGpo As New System.Data.SqlClient.SqlCommand
    Private davGpo As New System.Data.DataView
    Private datGpo As New System.Data.DataTable
    Private dapCiu As New System.Data.SqlClient.SqlDataAdapter
    Private dasCiu As New DataSet
    Private cmdCiu As New System.Data.SqlClient.SqlCommand
    Private davCiu As New System.Data.DataView
    Private datCiu As New System.Data.DataTable
    Private dapAbm As New System.Data.SqlClient.SqlDataAdapter
    Private dasAbm As New DataSet
    Private cmdAbm As New System.Data.SqlClient.SqlCommand
    Private davAbm As New System.Data.DataView
    Private datAbm As New System.Data.DataTable
    Private dapCon As New System.Data.SqlClient.SqlDataAdapter
    Private dasCon As New DataSet
    Private cmdCon As New System.Data.SqlClient.SqlCommand
    Private davCon As New System.Data.DataView
    Private datCon As New System.Data.DataTable

    Private dapClaCon As New System.Data.SqlClient.SqlDataAdapter
    Private dasClaCon As New DataSet
    Private cmdClaCon As New System.Data.SqlClient.SqlCommand
    Private davClaCon As New System.Data.DataView
    Private datClaCon As New System.Data.DataTable
    ''' <summary>
    ''' This adapter and the three commands after it stand alone, without a matching DataSet or
    ''' table in this file.
    ''' </summary>
    Private dapCdx As New System.Data.SqlClient.SqlDataAdapter
    Private cmdSum As New System.Data.SqlClient.SqlCommand
    Private cmdDatos As New System.Data.SqlClient.SqlCommand
    Private cmdFolio As New System.Data.SqlClient.SqlCommand
    Private claRegSeg As New WelveTor.claseRegistraSeguridad
    ''' <summary>
    ''' Starts as True for every new instance of the form.
    ''' </summary>
    Private bLoad As Boolean = True

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to this dialog's events. Because
    ''' it is created with New, the dialog exists from construction.
    ''' </summary>
    Friend WithEvents opfExplorador As New System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' A class-level Dim is Private. The Process object is created here but not configured or
    ''' started.
    ''' </summary>
    Dim proProc As Process = New Process

    ''' <summary>
    ''' A class-level Dim is Private. The value has no drive letter, so it does not name a full
    ''' location by itself.
    ''' </summary>
    Dim strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de datos SQL"


End Class
