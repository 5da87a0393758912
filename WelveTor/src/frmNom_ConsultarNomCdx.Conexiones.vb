' Declares the form's instance-level data-access state: a separate SqlConnection per data area,
' plus a matching adapter, DataSet, command, DataView and DataTable group for most areas. These
' fields are created with each form instance and are visible to every method of the class. The
' constructor builds the designer controls, and Dispose releases the designer component container.
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Partial Public Class frmNom_ConsultarNomCdx : Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' WithEvents lets methods of this class handle events from this object through Handles
    ''' clauses.
    ''' </summary>
    Dim WithEvents claExhibeLogo As New claseExhibeLogo
    Dim frmImp As frmNom_ImpReportes = New frmNom_ImpReportes
    ''' <summary>
    ''' Each area gets its own connection object, so opening or closing one leaves the others
    ''' untouched; no connection string is set here.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomFolio As New SqlConnection
    Dim cnnBDNomCon As New SqlConnection
    Dim cnnBDNomIngr As New SqlConnection
    Dim cnnBDNomEgre As New SqlConnection
    Dim cnnBDNomDep As New SqlConnection
    Dim cnnBDNomPue As New SqlConnection
    Dim cnnBDNomGpo As New SqlConnection
    Dim cnnBDNomCla As New SqlConnection
    Dim cnnBDNomCiu As New SqlConnection
    Dim cnnBDNomTim As New SqlConnection
    ''' <summary>
    ''' Each area follows the pattern adapter, DataSet, command, DataView, DataTable.
    ''' </summary>
    Dim dapNom As New SqlDataAdapter
    Dim dasNom As New DataSet
    Dim cmdNom As New SqlCommand
    Dim davNom As New DataView
    Dim datNom As New DataTable
    Dim dapEmp As New SqlDataAdapter
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim davEmp As New DataView
    Dim datEmp As New DataTable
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
    ''' Unlike the other groups, this one has no DataView or DataTable field.
    ''' </summary>
    Dim dapCla As New SqlDataAdapter
    Dim cmdCla As New SqlCommand
    Dim dasCla As New DataSet

    Dim dapPue As New SqlDataAdapter
    Dim dasPue As New DataSet
    Dim cmdPue As New SqlCommand
    Dim davPue As New DataView
    Dim datPue As New DataTable

    Dim dapTim As New SqlDataAdapter
    Dim dasTim As New DataSet
    Dim cmdTim As New SqlCommand
    Dim davTim As New DataView
    Dim datTim As New DataTable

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

    Dim dapCon As New SqlDataAdapter
    Dim dasCon As New DataSet
    Dim cmdCon As New SqlCommand
    Dim davCon As New DataView
    Dim datCon As New DataTable

    Dim dapCdx As New SqlDataAdapter

    Dim cmdSum As New SqlCommand
    Dim cmdDatos As New SqlCommand
    Dim cmdFolio As New SqlCommand

    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Starts True for every new instance of the form.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim davCdx As New DataView
    Dim datTabla As New DataTable

    ''' <summary>
    ''' Field initializers have already run when InitializeComponent executes, so every field above
    ''' exists before the controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, managed components are left alone, but the base Dispose still
        ' runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
