Partial Class frmNom_ConsultarAntiguedad
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdEmp As System.Windows.Forms.DataGrid
    Friend WithEvents Rfc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dom As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Int As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Col As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imagen As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Telefono As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Email As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imss As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Curp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Puesto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Depto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Grupo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecNac As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdoNac As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaBanco As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Trabajo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Planta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tipo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Turno As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Empleado As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaIms As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sexo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdoCiv As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidBase As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents BaseSue As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SuePer As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueInt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIng As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Baja As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecBaj As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecModif As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombD As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Edad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Antiguedad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecNacN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdadN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIngN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents AntiguedadN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPue As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDep As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCla As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents Cla As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dep As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pue As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Gpo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents AntigMes As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents MesesTot As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DiasVac As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueDia As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Vacaciones As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraRep As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSolMes As System.Windows.Forms.CheckBox
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents fraCalVac As System.Windows.Forms.GroupBox
    Friend WithEvents chkCalVac As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbTab As System.Windows.Forms.ComboBox
    Friend WithEvents cmsPue As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarPuestosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsCla As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarClasificacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsGpo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarGruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsDep As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarDepartamentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDNom As New System.Data.SqlClient.SqlConnection
    Private cnnBDConIng As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomCon As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomTab As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomIms As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomSub As New System.Data.SqlClient.SqlConnection
    Private cnnBDTabVac As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomCla As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomDep As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomPue As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomGpo As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomCiu As New System.Data.SqlClient.SqlConnection
    Private cnnBDNomEmp As New System.Data.SqlClient.SqlConnection
    Private dapEmp As New System.Data.SqlClient.SqlDataAdapter
    Private dasEmp As New System.Data.DataSet
    Private darEmp As System.Data.SqlClient.SqlDataReader
    Private cmdEmp As New System.Data.SqlClient.SqlCommand
    Private strEmp As String
    Private davEmp As New System.Data.DataView
    Private datEmp As New System.Data.DataTable
    Private davEmpAnt As New System.Data.DataView
    Private dapTab As New System.Data.SqlClient.SqlDataAdapter
    Private dasTab As New System.Data.DataSet
    Private cmdTab As New System.Data.SqlClient.SqlCommand
    Private strTab As String
    Private davTab As New System.Data.DataView
    Private datTab As New System.Data.DataTable
    Private davIms As New System.Data.DataView
    Private dapIms As New System.Data.SqlClient.SqlDataAdapter
    Private dasIms As New System.Data.DataSet
    Private datIms As New System.Data.DataTable
    Private strIms As String
    Private cmdIms As New System.Data.SqlClient.SqlCommand
    Private darIms As System.Data.SqlClient.SqlDataReader
    Private dapTabVac As New System.Data.SqlClient.SqlDataAdapter
    Private dasTabVac As New System.Data.DataSet
    Private cmdTabVac As New System.Data.SqlClient.SqlCommand
    Private strTabVac As String
    Private davTabVac As New System.Data.DataView
    Private datTabVac As New System.Data.DataTable
    Private dapCiu As New System.Data.SqlClient.SqlDataAdapter
    Private darCiu As System.Data.SqlClient.SqlDataReader
    Private dasCiu As New System.Data.DataSet
    Private cmdCiu As New System.Data.SqlClient.SqlCommand
    Private strCiu As String
    Private davCiu As New System.Data.DataView
    Private datCiu As New System.Data.DataTable
    Private dapCon As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCon As New System.Data.SqlClient.SqlCommand
    Private darCon As System.Data.SqlClient.SqlDataReader
    Private dasCon As New System.Data.DataSet
    Private strCon As String
    Private dapSub As New System.Data.SqlClient.SqlDataAdapter
    Private cmdSub As New System.Data.SqlClient.SqlCommand
    Private darSub As System.Data.SqlClient.SqlDataReader
    Private dasSub As New System.Data.DataSet
    Private strSub As String
    Private davSub As New System.Data.DataView
    Private datSub As New System.Data.DataTable
    Private dapCla As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCla As New System.Data.SqlClient.SqlCommand
    Private darCla As System.Data.SqlClient.SqlDataReader
    Private dasCla As New System.Data.DataSet
    Private strCla As String
    Private dapPue As New System.Data.SqlClient.SqlDataAdapter
    Private dasPue As New System.Data.DataSet
    Private cmdPue As New System.Data.SqlClient.SqlCommand
    Private strPue As String
    Private davPue As New System.Data.DataView
    Private darPue As System.Data.SqlClient.SqlDataReader
    Private datPue As New System.Data.DataTable
    Private dapConIng As New System.Data.SqlClient.SqlDataAdapter
    Private darConIng As System.Data.SqlClient.SqlDataReader
    Private dasConIng As New System.Data.DataSet
    Private cmdConIng As New System.Data.SqlClient.SqlCommand
    Private strConIng As String
    Private davConIng As New System.Data.DataView
    Private datConIng As New System.Data.DataTable
    Private dapDep As New System.Data.SqlClient.SqlDataAdapter
    Private dasDep As New System.Data.DataSet
    Private cmdDep As New System.Data.SqlClient.SqlCommand
    Private strDep As String
    Private davDep As New System.Data.DataView
    Private darDep As System.Data.SqlClient.SqlDataReader
    Private datDep As New System.Data.DataTable
    Private dapGpo As New System.Data.SqlClient.SqlDataAdapter
    Private dasGpo As New System.Data.DataSet
    Private cmdGpo As New System.Data.SqlClient.SqlCommand
    Private strGpo As String
    Private davGpo As New System.Data.DataView
    Private darGpo As System.Data.SqlClient.SqlDataReader
    Private datGpo As New System.Data.DataTable
    Private cmdSum As New System.Data.SqlClient.SqlCommand
    Private strSum As String
    Private frmImp As New frmNom_ImpReportes
    Private claRegSeg As New claseRegistraSeguridad
    Private strCvePrm As String = "0001"
    Private strFiltro As String
    Private strFilNombre As String
    Private strClave As String
    Private strNomCom As String
    Private strCveCiu As String
    Private strCvePue As String
    Private strCveDep As String
    Private strCveGpo As String
    Private strTem As String
    Private strTra As String
    Private strPla As String
    Private strTip As String
    Private strTur As String
    Private strEmp2 As String
    Private strSex As String
    Private strEci As String
    Private strUni As String
    Private strBas As String
    Private strNomCiu As String
    Private strNomEdo As String
    Private strCiuEdo As String
    Private strCiuEdoNac As String
    Private strNomImg As String
    Private strMsg As String
    Private strTipSan As String
    Private strNomDep As String
    Private strNomCla As String
    Private strNomPue As String
    Private strNomGpo As String
    Private strTabIspt As String
    Private strPrm As String
    Private strPos As String
    Private strVecCon As String
    Private strCveCon As String
    Private intI As Integer
    Private intJ As Integer
    Private intEdad As Integer
    Private intAntig As Integer
    Private intAntigMes As Integer
    Private intMes As Integer
    Private intReg As Integer
    Private intPos As Integer
    Private decImss As Decimal
    Private decSueInt As Decimal
    Private decTopInvVej As Decimal
    Private decIntInvVej As Decimal
    Private decTopEnfMat As Decimal
    Private decIntEnfMat As Decimal
    Private decExcIntEnfMat As Decimal
    Private decTotRieTra As Decimal
    Private decDias As Decimal
    Private decRieTraEmp As Decimal
    Private decTotEnfMatH3 As Decimal
    Private decEnfMatH3Emp As Decimal
    Private decTotEnfMatM3 As Decimal
    Private decEnfMatM3Emp As Decimal
    Private decTotEnfMatDin As Decimal
    Private decEnfMatDinEmp As Decimal
    Private decTotEnfMatPen As Decimal
    Private decEnfMatPenEmp As Decimal
    Private decTotInvVid As Decimal
    Private decInvVidEmp As Decimal
    Private decTotGua As Decimal
    Private decGuaEmp As Decimal
    Private decTotCesVej As Decimal
    Private decCesVejEmp As Decimal
    Private decTotRet As Decimal
    Private decRetEmp As Decimal
    Private decDiasTemp As Decimal
    Private decSalMinDed As Decimal
    Private decSueDia As Decimal
    Private decAntig As Decimal
    Private decImpVac As Decimal
    Private decDiaVac As Decimal
    Private decDiaAgu As Decimal
    Private decImpAgu As Decimal
    Private decDiaPag As Decimal
    Private decImpPag As Decimal
    Private decExe As Decimal
    Private decExt As Decimal
    Private bolExisteCiu As Boolean
    Private bolExisteCla As Boolean
    Private bolExisteDep As Boolean
    Private bolExistePue As Boolean
    Private bolExisteGpo As Boolean
    Private decAntigMes As Decimal
    Private decSubFij As Decimal
    Private decTotIng As Decimal
    Private decIngInf As Decimal
    Private decUnit As Decimal
    Private decLimInf As Decimal
    Private decPorc As Decimal
    Private decFij As Decimal
    Private decSubPag As Decimal
    Private decLimSup As Decimal
    Private strFilCla As String
    Private strFilDep As String
    Private strFilPue As String
    Private strFilNom As String
    Private strFilTip As String
    Private strFilGpo As String
    Private strAntig As String
    Private strFilMes As String
    Private strMes As String
    Private decTopInf As Decimal
    Private decTopSar As Decimal
    Private decTotIngAnt As Decimal
    Private decIngGrav As Decimal
    Private decIngGravAnt As Decimal
    Private decIngTem As Decimal
    Private decTotIsptMes As Decimal
    Private decTotIsptAno As Decimal
    Private datFecNac As System.DateTime
    Private datFecIng As System.DateTime
    Private dr1 As System.Data.DataRow
    Private dr2 As System.Data.DataRow
    Private dr3 As System.Data.DataRow
    Private bLoad As Boolean = True
    Private fs As System.IO.FileStream
    Private br As System.IO.BinaryReader
    Private strPat As String
    Private strMat As String
End Class
