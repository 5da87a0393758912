' Declares the shared state of a payroll-generation form: a separate SqlConnection for each data
' area, adapter, command, dataset, view and table sets, folder and file name strings, and XML
' documents that other parts of the partial class fill and read. Together these fields form one
' pool of instances that every method of the form uses, so anything a method leaves in a dataset
' or document stays there for the next method. The constructor builds the designer controls, and
' Dispose releases the designer component container before the base form is disposed.
Option Strict Off
Option Explicit On

Imports System
Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Imports System.Runtime.InteropServices.Marshal
Imports System.Math
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Xml.XPath
Imports System.Net.Mail

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

    Private claExhibeLogo As New claseExhibeLogo
    Private proProc As New System.Diagnostics.Process
    ''' <summary>
    ''' Each connection is built with the parameterless constructor, so its ConnectionString is
    ''' empty. A connection string must be assigned before Open, or the call throws
    ''' InvalidOperationException. Keeping separate objects lets several of them be open at the same
    ''' time without sharing one connection's state.
    ''' </summary>
    Private cnnBDNom As New SqlConnection
    Private cnnBDNomInc As New SqlConnection
    Private cnnBDNomEmp2 As New SqlConnection
    Private cnnBDNomTipo As New SqlConnection
    Private cnnBDNomSub As New SqlConnection
    Private cnnBDNomSum As New SqlConnection
    Private cnnBDNomTim As New SqlConnection
    Private cnnBDNomDia As New SqlConnection
    Private cnnBDNomBan As New SqlConnection
    Private cnnBDNomCxp As New SqlConnection
    Private cnnBDCnt As New SqlConnection
    Private cnnBDApc As New SqlConnection
    Private cnnBDIngEgr As New SqlConnection
    Private cnnBDCta As New SqlConnection
    Private cnnBDPag As New SqlConnection
    Private cnnBDNomEmp As New SqlConnection
    Private cnnBDNomFolio As New SqlConnection
    Private cnnBDNomFol As New SqlConnection
    Private cnnBDNomCon As New SqlConnection
    Private cnnBDNomIngr As New SqlConnection
    Private cnnBDNomEgre As New SqlConnection
    Private cnnBDNomDep As New SqlConnection
    Private cnnBDNomPue As New SqlConnection
    Private cnnBDNomGpo As New SqlConnection
    Private cnnBDNomCla As New SqlConnection
    Private cnnBDNomCiu As New SqlConnection
    Private cnnBDCntfolio As New SqlConnection
    Private cnnBDCntCdx As New SqlConnection
    Private cnnBDNomCatSat As New SqlConnection
    Private cnnBDSum As New SqlConnection
    ''' <summary>
    ''' The adapters and commands start with no connection, text or SelectCommand. The datasets
    ''' start with no tables until a Fill runs. One instance of each is kept for the life of the
    ''' form, so a later Fill adds to or replaces what an earlier call left.
    ''' </summary>
    Private dapInc As New SqlDataAdapter
    Private cmdInc As New SqlCommand
    Private dasInc As New DataSet
    Private dapNom As New SqlDataAdapter
    Private dasNom As New DataSet
    Private cmdNom As New SqlCommand
    ''' <summary>
    ''' A DataView built with New has no Table. Its Table must be set before filtering, sorting or
    ''' reading rows. Until then it exposes no rows.
    ''' </summary>
    Private davNom As New DataView
    Private datNom As New DataTable
    Private dapCatSat As New SqlDataAdapter
    Private cmdCatSat As New SqlCommand
    Private dasCatSat As New DataSet
    Private dapPrm As New SqlDataAdapter
    Private cmdPrm As New SqlCommand
    Private dapPat As New SqlDataAdapter
    Private cmdPat As New SqlCommand
    Private dasPat As New DataSet
    Private dapPag As New SqlDataAdapter
    Private dasPag As New DataSet
    Private cmdPag As New SqlCommand
    Private davPag As New DataView
    Private datPag As New DataTable
    Private dapCiudades As New SqlDataAdapter
    Private dasCiudades As New DataSet
    Private cmdCiudades As New SqlCommand
    Private dapFol As New SqlDataAdapter
    Private cmdFol As New SqlCommand
    Private dasFol As New DataSet
    Private dapBan As New SqlDataAdapter
    Private dasBan As New DataSet
    Private cmdBan As New SqlCommand
    Private davBan As New DataView
    Private datBan As New DataTable
    Private dapTipo As New SqlDataAdapter
    Private dasTipo As New DataSet
    Private cmdTipo As New SqlCommand
    Private davTipo As New DataView
    Private datTipo As New DataTable
    Private dapTipPol As New SqlDataAdapter
    Private cmdTipPol As New SqlCommand
    Private dapCxp As New SqlDataAdapter
    Private cmdCxp As New SqlCommand
    Private dasCxp As New DataSet
    Private davCxp As New DataView
    Private datCxp As New DataTable
    Private dapEmp As New SqlDataAdapter
    Private dasEmp As New DataSet
    Private cmdEmp As New SqlCommand
    Private davEmp As New DataView
    Private datEmp As New DataTable
    Private dapTim As New SqlDataAdapter
    Private dasTim As New DataSet
    Private cmdTim As New SqlCommand
    Private davTim As New DataView
    Private datTim As New DataTable
    Private dapIngr As New SqlDataAdapter
    Private dasIngr As New DataSet
    Private cmdIngr As New SqlCommand
    Private davIngr As New DataView
    Private datIngr As New DataTable
    Private dapEgre As New SqlDataAdapter
    Private dasEgre As New DataSet
    Private cmdEgre As New SqlCommand
    Private davEgre As New DataView
    Private datEgre As New DataTable
    Private davCdx2 As New DataView
    Private dapCdx2 As New SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private datCdx2 As New DataTable
    Private cmdCdx2 As New SqlCommand
    Private davCdx3 As New DataView
    Private davCdxOld As New DataView
    Private dapCnt As New SqlDataAdapter
    Private dasCnt As New DataSet
    Private cmdCnt As New SqlCommand
    Private davCnt As New DataView
    Private dapApc As New SqlDataAdapter
    Private dasApc As New DataSet
    Private cmdApc As New SqlCommand
    Private davApc As New DataView
    Private datApc As New DataTable
    Private dapCla As New SqlDataAdapter
    Private cmdCla As New SqlCommand
    Private dasCla As New DataSet
    Private dapPue As New SqlDataAdapter
    Private dasPue As New DataSet
    Private cmdPue As New SqlCommand
    Private davPue As New DataView
    Private datPue As New DataTable
    Private dapCta As New SqlDataAdapter
    Private dasCta As New DataSet
    Private cmdCta As New SqlCommand
    Private davCta As New DataView
    Private datCta As New DataTable
    Private dapCuenta As New SqlDataAdapter
    Private dasCuenta As New DataSet
    Private cmdCuenta As New SqlCommand
    Private davCuenta As New DataView
    Private datCuenta As New DataTable
    Private dapDep As New SqlDataAdapter
    Private dasDep As New DataSet
    Private cmdDep As New SqlCommand
    Private davDep As New DataView
    Private datDep As New DataTable
    Private dapIngEgr As New SqlDataAdapter
    Private dasIngEgr As New DataSet
    Private cmdIngEgr As New SqlCommand
    Private davIngEgr As New DataView
    Private datIngEgr As New DataTable
    Private dapGpo As New SqlDataAdapter
    Private dasGpo As New DataSet
    Private cmdGpo As New SqlCommand
    Private davGpo As New DataView
    Private datGpo As New DataTable
    Private dapCiu As New SqlDataAdapter
    Private dasCiu As New DataSet
    Private cmdCiu As New SqlCommand
    Private davCiu As New DataView
    Private datCiu As New DataTable
    Private dapCon As New SqlDataAdapter
    Private dasCon As New DataSet
    Private cmdCon As New SqlCommand
    Private davCon As New DataView
    Private datCon As New DataTable
    Private dapCdx As New SqlDataAdapter
    Private dapPol As New SqlDataAdapter
    Private cmdSum As New SqlCommand
    Private cmdDatos As New SqlCommand
    Private cmdFolio As New SqlCommand
    Private dapTabla As New SqlDataAdapter
    Private frmImp As New frmNom_ImpReportes
    Private claRegSeg As New claseRegistraSeguridad
    Private strClaveCnt As String = "0001"
    Private bLoad As Boolean = True
    ''' <summary>
    ''' These relative folder strings begin with a backslash, so joining them to a bare root such as
    ''' "C:" gives a well-formed path without an extra separator.
    ''' </summary>
    Private strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
    Private strDirSie As String = "\Sistemas SIERRA"
    Private strDirCfdi As String = "\Nomina\Cfdi40"
    ''' <summary>
    ''' Mid takes the first two characters of the current directory at the moment the form is
    ''' constructed. For example, "D:\Work\Bin" gives "D:", and the field becomes "D:" followed by
    ''' the folder name. The value is fixed once, so a later change of current directory does not
    ''' move it.
    ''' </summary>
    Private strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
    ''' <summary>
    ''' Holds only a file name with no directory. Callers must join it to a folder before using it
    ''' as a path.
    ''' </summary>
    Private strArchNoTim As String = "NoTimbtrado.txt"
    Private strCvePat As String = "001"
    ''' <summary>
    ''' The one dialog instance is reused each time it is shown, so properties set on it, such as a
    ''' filter or initial directory, remain for the next use.
    ''' </summary>
    Private opfExplorador As New System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Four separate XmlDocument instances start empty and must be loaded or built before they are
    ''' read. Keeping them apart lets one document stay unchanged while another is produced from it.
    ''' </summary>
    Private NominaCfdi As New XmlDocument
    Private NominaComplemento As New XmlDocument
    Private NominaCompleta As New XmlDocument
    Private NominaTimbrada As New XmlDocument
    ''' <summary>
    ''' Passing False means the encoding's preamble is empty, so writers and GetBytes output that
    ''' use it emit no UTF-8 byte order mark at the start of the text.
    ''' </summary>
    Private UTF8withoutBOM As New UTF8Encoding(False)

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' In Visual Basic, field initializers run right after MyBase.New and before the rest of this
    ''' body. All the fields above therefore exist before InitializeComponent creates the controls,
    ''' and event handlers wired there can already use them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, the call comes from finalization. In that case other managed
        ' objects may already be finalized, so the designer component container is touched only on
        ' an explicit Dispose.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs in both cases so the form always releases its window handle and its
        ' own resources.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
