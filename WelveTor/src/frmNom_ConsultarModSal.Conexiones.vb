' Holds the setup for a Windows Forms form: a constructor that builds its designer controls, a
' Dispose override that releases the designer's component container, and a large set of instance
' fields. The fields are SQL Server connections and, for each data area, a matching adapter,
' dataset, command, view and table, all created empty with the form. No connection string, command
' text or fill is set in these declarations.
Imports System.Data.SqlClient
Imports SIE.Base
Imports SIE.Base.Administracion
Imports SIE.Base.LicenciaSistemaSegundoPlano
Imports System.Management
Imports Microsoft.Win32

Partial Public Class frmNom_ConsultarModSal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers run before InitializeComponent, so the helper and data objects already
    ''' exist when the designer code builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose; on the finalizer path managed
        ' objects may already be collected, so only the base call runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Reached in both paths, so the base Form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms

    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Created once per form instance and kept for the form's lifetime.
    ''' </summary>
    Private frmImp As New frmNom_ImpReportes

    ''' <summary>
    ''' With As New, each listed name gets its own SqlConnection, so these are distinct, unopened
    ''' connections.
    ''' </summary>
    Dim cnnBDNom, cnnBDNomInc, cnnBDNomAbm, cnnBDNom2, cnnBDTabVacAgu, cnnBDAcu As New SqlConnection
    Dim cnnBDConIng, cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomClaCon, cnnBDNomFolio As New SqlConnection
    Dim cnnBDNomCon, cnnBDNomIngr, cnnBDNomEgre As New SqlConnection
    Dim cnnBDNomDep, cnnBDNomPue, cnnBDNomGpo, cnnBDNomCla, cnnBDNomCiu As New SqlConnection

    ''' <summary>
    ''' Each block of adapter, dataset, command, view and table serves one query area, so filling or
    ''' filtering one area leaves the others' rows untouched.
    ''' </summary>
    Dim dapNom As New SqlDataAdapter
    Dim dasNom As New DataSet
    Dim cmdNom As New SqlCommand
    Dim davNom As New DataView
    Dim datNom As New DataTable


    Dim dapTabVacAgu As New SqlDataAdapter
    Dim dasTabVacAgu As New DataSet
    Dim cmdTabVacAgu As New SqlCommand
    Dim davTabVacAgu As New DataView
    Dim datTabVacAgu As New DataTable

    Dim dapConIng As New SqlDataAdapter
    Dim dasConIng As New DataSet
    Dim cmdConIng As New SqlCommand
    Dim davConIng As New DataView
    Dim datConIng As New DataTable

    Dim dapAcu As New SqlDataAdapter
    Dim dasAcu As New DataSet
    Dim cmdAcu As New SqlCommand
    Dim davAcu As New DataView
    Dim datAcu As New DataTable

    Dim dapEmp As New SqlDataAdapter
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim davEmp As New DataView
    Dim datEmp As New DataTable

    Dim dapInc As New SqlDataAdapter
    Dim dasInc As New DataSet
    Dim cmdInc As New SqlCommand
    Dim davInc As New DataView
    Dim datInc As New DataTable

    Dim dapCdx2 As New SqlDataAdapter
    Dim cmdCdx2 As New SqlCommand
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim davCdx2 As New DataView

    Dim dapIngr As New SqlDataAdapter
    Dim dasIngr As New DataSet
    Dim cmdIngr As New SqlCommand
    Dim davIngr As New DataView
    Dim datIngr As New DataTable

    Dim dapEgre As New SqlDataAdapter
    Dim dasEgre As New DataSet
    Dim cmdEgre As New SqlCommand
    Dim davEgre As New DataView
    Dim datEgre As New DataTable

    ''' <summary>
    ''' This area has only an adapter, command and dataset, with no view or table of its own.
    ''' </summary>
    Dim dapCla As New SqlDataAdapter
    Dim cmdCla As New SqlCommand
    Dim dasCla As New DataSet

    Dim dapPue As New SqlDataAdapter
    Dim dasPue As New DataSet
    Dim cmdPue As New SqlCommand
    Dim davPue As New DataView
    Dim datPue As New DataTable

    Dim dapDep As New SqlDataAdapter
    Dim dasDep As New DataSet
    Dim cmdDep As New SqlCommand
    Dim davDep As New DataView
    Dim datDep As New DataTable

    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim davGpo As New DataView
    Dim datGpo As New DataTable

    Dim dapCiu As New SqlDataAdapter
    Dim dasCiu As New DataSet
    Dim cmdCiu As New SqlCommand
    Dim davCiu As New DataView
    Dim datCiu As New DataTable

    Dim dapAbm As New SqlDataAdapter
    Dim dasAbm As New DataSet
    Dim cmdAbm As New SqlCommand
    Dim davAbm As New DataView
    Dim datAbm As New DataTable

    Dim dapCon As New SqlDataAdapter
    Dim dasCon As New DataSet
    Dim cmdCon As New SqlCommand
    Dim davCon As New DataView
    Dim datCon As New DataTable

    Dim dapClaCon As New SqlDataAdapter
    Dim dasClaCon As New DataSet
    Dim cmdClaCon As New SqlCommand
    Dim davClaCon As New DataView
    Dim datClaCon As New DataTable

    ''' <summary>
    ''' These commands stand alone, with no dataset paired to them here.
    ''' </summary>
    Dim dapCdx As New SqlDataAdapter
    Dim cmdSum As New SqlCommand
    Dim cmdDatos As New SqlCommand
    Dim cmdFolio As New SqlCommand

    Private claRegSeg As New claseRegistraSeguridad
    Dim bLoad As Boolean = True
    Dim opfExplorador As New OpenFileDialog
    Dim proProc As New Process
    ''' <summary>
    ''' A path fragment beginning with a backslash, not a full path.
    ''' </summary>
    Dim strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de datos SQL"

End Class
