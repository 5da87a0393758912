' Holds the state of a Windows Forms window that works against SQL Server through ADO.NET. It has
' one SqlConnection per data area and, for most areas, a matching group of adapter, dataset,
' command, reader, view and table objects. Many string, decimal, integer and Boolean fields serve
' as scratch values. All of these are instance fields created with the form, so every method of
' the class reads and writes the same shared objects rather than its own locals. The constructor
' only runs InitializeComponent, and Dispose releases the components container before passing
' control to the base form.
Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarAbm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Container for the designer-created components, and the one object that Dispose below
    ''' releases explicitly.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods of this class handle the buttons' events through Handles clauses.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
#Region " Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' Every field declared with New is built when the form is constructed, before
    ''' InitializeComponent runs, so each one exists for the form's whole lifetime.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    Dim frmImp As New frmNom_ImpReportes
    ''' <summary>
    ''' The connections are created without a connection string, so one must be assigned before any
    ''' of them is opened. Having a separate connection per area lets a reader stay open on one
    ''' connection while another connection is used.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDAcu As New SqlConnection
    Dim cnnBDAbm As New SqlConnection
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
    ''' Each data area repeats one pattern: an adapter, dataset, command, SQL text string, view,
    ''' reader and table. The reader is declared without New, so it stays Nothing until a command's
    ''' ExecuteReader assigns it.
    ''' </summary>
    Dim dapNom As New SqlDataAdapter
    Dim dasNom As New DataSet
    Dim cmdNom As New SqlCommand
    Dim strNom As String
    Dim davNom As New DataView
    Dim darNom As SqlDataReader
    Dim datNom As New DataTable

    Dim dapAcu As New SqlDataAdapter
    Dim dasAcu As New DataSet
    Dim cmdAcu As New SqlCommand
    Dim strAcu As String
    Dim davAcu As New DataView
    Dim darAcu As SqlDataReader
    Dim datAcu As New DataTable

    Dim dapEmp As New SqlDataAdapter
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim darEmp As SqlDataReader
    Dim datEmp As New DataTable

    Dim dapIngr As New SqlDataAdapter
    Dim dasIngr As New DataSet
    Dim cmdIngr As New SqlCommand
    Dim strIngr As String
    Dim davIngr As New DataView
    Dim darIngr As SqlDataReader
    Dim datIngr As New DataTable

    Dim dapAbm As New SqlDataAdapter
    Dim dasAbm As New DataSet
    Dim cmdAbm As New SqlCommand
    Dim strAbm As String
    Dim davAbm As New DataView
    Dim darAbm As SqlDataReader
    Dim datAbm As New DataTable

    Dim dapNume As New SqlDataAdapter
    Dim dasNume As New DataSet
    Dim cmdNume As New SqlCommand
    Dim strNume As String
    Dim davNume As New DataView
    Dim darNume As SqlDataReader
    Dim datNume As New DataTable

    Dim dapEgre As New SqlDataAdapter
    Dim dasEgre As New DataSet
    Dim cmdEgre As New SqlCommand
    Dim strEgre As String
    Dim davEgre As New DataView
    Dim darEgre As SqlDataReader
    Dim datEgre As New DataTable

    ''' <summary>
    ''' Unlike most of the other areas, this group has no DataView or DataTable.
    ''' </summary>
    Dim dapCla As New SqlDataAdapter
    Dim cmdCla As New SqlCommand
    Dim darCla As SqlDataReader
    Dim dasCla As New DataSet
    Dim strCla As String

    Dim dapPue As New SqlDataAdapter
    Dim dasPue As New DataSet
    Dim cmdPue As New SqlCommand
    Dim strPue As String
    Dim davPue As New DataView
    Dim darPue As SqlDataReader
    Dim datPue As New DataTable

    Dim dapDep As New SqlDataAdapter
    Dim dasDep As New DataSet
    Dim cmdDep As New SqlCommand
    Dim strDep As String
    Dim davDep As New DataView
    Dim darDep As SqlDataReader
    Dim datDep As New DataTable

    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim strGpo As String
    Dim davGpo As New DataView
    Dim darGpo As SqlDataReader
    Dim datGpo As New DataTable

    Dim dapCiu As New SqlDataAdapter
    Dim darCiu As SqlDataReader
    Dim dasCiu As New DataSet
    Dim cmdCiu As New SqlCommand
    Dim strCiu As String
    Dim davCiu As New DataView
    Dim datCiu As New DataTable

    Dim dapCon As New SqlDataAdapter
    Dim darCon As SqlDataReader
    Dim dasCon As New DataSet
    Dim cmdCon As New SqlCommand
    Dim strCon As String
    Dim davCon As New DataView
    Dim datCon As New DataTable

    Dim dapClaCon As New SqlDataAdapter
    Dim darClaCon As SqlDataReader
    Dim dasClaCon As New DataSet
    Dim cmdClaCon As New SqlCommand
    Dim strClaCon As String
    Dim davClaCon As New DataView
    Dim datClaCon As New DataTable

    ''' <summary>
    ''' These fields are shared across methods. A value left here by one method is still present
    ''' when the next method runs, unless it is overwritten.
    ''' </summary>
    Dim dapCdx As New SqlDataAdapter
    Dim strCdx As String
    Dim cmdDatos As New SqlCommand
    Dim strDatos As String
    Dim strIncFolio As String
    Dim cmdFolio As New SqlCommand
    Dim strFolio As String
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strClave As String
    Dim strNomCom As String
    Dim strCveCiu As String
    Dim strCvePue As String
    Dim strCveDep As String
    Dim strCveGpo As String
    Dim strTem As String
    Dim strTra As String
    Dim strPla As String
    Dim strTip As String
    Dim strTur As String
    Dim strSex As String
    Dim strEci As String
    Dim strUni As String
    Dim strBas As String
    Dim strNomCiu As String
    Dim strNomEdo As String
    Dim strCiuEdo As String
    Dim strCiuEdoNac As String
    Dim strNomImg As String
    Dim strMsg As String
    Dim strTipSan As String
    Dim strFilTip As String
    ''' <summary>
    ''' Integer fields start at 0 and keep their last value between calls, because they belong to
    ''' the form rather than to a single method.
    ''' </summary>
    Dim intI As Integer
    Dim intEdad As Integer
    Dim intAntig As Integer
    Dim intIngr As Integer
    Dim intEgre As Integer
    Dim intFolio As Integer
    Dim intJ As Integer
    Dim intMax As Integer
    ''' <summary>
    ''' These flags start as False.
    ''' </summary>
    Dim bolExisteCiu As Boolean
    Dim bolExisteEmp As Boolean
    Dim bolExisteDep As Boolean
    Dim bolExistePue As Boolean
    Dim bolExisteCla As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteFolNom As Boolean
    Dim bolExisteCon As Boolean
    Dim bolExisteClaCon As Boolean
    Dim strRfc As String
    Dim strPat As String
    Dim strMat As String
    Dim strDom As String
    Dim strExt As String
    Dim strInt As String
    Dim strEmp2 As String
    Dim strCol As String
    Dim strCp As String
    Dim strEmpImg As String
    Dim strTel As String
    Dim strEma As String
    Dim strIms As String
    Dim strNomCla As String
    Dim strCur As String
    Dim strNomPue As String
    Dim strNomDep As String
    Dim strNomGpo As String
    Dim strCiuNac As String
    Dim strCta As String
    Dim strEdad As String
    Dim strFecIng As String
    Dim strNomc As String
    Dim strUnid As String
    Dim strConI As String
    Dim strConE As String
    Dim strNconI As String
    Dim strNconE As String
    Dim strUnidI As String
    Dim strUnidE As String
    Dim strFilCla As String
    Dim strFilDep As String
    Dim strFilPue As String
    Dim strFilNom As String
    Dim strFilSta As String
    Dim strFilGpo As String
    Dim strPreAho As String
    ''' <summary>
    ''' Decimal fields start at 0D, so a total that is accumulated into one of them carries over
    ''' unless it is reset first.
    ''' </summary>
    Dim decCanI As Decimal
    Dim decUniI As Decimal
    Dim decExtI As Decimal
    Dim decSueDia As Decimal
    Dim decSueInt As Decimal
    Dim decSub As Decimal
    Dim decCanE As Decimal
    Dim decUniE As Decimal
    Dim decExtE As Decimal
    Dim decNumI As Decimal
    Dim decNumE As Decimal
    Dim strFechaG As String
    Dim strCveFol As String
    Dim strFol As String
    Dim strNum As String
    Dim strCveEmp As String
    Dim strDes As String
    Dim strFilFecha As String
    Dim strCveCon As String
    Dim strFec1 As String
    Dim strFec2 As String
    Dim strDesCon As String
    Dim strCveTip As String
    Dim strCvePos As String
    Dim strSta As String
    Dim decImp As Decimal

    ''' <summary>
    ''' This is the only flag initialised to True; every other Boolean field here starts as False.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' Declared As Object, so any value can be stored in it and calls made on it are resolved at
    ''' run time.
    ''' </summary>
    Dim Respuesta As Object
    Dim datFecNac As Date
    Dim datFecIng As Date
    ''' <summary>
    ''' In VB.NET the As clause applies to all three names, so dr1, dr2 and dr3 are all DataRow and
    ''' all start as Nothing.
    ''' </summary>
    Dim dr1, dr2, dr3 As DataRow

    ''' <summary>
    ''' The stream and the binary reader have no instance until a method creates them.
    ''' </summary>
    Dim fs As System.IO.FileStream
    Dim br As System.IO.BinaryReader
#End Region

    ''' <summary>
    ''' Builds the controls through InitializeComponent. The field initialisers above have already
    ''' run by the time this body executes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The disposing argument is True when Dispose is called directly and False when it comes from
    ''' finalization. Managed components are released only in the first case.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The IsNot Nothing check guards the case where no components were ever added to the
        ' container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call must run in both cases so that the Form releases its own resources,
        ' including its window handle.
        MyBase.Dispose(disposing)
    End Sub

End Class
