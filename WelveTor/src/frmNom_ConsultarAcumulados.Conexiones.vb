' Holds the form's data-access objects and its designer plumbing. Each data area gets its own
' SqlConnection, and most areas also get an adapter, dataset, command, view and table. All of them
' are created by field initializers, and no connection string is set or opened here. The
' constructor builds the designer controls. Dispose releases the designer's components container
' and then the base form.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.ServiceModel

Partial Public Class frmNom_ConsultarAcumulados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both helper objects are created with every instance of this form, so the report form exists
    ''' before any of this form's own code runs.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    Dim frmImp As New frmNom_ImpReportes
    ''' <summary>
    ''' There are eighteen separate connection objects, one per data area, each created empty. Work
    ''' on one area never shares a connection object with another.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim cnnBDNomEmp3 As New SqlConnection
    Dim cnnBDAcu As New SqlConnection
    Dim cnnBDAbm As New SqlConnection
    Dim cnnBDNomTab As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomClaCon As New SqlConnection
    Dim cnnBDNomFolio As New SqlConnection
    Dim cnnBDNomCon As New SqlConnection
    Dim cnnBDNomIngr As New SqlConnection
    Dim cnnBDNomNume As New SqlConnection
    Dim cnnBDNomEgre As New SqlConnection
    Dim cnnBDNomDep As New SqlConnection
    Dim cnnBDNomPue As New SqlConnection
    Dim cnnBDNomGpo As New SqlConnection
    Dim cnnBDNomCla As New SqlConnection
    Dim cnnBDNomCiu As New SqlConnection
    ''' <summary>
    ''' Most areas follow the same five-object pattern. The Cla group differs: it has only an
    ''' adapter, a command and a dataset, with no view or table.
    ''' </summary>
    Dim dapNom As New SqlDataAdapter
    Dim dasNom As New DataSet
    Dim cmdNom As New SqlCommand
    Dim davNom As New DataView
    Dim datNom As New DataTable
    Dim dapTab As New SqlDataAdapter
    Dim cmdTab As New SqlCommand
    Dim dasTab As New DataSet
    Dim davTab As New DataView
    Dim datTab As New DataTable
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
    Dim dapEmp3 As New SqlDataAdapter
    Dim dasEmp3 As New DataSet
    Dim cmdEmp3 As New SqlCommand
    Dim davEmp3 As New DataView
    Dim datEmp3 As New DataTable
    Dim dapIngr As New SqlDataAdapter
    Dim dasIngr As New DataSet
    Dim cmdIngr As New SqlCommand
    Dim davIngr As New DataView
    Dim datIngr As New DataTable
    Dim dapAbm As New SqlDataAdapter
    Dim dasAbm As New DataSet
    Dim cmdAbm As New SqlCommand
    Dim davAbm As New DataView
    Dim datAbm As New DataTable
    Dim dapNume As New SqlDataAdapter
    Dim dasNume As New DataSet
    Dim cmdNume As New SqlCommand
    Dim davNume As New DataView
    Dim datNume As New DataTable
    Dim dapEgre As New SqlDataAdapter
    Dim dasEgre As New DataSet
    Dim cmdEgre As New SqlCommand
    Dim davEgre As New DataView
    Dim datEgre As New DataTable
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
    ''' These stand alone and belong to no five-object group.
    ''' </summary>
    Dim dapCdx As New SqlDataAdapter
    Dim cmdDatos As New SqlCommand
    Dim cmdSum As New SqlCommand
    Dim cmdFolio As New SqlCommand
    Dim claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' Starts True each time the form is constructed.
    ''' </summary>
    Dim bLoad As Boolean = True

#Region " Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' VB runs the field initializers above right after MyBase.New and before InitializeComponent,
    ''' so every data object already exists when the controls are built.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregue cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, not during
        ' finalization.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is told to dispose in both cases, so its own cleanup still happens when
        ' disposing is False.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
