' Holds the instance-level state for one piece of the form: a separate SqlConnection per data
' area, matching groups of adapter, dataset, command, view and table objects, some helper objects,
' a documents path, a load flag and a string array. It also holds the designer constructor and the
' Dispose override. Every field is built when the form instance is created, and the form's methods
' share all of them. Nothing here sets a connection string, opens a connection or runs a query.
Option Strict On
Option Explicit On
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Partial Public Class frmNom_ConsultarRecibosNomina
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' These helper objects, including two other form instances, are created along with this form,
    ''' so each one exists before InitializeComponent runs.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    Dim frmEnviando As New frmNom_ManEnviando
    Dim frmImp As New frmNom_ImpReportes
    Dim claImpTxt As New claseImporteAtexto
    Dim proProc As New Diagnostics.Process
    ''' <summary>
    ''' Each connection is a distinct, empty SqlConnection instance, because no connection string is
    ''' assigned in this declaration.
    ''' </summary>
    Dim cnnBDNom As New SqlClient.SqlConnection
    Dim cnnBDNomBan As New SqlClient.SqlConnection
    Dim cnnBDNomSum As New SqlClient.SqlConnection
    Dim cnnBDNomImg As New SqlClient.SqlConnection
    Dim cnnBDNomTim As New SqlClient.SqlConnection
    Dim cnnBDPreAho As New SqlClient.SqlConnection
    Dim cnnBDNomEmp As New SqlClient.SqlConnection
    Dim cnnBDNomEmp2 As New SqlClient.SqlConnection
    Dim cnnBDNomFolio As New SqlClient.SqlConnection
    Dim cnnBDNomCon As New SqlClient.SqlConnection
    Dim cnnBDNomIngr As New SqlClient.SqlConnection
    Dim cnnBDNomEgre As New SqlClient.SqlConnection
    Dim cnnBDNomDep As New SqlClient.SqlConnection
    Dim cnnBDNomPue As New SqlClient.SqlConnection
    Dim cnnBDNomGpo As New SqlClient.SqlConnection
    Dim cnnBDNomCla As New SqlClient.SqlConnection
    Dim cnnBDNomCiu As New SqlClient.SqlConnection
    Dim cnnBDNomSub As New SqlClient.SqlConnection
    Dim cnnBDNomSubsidio As New SqlClient.SqlConnection

    ''' <summary>
    ''' Each group that starts here pairs an adapter and a command with a DataSet, a DataView and a
    ''' DataTable under the same suffix; all of them start empty.
    ''' </summary>
    Dim dapNom As New SqlClient.SqlDataAdapter
    Dim dasNom As New DataSet
    Dim cmdNom As New SqlClient.SqlCommand
    Dim davNom As New DataView
    Dim datNom As New DataTable
    Dim davNom2 As New DataView

    Dim dapBan As New SqlClient.SqlDataAdapter
    Dim dasBan As New DataSet
    Dim cmdBan As New SqlClient.SqlCommand
    Dim davBan As New DataView
    Dim datBan As New DataTable


    Dim dapNomSub As New SqlClient.SqlDataAdapter
    Dim dasNomSub As New DataSet
    Dim cmdNomSub As New SqlClient.SqlCommand
    Dim davNomSub As New DataView
    Dim datNomSub As New DataTable

    ''' <summary>
    ''' Unlike most groups, this one and the one under the Cla suffix declare no DataView or
    ''' DataTable.
    ''' </summary>
    Dim dapPat As New SqlClient.SqlDataAdapter
    Dim cmdPat As New SqlClient.SqlCommand
    Dim dasPat As New DataSet

    Dim dapPreAho As New SqlClient.SqlDataAdapter
    Dim dasPreAho As New DataSet
    Dim cmdPreAho As New SqlClient.SqlCommand
    Dim davPreAho As New DataView
    Dim datPreAho As New DataTable

    Dim dapEmp As New SqlClient.SqlDataAdapter
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlClient.SqlCommand
    Dim davEmp As New DataView
    Dim datEmp As New DataTable

    Dim dapIngr As New SqlClient.SqlDataAdapter
    Dim dasIngr As New DataSet
    Dim cmdIngr As New SqlClient.SqlCommand
    Dim davIngr As New DataView
    Dim datIngr As New DataTable

    Dim dapEgre As New SqlClient.SqlDataAdapter
    Dim dasEgre As New DataSet
    Dim cmdEgre As New SqlClient.SqlCommand
    Dim davEgre As New DataView
    Dim datEgre As New DataTable

    Dim dapCla As New SqlClient.SqlDataAdapter
    Dim cmdCla As New SqlClient.SqlCommand
    Dim dasCla As New DataSet

    Dim dapPue As New SqlClient.SqlDataAdapter
    Dim dasPue As New DataSet
    Dim cmdPue As New SqlClient.SqlCommand
    Dim davPue As New DataView
    Dim datPue As New DataTable

    Dim dapDep As New SqlClient.SqlDataAdapter
    Dim dasDep As New DataSet
    Dim cmdDep As New SqlClient.SqlCommand
    Dim davDep As New DataView
    Dim datDep As New DataTable

    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim davGpo As New DataView
    Dim datGpo As New DataTable

    Dim dapCiu As New SqlClient.SqlDataAdapter
    Dim dasCiu As New DataSet
    Dim cmdCiu As New SqlClient.SqlCommand
    Dim davCiu As New DataView
    Dim datCiu As New DataTable

    Dim dapCon As New SqlClient.SqlDataAdapter
    Dim dasCon As New DataSet
    Dim cmdCon As New SqlClient.SqlCommand
    Dim davCon As New DataView
    Dim datCon As New DataTable

    Dim dapTim As New SqlClient.SqlDataAdapter
    Dim dasTim As New DataSet
    Dim cmdTim As New SqlClient.SqlCommand
    Dim davTim As New DataView
    Dim datTim As New DataTable

    Dim dapSub As New SqlClient.SqlDataAdapter
    Dim dasSub As New DataSet
    Dim cmdSub As New SqlClient.SqlCommand
    Dim davSub As New DataView
    Dim datSub As New DataTable

    ''' <summary>
    ''' This adapter is declared on its own, with no dataset, command or view beside it.
    ''' </summary>
    Dim dapCdx As New SqlClient.SqlDataAdapter

    ''' <summary>
    ''' These three commands are declared without any adapter to go with them.
    ''' </summary>
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim cmdSum As New SqlClient.SqlCommand
    Dim cmdFolio As New SqlClient.SqlCommand

    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Mid with start 1 and length 2 keeps the drive part of the current directory, so a current
    ''' directory of C:\Work gives C:\SierraDocs; the value is fixed once, when the form is
    ''' constructed.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
    ''' <summary>
    ''' Starts as True for every new form instance.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' A single dialog instance is created with the form and can be reused by every call on that
    ''' instance.
    ''' </summary>
    Dim opfExplorador As New System.Windows.Forms.OpenFileDialog

#Region " Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' In Visual Basic the field initializers above run right after MyBase.New, so every field
    ''' already exists when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregue cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, only the base cleanup runs; the components check covers the
        ' case where the designer created no container.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms

#End Region

    ''' <summary>
    ''' An upper bound of 20 gives 21 slots, indexed 0 to 20, and each slot starts as Nothing.
    ''' </summary>
    Dim VecRegFis(20) As String

End Class
