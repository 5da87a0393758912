' Declares the startup entry point, construction, disposal and the fields shared by the main menu
' form. Main hands the form's default instance to Application.Run, so the form's lifetime is the
' application's lifetime. The constructor runs InitializeComponent, and Dispose releases the
' designer's components before the base form. The fields group SQL connections, adapter, command,
' dataset and view sets, helper class instances, path fragments, and paired code/description
' arrays with their upper bounds. Because the class is partial, its other parts can read and
' change all of these fields.
Option Strict Off
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports WelveTor.EncDecMD5
Imports System.Diagnostics.Process
Imports MonsterTextbox
Imports System.Windows.Forms
Imports System.Management

Partial Public Class frmNom_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread for clipboard,
    ''' drag-and-drop and common dialogs.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' Passing the class name relies on the Visual Basic default form instance rather than an
        ' explicitly created one.
        Application.Run(frmNom_MenuPrincipal)
    End Sub

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregue cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call, not during finalization, when
        ' they may already have been collected.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call comes last so the form's own resources outlive its child components'
        ' cleanup.
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Dim's"
    Dim frmMsgConecSql As New frmNom_MsgConecSql
    Dim cnnBDNomEmp As New SqlClient.SqlConnection
    Dim cnnBDNom As New System.Data.SqlClient.SqlConnection
    Dim cnnBDNomCiu As New System.Data.SqlClient.SqlConnection
    Dim cnnBDNomBan As New System.Data.SqlClient.SqlConnection
    Dim cnnBDOpe As New System.Data.SqlClient.SqlConnection
    Dim cnnBDCnt As New System.Data.SqlClient.SqlConnection
    Dim cnnBDOpeCdx As New System.Data.SqlClient.SqlConnection
    Dim intIr As Int32 = 1
    Dim intJr As Int32 = 1
    Dim intSegundos As Integer = 30
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' intMaxOpc is the last valid index of ctrlMenu, which declares 106 slots (0 to 105); intAA
    ''' holds that element count.
    ''' </summary>
    Dim intMaxOpc As Integer = 105
    Dim ctrlMenu(105) As MenuItem
    Dim claLicMacAdr As New claseMacAdr
    Dim claLicMacAdrVista As New claseMacAdrVista
    Dim claLeerSSkey As New claseLeerSSkey
    Dim intAA As Integer = 106
    Dim frmSplash As New frmNom_Splash
    Dim frmAcceso As New frmNom_Acceso
    Dim strClave As String = "0001"
    Dim frmfin As New frmNom_Fin
    Dim frmAnoOperacion As New frmNom_AnoOperacion
    Dim frmAcercaDe As New frmNom_AcercaDe
    Dim proLoc As New System.Diagnostics.Process
    Dim strUrl As String = "http://<USUARIO>:<CONTRASENA>@docs-nortec.example"
    Dim strPathFs As String = "/NortecDocumentacion/Pdf/Manuales/"
    Dim strDirSie As String = "\Nortec Soft"
    Dim strDirUti As String = "\Utilerias Nortec\Utilerias de Base de Datos SQL\"
    Dim claValFormatoFecha As New claseValidarFormatoFecha
    ''' <summary>
    ''' Mid(CurDir, 1, 2) keeps the drive letter and colon of the working directory, so "C:\App"
    ''' gives "C:\NortecDocs\". The value is computed once, when the form instance is created.
    ''' </summary>
    Public strPathDocs As String = Mid(CurDir, 1, 2) & "\NortecDocs\"
    Dim strPathPos As String = "\Pos"
    Dim strPathTrfNom As String = "\TrfNom"
    Dim strPathBdriveZBack As String = "\BDrive\ZBack"
    Dim strPathBdriveZBack2 As String = "\BDrive\ZBack2"
    Dim strClaveInt As String = "01"
    Dim proProc As New System.Diagnostics.Process
    Dim strTip2 As String = "Tip.Dat"
    Dim strTipDat As String = "02"
    ''' <summary>
    ''' Declaring with upper bound 8 gives nine slots, indexes 0 to 8.
    ''' </summary>
    Dim strSupT(8) As String
    Dim strPathOrder As String = Mid(CurDir, 1, 2) & "\Pos"
    Dim strAscb As String = "Asc-b"
    Dim strOrder1 As String = "order1.que"
    Dim claLicsServidor As New claseLicsServidor
    Dim InstalaLicencia As New claseInstalaLicencia
    Dim claVersionAut As New claseVersionAutorizada
    Dim ActualizaBDNom As New dllActualizaBDNom.ClaActBDNom
    Dim ActualizaBDCnt As New dllActualizaBDCnt.claActBDCnt
    Dim ActualizaSsDat As New dllActualizaSsDat.claActSsDat
    Dim ActualizaSskey As New dllActualizaSsKey.claActSsKey
    Dim InstServSierra As New dllInstServSierra.claInstServSierra


    ''' <summary>
    ''' Each code array has a matching description array of equal size, so the same index reads a
    ''' code and its description.
    ''' </summary>
    Dim strCveBS(92) As String
    Dim strDesBS(92) As String

    ''' <summary>
    ''' intMaxBan equals the arrays' upper bound, so a loop from 0 To intMaxBan covers all 93 slots
    ''' without leaving range.
    ''' </summary>
    Dim intMaxBan As Integer = 92

    Dim strCvePerS(28) As String
    Dim strDesPerS(28) As String

    ''' <summary>
    ''' The same upper-bound rule holds here: 29 slots, indexes 0 to 28.
    ''' </summary>
    Dim intMaxPer As Integer = 28

    Dim strCveDedS(21) As String
    Dim strDesDedS(21) As String

    ''' <summary>
    ''' The same upper-bound rule holds here: 22 slots, indexes 0 to 21.
    ''' </summary>
    Dim intMaxDed As Integer = 21

#End Region

#Region "Dap's"

    ''' <summary>
    ''' In each group, the command runs on a connection and the adapter fills the dataset from it;
    ''' the view and table fields then hold the rows in memory.
    ''' </summary>
    Dim dapCiudades As New SqlDataAdapter
    Dim dasCiudades As New DataSet
    Dim cmdCiudades As New SqlCommand
    Dim dapCatSat As New SqlDataAdapter
    Dim cmdCatSat As New SqlCommand
    Dim cnnBDNomCatSat As New SqlClient.SqlConnection
    Dim dasCatSat As New DataSet

    Dim dapNom As New SqlDataAdapter
    Dim dasNom As New DataSet
    Dim cmdNom As New SqlCommand
    Dim davNom As New DataView
    Dim dapBan As New SqlDataAdapter
    Dim cmdBan As New SqlCommand
    Dim dasBan As New DataSet
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim dapRec As New SqlDataAdapter
    Dim dasRec As New DataSet
    Dim cmdRec As New SqlCommand
    Dim davRec As New DataView
    Dim datRec As New DataTable
    Dim dapBas As New SqlDataAdapter
    Dim dasBas As New DataSet
    Dim cmdBas As New SqlCommand
    Dim davBas As New DataView
    Dim datBas As New DataTable

    Dim dapIns As New SqlDataAdapter
    Dim dasIns As New DataSet
    Dim cmdIns As New SqlCommand
    Dim davIns As New DataView
    Dim datIns As New DataTable
    Dim dapPlu As New SqlDataAdapter
    Dim dasPlu As New DataSet
    Dim cmdPlu As New SqlCommand
    Dim davPlu As New DataView
    Dim datPlu As New DataTable
    Dim dapParametros As New SqlDataAdapter
    Dim dasParametros As New DataSet
    Dim cmdParametros As New SqlCommand

    Dim dapEmp As New SqlDataAdapter
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim davEmp As New DataView
    Dim datEmp As New DataTable

    Dim dapPrm As New SqlDataAdapter
    Dim dasPrm As New DataSet
    Dim cmdPrm As New SqlCommand
    Dim strPrmReg As String = "0001"

    Dim dapOpciones As New SqlDataAdapter
    Dim dasOpciones As New DataSet
    Dim cnnBDSEG As New SqlClient.SqlConnection
    Dim dapAnos As New SqlDataAdapter
    Dim dasAnos As New DataSet
    Dim cmdAnos As New SqlCommand
    Dim cmdDatos As New SqlCommand

    Dim dapVersion As New SqlDataAdapter
    Dim dasVersion As New DataSet
    Dim cmdVersion As New SqlCommand

#End Region

    Dim strDirUtiSs As String = "\Utilerias Nortec\Utilerias de Base de Datos SQL\"
    Dim claValUtiKeyDoc As New claseValidaUtiKeyDoc

    Dim FuncCls As New EncDecMD5
    ''' <summary>
    ''' "(local)" is the SQL Server name for the default instance on this machine.
    ''' </summary>
    Dim strNomSvr As String = "(local)"

    Dim strSis As String = "06"

    Dim cnnBDAut As New SqlClient.SqlConnection

    Dim claLic As New claseLicenciamiento
    Dim claManUsu As New claseManualUsuario
    Dim claLeerLicmacAdr As New claseLeerLicMacAdr
    Dim dapLic As New SqlDataAdapter
    Dim cmdLic As New SqlCommand

End Class
