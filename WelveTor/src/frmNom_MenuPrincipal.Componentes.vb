Imports System.Drawing.Text
Imports System.ServiceModel
Imports System.Management
Imports System.Net.NetworkInformation
Imports System.Threading
Imports System.Data.SqlClient

Partial Public Class frmNom_MenuPrincipal
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_MenuPrincipal))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuAltas = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.MenuItem64 = New System.Windows.Forms.MenuItem()
        Me.MenuItem30 = New System.Windows.Forms.MenuItem()
        Me.mnuAltNom = New System.Windows.Forms.MenuItem()
        Me.mnuAltCalcNomina = New System.Windows.Forms.MenuItem()
        Me.MenuItem31 = New System.Windows.Forms.MenuItem()
        Me.mnuAltaCveProt = New System.Windows.Forms.MenuItem()
        Me.mnuAltaNomProt = New System.Windows.Forms.MenuItem()
        Me.MenuItem23 = New System.Windows.Forms.MenuItem()
        Me.mnuGenNom = New System.Windows.Forms.MenuItem()
        Me.MenuItem27 = New System.Windows.Forms.MenuItem()
        Me.mnuAltPrestamos = New System.Windows.Forms.MenuItem()
        Me.mnuAltAhorros = New System.Windows.Forms.MenuItem()
        Me.MenuItem26 = New System.Windows.Forms.MenuItem()
        Me.mnuAltDefIngSujDed = New System.Windows.Forms.MenuItem()
        Me.MenuItem28 = New System.Windows.Forms.MenuItem()
        Me.MenuItem19 = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.MenuItem65 = New System.Windows.Forms.MenuItem()
        Me.mnuAltEmp = New System.Windows.Forms.MenuItem()
        Me.mnuAltRepPer = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.mnuAltClaCon = New System.Windows.Forms.MenuItem()
        Me.mnuAltDep = New System.Windows.Forms.MenuItem()
        Me.mnuAltPue = New System.Windows.Forms.MenuItem()
        Me.mnuAltGpo = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.mnuAltCiud = New System.Windows.Forms.MenuItem()
        Me.mnuAltaBancos = New System.Windows.Forms.MenuItem()
        Me.mnuAltCenCto = New System.Windows.Forms.MenuItem()
        Me.MenuItem83 = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem66 = New System.Windows.Forms.MenuItem()
        Me.mnuAltTabIspt = New System.Windows.Forms.MenuItem()
        Me.mnuAltTabSubEmp = New System.Windows.Forms.MenuItem()
        Me.mnuAltPorImss = New System.Windows.Forms.MenuItem()
        Me.mnuAltTabAguVac = New System.Windows.Forms.MenuItem()
        Me.mnuAltTabAplCon = New System.Windows.Forms.MenuItem()
        Me.MenuItem15 = New System.Windows.Forms.MenuItem()
        Me.mnuAltConIngDed = New System.Windows.Forms.MenuItem()
        Me.mnuAltConDem = New System.Windows.Forms.MenuItem()
        Me.MenuItem75 = New System.Windows.Forms.MenuItem()
        Me.MenuItem12 = New System.Windows.Forms.MenuItem()
        Me.MenuItem82 = New System.Windows.Forms.MenuItem()
        Me.MenuItem67 = New System.Windows.Forms.MenuItem()
        Me.mnuAltCarta = New System.Windows.Forms.MenuItem()
        Me.mnuAltCont = New System.Windows.Forms.MenuItem()
        Me.MenuItem85 = New System.Windows.Forms.MenuItem()
        Me.mnuAltHist = New System.Windows.Forms.MenuItem()
        Me.mnuAltCurVit = New System.Windows.Forms.MenuItem()
        Me.MenuItem86 = New System.Windows.Forms.MenuItem()
        Me.MenuItem84 = New System.Windows.Forms.MenuItem()
        Me.MenuItem35 = New System.Windows.Forms.MenuItem()
        Me.mnuAltPatrones = New System.Windows.Forms.MenuItem()
        Me.mnuAltIncap = New System.Windows.Forms.MenuItem()
        Me.mnuReportes = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.MenuItem50 = New System.Windows.Forms.MenuItem()
        Me.MenuItem81 = New System.Windows.Forms.MenuItem()
        Me.mnuRepEmp = New System.Windows.Forms.MenuItem()
        Me.mnuRepAntig = New System.Windows.Forms.MenuItem()
        Me.mnuRepOnom = New System.Windows.Forms.MenuItem()
        Me.mnuRepPer = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.mnuRepClaCon = New System.Windows.Forms.MenuItem()
        Me.mnuRepDep = New System.Windows.Forms.MenuItem()
        Me.mnuRepPue = New System.Windows.Forms.MenuItem()
        Me.mnuRepGpo = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.mnuRepCiu = New System.Windows.Forms.MenuItem()
        Me.mnuRepBan = New System.Windows.Forms.MenuItem()
        Me.mnuRepCenCto = New System.Windows.Forms.MenuItem()
        Me.MenuItem18 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem13 = New System.Windows.Forms.MenuItem()
        Me.MenuItem52 = New System.Windows.Forms.MenuItem()
        Me.mnuRepTabIsp = New System.Windows.Forms.MenuItem()
        Me.mnuRepTabSubEmp = New System.Windows.Forms.MenuItem()
        Me.mnuRepPorImss = New System.Windows.Forms.MenuItem()
        Me.mnuRepTabAguVac = New System.Windows.Forms.MenuItem()
        Me.mnuRepTabAplCon = New System.Windows.Forms.MenuItem()
        Me.MenuItem76 = New System.Windows.Forms.MenuItem()
        Me.mnuRepConIngDed = New System.Windows.Forms.MenuItem()
        Me.mnuRepConDem = New System.Windows.Forms.MenuItem()
        Me.MenuItem77 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.mnuRepNominas = New System.Windows.Forms.MenuItem()
        Me.mnuRepNomProt = New System.Windows.Forms.MenuItem()
        Me.MenuItem46 = New System.Windows.Forms.MenuItem()
        Me.MenuItem51 = New System.Windows.Forms.MenuItem()
        Me.MenuItem53 = New System.Windows.Forms.MenuItem()
        Me.mnuRepPreNom = New System.Windows.Forms.MenuItem()
        Me.mnuRepPreNomResumen = New System.Windows.Forms.MenuItem()
        Me.MenuItem45 = New System.Windows.Forms.MenuItem()
        Me.mnuRepPreNomNominas = New System.Windows.Forms.MenuItem()
        Me.MenuItem49 = New System.Windows.Forms.MenuItem()
        Me.MenuItem24 = New System.Windows.Forms.MenuItem()
        Me.MenuItem54 = New System.Windows.Forms.MenuItem()
        Me.mnuRepNom = New System.Windows.Forms.MenuItem()
        Me.mnuRepNomRes = New System.Windows.Forms.MenuItem()
        Me.mnuRepNomNominas = New System.Windows.Forms.MenuItem()
        Me.MenuItem42 = New System.Windows.Forms.MenuItem()
        Me.mnuDesgBill = New System.Windows.Forms.MenuItem()
        Me.mnuRepDistContab = New System.Windows.Forms.MenuItem()
        Me.MenuItem25 = New System.Windows.Forms.MenuItem()
        Me.MenuItem41 = New System.Windows.Forms.MenuItem()
        Me.MenuItem58 = New System.Windows.Forms.MenuItem()
        Me.mnuRepAcum = New System.Windows.Forms.MenuItem()
        Me.mnuRepAcumCon = New System.Windows.Forms.MenuItem()
        Me.MenuItem37 = New System.Windows.Forms.MenuItem()
        Me.mnuRepIngDed = New System.Windows.Forms.MenuItem()
        Me.mnuRepConPer = New System.Windows.Forms.MenuItem()
        Me.MenuItem43 = New System.Windows.Forms.MenuItem()
        Me.mnuRepDecAnual = New System.Windows.Forms.MenuItem()
        Me.MenuItem78 = New System.Windows.Forms.MenuItem()
        Me.mnuRepAnuPtu = New System.Windows.Forms.MenuItem()
        Me.MenuItem79 = New System.Windows.Forms.MenuItem()
        Me.MenuItem44 = New System.Windows.Forms.MenuItem()
        Me.MenuItem60 = New System.Windows.Forms.MenuItem()
        Me.MenuItem17 = New System.Windows.Forms.MenuItem()
        Me.mnuRepReciboNom = New System.Windows.Forms.MenuItem()
        Me.mnuRepRecLiq = New System.Windows.Forms.MenuItem()
        Me.mnuRepEti = New System.Windows.Forms.MenuItem()
        Me.MenuItem47 = New System.Windows.Forms.MenuItem()
        Me.mnuRepPrest = New System.Windows.Forms.MenuItem()
        Me.mnuRepAho = New System.Windows.Forms.MenuItem()
        Me.MenuItem48 = New System.Windows.Forms.MenuItem()
        Me.MenuItem88 = New System.Windows.Forms.MenuItem()
        Me.mnuRepVac = New System.Windows.Forms.MenuItem()
        Me.mnuRepCalcVac = New System.Windows.Forms.MenuItem()
        Me.mnuRepAgu = New System.Windows.Forms.MenuItem()
        Me.MenuItem74 = New System.Windows.Forms.MenuItem()
        Me.mnuRepListFirm = New System.Windows.Forms.MenuItem()
        Me.mnuRepAbm = New System.Windows.Forms.MenuItem()
        Me.MenuItem34 = New System.Windows.Forms.MenuItem()
        Me.MenuItem29 = New System.Windows.Forms.MenuItem()
        Me.mnuAltCalcPtu = New System.Windows.Forms.MenuItem()
        Me.mnuRepSalInt = New System.Windows.Forms.MenuItem()
        Me.MenuItem39 = New System.Windows.Forms.MenuItem()
        Me.mnuAltCalIsptFav = New System.Windows.Forms.MenuItem()
        Me.mnuRepSalIsptFav = New System.Windows.Forms.MenuItem()
        Me.MenuItem33 = New System.Windows.Forms.MenuItem()
        Me.mnuManCreArchTrf = New System.Windows.Forms.MenuItem()
        Me.MenuItem32 = New System.Windows.Forms.MenuItem()
        Me.MenuItem56 = New System.Windows.Forms.MenuItem()
        Me.MenuItem59 = New System.Windows.Forms.MenuItem()
        Me.mnuRepImsMen = New System.Windows.Forms.MenuItem()
        Me.mnuRepImsBim = New System.Windows.Forms.MenuItem()
        Me.MenuItem63 = New System.Windows.Forms.MenuItem()
        Me.mniImsInscTra = New System.Windows.Forms.MenuItem()
        Me.mnuImsBaj = New System.Windows.Forms.MenuItem()
        Me.mnuImsModSal = New System.Windows.Forms.MenuItem()
        Me.MenuItem36 = New System.Windows.Forms.MenuItem()
        Me.mnuCrearSua = New System.Windows.Forms.MenuItem()
        Me.MenuItem40 = New System.Windows.Forms.MenuItem()
        Me.mnuRepPatrones = New System.Windows.Forms.MenuItem()
        Me.mnuRepIncap = New System.Windows.Forms.MenuItem()
        Me.MenuItem73 = New System.Windows.Forms.MenuItem()
        Me.MenuItem21 = New System.Windows.Forms.MenuItem()
        Me.MenuItem61 = New System.Windows.Forms.MenuItem()
        Me.mnuRepCarta = New System.Windows.Forms.MenuItem()
        Me.mnuRepCont = New System.Windows.Forms.MenuItem()
        Me.MenuItem89 = New System.Windows.Forms.MenuItem()
        Me.mnuRepHist = New System.Windows.Forms.MenuItem()
        Me.mnuRepCurVi = New System.Windows.Forms.MenuItem()
        Me.MenuItem90 = New System.Windows.Forms.MenuItem()
        Me.mnuRepCred = New System.Windows.Forms.MenuItem()
        Me.MenuItem55 = New System.Windows.Forms.MenuItem()
        Me.mnuTarjTie = New System.Windows.Forms.MenuItem()
        Me.mnuRepTarEti = New System.Windows.Forms.MenuItem()
        Me.mnuRepTarjeton = New System.Windows.Forms.MenuItem()
        Me.MenuItem62 = New System.Windows.Forms.MenuItem()
        Me.mnuRepDocDig = New System.Windows.Forms.MenuItem()
        Me.MenuItem57 = New System.Windows.Forms.MenuItem()
        Me.MenuItem80 = New System.Windows.Forms.MenuItem()
        Me.mnuMantenimiento = New System.Windows.Forms.MenuItem()
        Me.mnuManPar = New System.Windows.Forms.MenuItem()
        Me.mnuManDatGrl = New System.Windows.Forms.MenuItem()
        Me.MenuItem20 = New System.Windows.Forms.MenuItem()
        Me.mnuManPer = New System.Windows.Forms.MenuItem()
        Me.mnuManDefCta = New System.Windows.Forms.MenuItem()
        Me.mnuManAltSvrSmtp = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuModif = New System.Windows.Forms.MenuItem()
        Me.mnuManFolios = New System.Windows.Forms.MenuItem()
        Me.mnuManAbm = New System.Windows.Forms.MenuItem()
        Me.mnuManDiaIngPtu = New System.Windows.Forms.MenuItem()
        Me.MenuItem16 = New System.Windows.Forms.MenuItem()
        Me.mnuConSeg = New System.Windows.Forms.MenuItem()
        Me.mnuBorSeg = New System.Windows.Forms.MenuItem()
        Me.MenuItem22 = New System.Windows.Forms.MenuItem()
        Me.mnuCieAnu = New System.Windows.Forms.MenuItem()
        Me.MenuItem38 = New System.Windows.Forms.MenuItem()
        Me.mnuAcercaDe = New System.Windows.Forms.MenuItem()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.lblMsgBD = New System.Windows.Forms.Label()
        Me.lblVer = New System.Windows.Forms.Label()
        Me.cmbMetPag = New System.Windows.Forms.ComboBox()
        Me.cmbForPag = New System.Windows.Forms.ComboBox()
        Me.cmbCondPago = New System.Windows.Forms.ComboBox()
        Me.cmbRegFis = New System.Windows.Forms.ComboBox()
        Me.cmbUsoCfdi = New System.Windows.Forms.ComboBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.btbaSep1 = New System.Windows.Forms.ToolBarButton()
        Me.btbaSep2 = New System.Windows.Forms.ToolBarButton()
        Me.Calcular = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.Periodo = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.Calculadora = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.TomarFotos = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.btbaAyuda = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.Actualiza = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.Informacion = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.sbaPrincipal = New System.Windows.Forms.StatusBar()
        Me.sbpNumeroEmpresa = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNombreEmpresa = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNumeroUsuario = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNombreUsuario = New System.Windows.Forms.StatusBarPanel()
        Me.Conexion = New System.Windows.Forms.StatusBarPanel()
        Me.sbpServidorAutorizado = New System.Windows.Forms.StatusBarPanel()
        Me.sbpLicenciaPc = New System.Windows.Forms.StatusBarPanel()
        Me.PicSierra = New System.Windows.Forms.PictureBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.PicLogoF = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.picNet = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltas, Me.mnuReportes, Me.mnuMantenimiento, Me.mnuAcercaDe})
        '
        'mnuAltas
        '
        Me.mnuAltas.Index = 0
        Me.mnuAltas.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem8, Me.MenuItem19, Me.MenuItem6, Me.MenuItem1, Me.MenuItem4, Me.MenuItem12, Me.MenuItem82, Me.MenuItem84, Me.MenuItem35})
        Me.mnuAltas.Text = "&Altas"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 0
        Me.MenuItem8.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem64, Me.MenuItem30, Me.MenuItem31, Me.MenuItem23, Me.mnuGenNom, Me.MenuItem27, Me.mnuAltPrestamos, Me.mnuAltAhorros, Me.MenuItem26, Me.mnuAltDefIngSujDed, Me.MenuItem28})
        Me.MenuItem8.Text = "&Nómina"
        '
        'MenuItem64
        '
        Me.MenuItem64.Index = 0
        Me.MenuItem64.Text = "-"
        '
        'MenuItem30
        '
        Me.MenuItem30.Index = 1
        Me.MenuItem30.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltNom, Me.mnuAltCalcNomina})
        Me.MenuItem30.Text = "&PreNómina"
        '
        'mnuAltNom
        '
        Me.mnuAltNom.Index = 0
        Me.mnuAltNom.Text = "&Folios de PreNómina"
        '
        'mnuAltCalcNomina
        '
        Me.mnuAltCalcNomina.Index = 1
        Me.mnuAltCalcNomina.Text = "&Crear PreNómina"
        '
        'MenuItem31
        '
        Me.MenuItem31.Index = 2
        Me.MenuItem31.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltaCveProt, Me.mnuAltaNomProt})
        Me.MenuItem31.Text = "&PreNómina Prototipo"
        '
        'mnuAltaCveProt
        '
        Me.mnuAltaCveProt.Index = 0
        Me.mnuAltaCveProt.Text = "&Folios de PreNóminas Prototipo"
        '
        'mnuAltaNomProt
        '
        Me.mnuAltaNomProt.Index = 1
        Me.mnuAltaNomProt.Text = "&Crear PreNómina Prototipo"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 3
        Me.MenuItem23.Text = "-"
        '
        'mnuGenNom
        '
        Me.mnuGenNom.Index = 4
        Me.mnuGenNom.Text = "&Generar Nómina"
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 5
        Me.MenuItem27.Text = "-"
        '
        'mnuAltPrestamos
        '
        Me.mnuAltPrestamos.Index = 6
        Me.mnuAltPrestamos.Text = "&Préstamos"
        '
        'mnuAltAhorros
        '
        Me.mnuAltAhorros.Index = 7
        Me.mnuAltAhorros.Text = "&Ahorros"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 8
        Me.MenuItem26.Text = "-"
        '
        'mnuAltDefIngSujDed
        '
        Me.mnuAltDefIngSujDed.Index = 9
        Me.mnuAltDefIngSujDed.Text = "Definir Percepciones &Sujetas a Deducción"
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 10
        Me.MenuItem28.Text = "-"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 1
        Me.MenuItem19.Text = "-"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem65, Me.mnuAltEmp, Me.mnuAltRepPer, Me.MenuItem7, Me.mnuAltClaCon, Me.mnuAltDep, Me.mnuAltPue, Me.mnuAltGpo, Me.MenuItem14, Me.mnuAltCiud, Me.mnuAltaBancos, Me.mnuAltCenCto, Me.MenuItem83})
        Me.MenuItem6.Text = "&Catálogos"
        '
        'MenuItem65
        '
        Me.MenuItem65.Index = 0
        Me.MenuItem65.Text = "-"
        '
        'mnuAltEmp
        '
        Me.mnuAltEmp.Index = 1
        Me.mnuAltEmp.Text = "&Empleados"
        '
        'mnuAltRepPer
        '
        Me.mnuAltRepPer.Index = 2
        Me.mnuAltRepPer.Text = "Reporte &personalizado"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 3
        Me.MenuItem7.Text = "-"
        '
        'mnuAltClaCon
        '
        Me.mnuAltClaCon.Index = 4
        Me.mnuAltClaCon.Text = "Cl&asificaciones"
        '
        'mnuAltDep
        '
        Me.mnuAltDep.Index = 5
        Me.mnuAltDep.Text = "&Departamentos"
        '
        'mnuAltPue
        '
        Me.mnuAltPue.Index = 6
        Me.mnuAltPue.Text = "&Puestos"
        '
        'mnuAltGpo
        '
        Me.mnuAltGpo.Index = 7
        Me.mnuAltGpo.Text = "&Grupos"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 8
        Me.MenuItem14.Text = "-"
        '
        'mnuAltCiud
        '
        Me.mnuAltCiud.Index = 9
        Me.mnuAltCiud.Text = "C&iudades"
        '
        'mnuAltaBancos
        '
        Me.mnuAltaBancos.Index = 10
        Me.mnuAltaBancos.Text = "&Bancos"
        '
        'mnuAltCenCto
        '
        Me.mnuAltCenCto.Index = 11
        Me.mnuAltCenCto.Text = "&Centros de Costo"
        '
        'MenuItem83
        '
        Me.MenuItem83.Index = 12
        Me.MenuItem83.Text = "-"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem66, Me.mnuAltTabIspt, Me.mnuAltTabSubEmp, Me.mnuAltPorImss, Me.mnuAltTabAguVac, Me.mnuAltTabAplCon, Me.MenuItem15, Me.mnuAltConIngDed, Me.mnuAltConDem, Me.MenuItem75})
        Me.MenuItem4.Text = "&Tablas"
        '
        'MenuItem66
        '
        Me.MenuItem66.Index = 0
        Me.MenuItem66.Text = "-"
        '
        'mnuAltTabIspt
        '
        Me.mnuAltTabIspt.Index = 1
        Me.mnuAltTabIspt.Text = "&Tablas de Ispt"
        '
        'mnuAltTabSubEmp
        '
        Me.mnuAltTabSubEmp.Index = 2
        Me.mnuAltTabSubEmp.Text = "&Subsidio para el empleo"
        '
        'mnuAltPorImss
        '
        Me.mnuAltPorImss.Index = 3
        Me.mnuAltPorImss.Text = "&Porcentajes de IMSS"
        '
        'mnuAltTabAguVac
        '
        Me.mnuAltTabAguVac.Index = 4
        Me.mnuAltTabAguVac.Text = "&Vacaciones y Aguinaldo"
        '
        'mnuAltTabAplCon
        '
        Me.mnuAltTabAplCon.Index = 5
        Me.mnuAltTabAplCon.Text = "Tabla para &Aplicación Contable"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 6
        Me.MenuItem15.Text = "-"
        '
        'mnuAltConIngDed
        '
        Me.mnuAltConIngDed.Index = 7
        Me.mnuAltConIngDed.Text = "C&onceptos: Percepciones y Deducciones"
        '
        'mnuAltConDem
        '
        Me.mnuAltConDem.Index = 8
        Me.mnuAltConDem.Text = "&Asignar DEM a conceptos de percepción"
        '
        'MenuItem75
        '
        Me.MenuItem75.Index = 9
        Me.MenuItem75.Text = "-"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 5
        Me.MenuItem12.Text = "-"
        '
        'MenuItem82
        '
        Me.MenuItem82.Index = 6
        Me.MenuItem82.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem67, Me.mnuAltCarta, Me.mnuAltCont, Me.MenuItem85, Me.mnuAltHist, Me.mnuAltCurVit, Me.MenuItem86})
        Me.MenuItem82.Text = "&Documentos"
        '
        'MenuItem67
        '
        Me.MenuItem67.Index = 0
        Me.MenuItem67.Text = "-"
        '
        'mnuAltCarta
        '
        Me.mnuAltCarta.Index = 1
        Me.mnuAltCarta.Text = "&Cartas"
        '
        'mnuAltCont
        '
        Me.mnuAltCont.Index = 2
        Me.mnuAltCont.Text = "C&ontratos de trabajo"
        '
        'MenuItem85
        '
        Me.MenuItem85.Index = 3
        Me.MenuItem85.Text = "-"
        '
        'mnuAltHist
        '
        Me.mnuAltHist.Index = 4
        Me.mnuAltHist.Text = "&Historial de empleado"
        '
        'mnuAltCurVit
        '
        Me.mnuAltCurVit.Index = 5
        Me.mnuAltCurVit.Text = "Curriculum &Vitae"
        '
        'MenuItem86
        '
        Me.MenuItem86.Index = 6
        Me.MenuItem86.Text = "-"
        '
        'MenuItem84
        '
        Me.MenuItem84.Index = 7
        Me.MenuItem84.Text = "-"
        '
        'MenuItem35
        '
        Me.MenuItem35.Index = 8
        Me.MenuItem35.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltPatrones, Me.mnuAltIncap})
        Me.MenuItem35.Text = "IMSS"
        '
        'mnuAltPatrones
        '
        Me.mnuAltPatrones.Index = 0
        Me.mnuAltPatrones.Text = "Patrones"
        '
        'mnuAltIncap
        '
        Me.mnuAltIncap.Index = 1
        Me.mnuAltIncap.Text = "Incapacidades"
        '
        'mnuReportes
        '
        Me.mnuReportes.Index = 1
        Me.mnuReportes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem9, Me.MenuItem2, Me.MenuItem13, Me.MenuItem5, Me.mnuRepNominas, Me.mnuRepNomProt, Me.MenuItem46, Me.MenuItem51, Me.MenuItem24, Me.MenuItem56, Me.MenuItem73, Me.MenuItem21, Me.MenuItem80})
        Me.mnuReportes.Text = "&Reportes"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 0
        Me.MenuItem9.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem50, Me.MenuItem81, Me.mnuRepPer, Me.MenuItem10, Me.mnuRepClaCon, Me.mnuRepDep, Me.mnuRepPue, Me.mnuRepGpo, Me.MenuItem11, Me.mnuRepCiu, Me.mnuRepBan, Me.mnuRepCenCto, Me.MenuItem18})
        Me.MenuItem9.Text = "&Catálogos"
        '
        'MenuItem50
        '
        Me.MenuItem50.Index = 0
        Me.MenuItem50.Text = "-"
        '
        'MenuItem81
        '
        Me.MenuItem81.Index = 1
        Me.MenuItem81.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRepEmp, Me.mnuRepAntig, Me.mnuRepOnom})
        Me.MenuItem81.Text = "&Empleados"
        '
        'mnuRepEmp
        '
        Me.mnuRepEmp.Index = 0
        Me.mnuRepEmp.Text = "&Empleados"
        '
        'mnuRepAntig
        '
        Me.mnuRepAntig.Index = 1
        Me.mnuRepAntig.Text = "&Antiguedad"
        '
        'mnuRepOnom
        '
        Me.mnuRepOnom.Index = 2
        Me.mnuRepOnom.Text = "Onomásticos"
        '
        'mnuRepPer
        '
        Me.mnuRepPer.Index = 2
        Me.mnuRepPer.Text = "&Reporte Personalizado"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 3
        Me.MenuItem10.Text = "-"
        '
        'mnuRepClaCon
        '
        Me.mnuRepClaCon.Index = 4
        Me.mnuRepClaCon.Text = "C&lasificaciones"
        '
        'mnuRepDep
        '
        Me.mnuRepDep.Index = 5
        Me.mnuRepDep.Text = "&Departamentos"
        '
        'mnuRepPue
        '
        Me.mnuRepPue.Index = 6
        Me.mnuRepPue.Text = "&Puestos"
        '
        'mnuRepGpo
        '
        Me.mnuRepGpo.Index = 7
        Me.mnuRepGpo.Text = "&Grupos"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 8
        Me.MenuItem11.Text = "-"
        '
        'mnuRepCiu
        '
        Me.mnuRepCiu.Index = 9
        Me.mnuRepCiu.Text = "&Ciudades"
        '
        'mnuRepBan
        '
        Me.mnuRepBan.Index = 10
        Me.mnuRepBan.Text = "&Bancos"
        '
        'mnuRepCenCto
        '
        Me.mnuRepCenCto.Index = 11
        Me.mnuRepCenCto.Text = "Centr&os de Costo"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 12
        Me.MenuItem18.Text = "-"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 2
        Me.MenuItem13.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem52, Me.mnuRepTabIsp, Me.mnuRepTabSubEmp, Me.mnuRepPorImss, Me.mnuRepTabAguVac, Me.mnuRepTabAplCon, Me.MenuItem76, Me.mnuRepConIngDed, Me.mnuRepConDem, Me.MenuItem77})
        Me.MenuItem13.Text = "&Tablas"
        '
        'MenuItem52
        '
        Me.MenuItem52.Index = 0
        Me.MenuItem52.Text = "-"
        '
        'mnuRepTabIsp
        '
        Me.mnuRepTabIsp.Index = 1
        Me.mnuRepTabIsp.Text = "&Tablas de Ispt"
        '
        'mnuRepTabSubEmp
        '
        Me.mnuRepTabSubEmp.Index = 2
        Me.mnuRepTabSubEmp.Text = "&Subsidio para el empleo"
        '
        'mnuRepPorImss
        '
        Me.mnuRepPorImss.Index = 3
        Me.mnuRepPorImss.Text = "&Porcentajes de Imss"
        '
        'mnuRepTabAguVac
        '
        Me.mnuRepTabAguVac.Index = 4
        Me.mnuRepTabAguVac.Text = "&Vacaciones y Aguinaldo"
        '
        'mnuRepTabAplCon
        '
        Me.mnuRepTabAplCon.Index = 5
        Me.mnuRepTabAplCon.Text = "Tabla para &Aplicación Contable"
        '
        'MenuItem76
        '
        Me.MenuItem76.Index = 6
        Me.MenuItem76.Text = "-"
        '
        'mnuRepConIngDed
        '
        Me.mnuRepConIngDed.Index = 7
        Me.mnuRepConIngDed.Text = "C&onceptos: Percepciones y Deducciones"
        '
        'mnuRepConDem
        '
        Me.mnuRepConDem.Index = 8
        Me.mnuRepConDem.Text = "&Conceptos - DEM"
        '
        'MenuItem77
        '
        Me.MenuItem77.Index = 9
        Me.MenuItem77.Text = "-"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'mnuRepNominas
        '
        Me.mnuRepNominas.Index = 4
        Me.mnuRepNominas.Text = "&Folios de Nóminas"
        '
        'mnuRepNomProt
        '
        Me.mnuRepNomProt.Index = 5
        Me.mnuRepNomProt.Text = "&Nóminas Prototipo"
        '
        'MenuItem46
        '
        Me.MenuItem46.Index = 6
        Me.MenuItem46.Text = "-"
        '
        'MenuItem51
        '
        Me.MenuItem51.Index = 7
        Me.MenuItem51.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem53, Me.mnuRepPreNom, Me.mnuRepPreNomResumen, Me.MenuItem45, Me.mnuRepPreNomNominas, Me.MenuItem49})
        Me.MenuItem51.Text = "&PreNómina"
        '
        'MenuItem53
        '
        Me.MenuItem53.Index = 0
        Me.MenuItem53.Text = "-"
        '
        'mnuRepPreNom
        '
        Me.mnuRepPreNom.Index = 1
        Me.mnuRepPreNom.Text = "PreNómina &Detalle"
        '
        'mnuRepPreNomResumen
        '
        Me.mnuRepPreNomResumen.Index = 2
        Me.mnuRepPreNomResumen.Text = "PreNómina &Resúmen"
        '
        'MenuItem45
        '
        Me.MenuItem45.Index = 3
        Me.MenuItem45.Text = "-"
        '
        'mnuRepPreNomNominas
        '
        Me.mnuRepPreNomNominas.Index = 4
        Me.mnuRepPreNomNominas.Text = "&PreNóminas"
        '
        'MenuItem49
        '
        Me.MenuItem49.Index = 5
        Me.MenuItem49.Text = "-"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 8
        Me.MenuItem24.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem54, Me.mnuRepNom, Me.mnuRepNomRes, Me.mnuRepNomNominas, Me.MenuItem42, Me.mnuDesgBill, Me.mnuRepDistContab, Me.MenuItem25, Me.MenuItem41, Me.MenuItem44, Me.MenuItem29, Me.mnuAltCalcPtu, Me.mnuRepSalInt, Me.MenuItem39, Me.mnuAltCalIsptFav, Me.mnuRepSalIsptFav, Me.MenuItem33, Me.mnuManCreArchTrf, Me.MenuItem32})
        Me.MenuItem24.Text = "&Nómina"
        '
        'MenuItem54
        '
        Me.MenuItem54.Index = 0
        Me.MenuItem54.Text = "-"
        '
        'mnuRepNom
        '
        Me.mnuRepNom.Index = 1
        Me.mnuRepNom.Text = "Nómina &Detalle"
        '
        'mnuRepNomRes
        '
        Me.mnuRepNomRes.Index = 2
        Me.mnuRepNomRes.Text = "&Nómina Resúmen"
        '
        'mnuRepNomNominas
        '
        Me.mnuRepNomNominas.Index = 3
        Me.mnuRepNomNominas.Text = "&Nóminas"
        '
        'MenuItem42
        '
        Me.MenuItem42.Index = 4
        Me.MenuItem42.Text = "-"
        '
        'mnuDesgBill
        '
        Me.mnuDesgBill.Index = 5
        Me.mnuDesgBill.Text = "Desglose de Billetes"
        '
        'mnuRepDistContab
        '
        Me.mnuRepDistContab.Index = 6
        Me.mnuRepDistContab.Text = "Distribución Contable"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 7
        Me.MenuItem25.Text = "-"
        '
        'MenuItem41
        '
        Me.MenuItem41.Index = 8
        Me.MenuItem41.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem58, Me.mnuRepAcum, Me.mnuRepAcumCon, Me.MenuItem37, Me.mnuRepIngDed, Me.mnuRepConPer, Me.MenuItem43, Me.mnuRepDecAnual, Me.MenuItem78, Me.mnuRepAnuPtu, Me.MenuItem79})
        Me.MenuItem41.Text = "Reportes &Anuales"
        '
        'MenuItem58
        '
        Me.MenuItem58.Index = 0
        Me.MenuItem58.Text = "-"
        '
        'mnuRepAcum
        '
        Me.mnuRepAcum.Index = 1
        Me.mnuRepAcum.Text = "Acumulados por &Empleado"
        '
        'mnuRepAcumCon
        '
        Me.mnuRepAcumCon.Index = 2
        Me.mnuRepAcumCon.Text = "Acumulados por &Concepto"
        '
        'MenuItem37
        '
        Me.MenuItem37.Index = 3
        Me.MenuItem37.Text = "-"
        '
        'mnuRepIngDed
        '
        Me.mnuRepIngDed.Index = 4
        Me.mnuRepIngDed.Text = "&Percepciones y Deducciones"
        '
        'mnuRepConPer
        '
        Me.mnuRepConPer.Index = 5
        Me.mnuRepConPer.Text = "&Constancia de Percepciones"
        '
        'MenuItem43
        '
        Me.MenuItem43.Index = 6
        Me.MenuItem43.Text = "-"
        '
        'mnuRepDecAnual
        '
        Me.mnuRepDecAnual.Index = 7
        Me.mnuRepDecAnual.Text = "&Declaración Anual DEM"
        '
        'MenuItem78
        '
        Me.MenuItem78.Index = 8
        Me.MenuItem78.Text = "-"
        '
        'mnuRepAnuPtu
        '
        Me.mnuRepAnuPtu.Index = 9
        Me.mnuRepAnuPtu.Text = "Reporte de PTU"
        '
        'MenuItem79
        '
        Me.MenuItem79.Index = 10
        Me.MenuItem79.Text = "-"
        '
        'MenuItem44
        '
        Me.MenuItem44.Index = 9
        Me.MenuItem44.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem60, Me.MenuItem17, Me.MenuItem47, Me.mnuRepPrest, Me.mnuRepAho, Me.MenuItem48, Me.MenuItem88, Me.mnuRepAgu, Me.MenuItem74, Me.mnuRepListFirm, Me.mnuRepAbm, Me.MenuItem34})
        Me.MenuItem44.Text = "Reportes de empleados"
        '
        'MenuItem60
        '
        Me.MenuItem60.Index = 0
        Me.MenuItem60.Text = "-"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 1
        Me.MenuItem17.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRepReciboNom, Me.mnuRepRecLiq, Me.mnuRepEti})
        Me.MenuItem17.Text = "&Recibo de Nómina"
        '
        'mnuRepReciboNom
        '
        Me.mnuRepReciboNom.Index = 0
        Me.mnuRepReciboNom.Text = "Recibos de &Nómina"
        '
        'mnuRepRecLiq
        '
        Me.mnuRepRecLiq.Index = 1
        Me.mnuRepRecLiq.Text = "Recibo de &Liquidación"
        '
        'mnuRepEti
        '
        Me.mnuRepEti.Index = 2
        Me.mnuRepEti.Text = "&Etiquetas"
        '
        'MenuItem47
        '
        Me.MenuItem47.Index = 2
        Me.MenuItem47.Text = "-"
        '
        'mnuRepPrest
        '
        Me.mnuRepPrest.Index = 3
        Me.mnuRepPrest.Text = "&Préstamos"
        '
        'mnuRepAho
        '
        Me.mnuRepAho.Index = 4
        Me.mnuRepAho.Text = "&Ahorros"
        '
        'MenuItem48
        '
        Me.MenuItem48.Index = 5
        Me.MenuItem48.Text = "-"
        '
        'MenuItem88
        '
        Me.MenuItem88.Index = 6
        Me.MenuItem88.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRepVac, Me.mnuRepCalcVac})
        Me.MenuItem88.Text = "&Vacaciones"
        '
        'mnuRepVac
        '
        Me.mnuRepVac.Index = 0
        Me.mnuRepVac.Text = "&Vacaciones"
        '
        'mnuRepCalcVac
        '
        Me.mnuRepCalcVac.Index = 1
        Me.mnuRepCalcVac.Text = "&Cálculo de vacaciones"
        '
        'mnuRepAgu
        '
        Me.mnuRepAgu.Index = 7
        Me.mnuRepAgu.Text = "A&guinaldos"
        '
        'MenuItem74
        '
        Me.MenuItem74.Index = 8
        Me.MenuItem74.Text = "-"
        '
        'mnuRepListFirm
        '
        Me.mnuRepListFirm.Index = 9
        Me.mnuRepListFirm.Text = "Listado de Firmas"
        '
        'mnuRepAbm
        '
        Me.mnuRepAbm.Index = 10
        Me.mnuRepAbm.Text = "Altas, &Bajas y Modificaciones"
        '
        'MenuItem34
        '
        Me.MenuItem34.Index = 11
        Me.MenuItem34.Text = "-"
        '
        'MenuItem29
        '
        Me.MenuItem29.Index = 10
        Me.MenuItem29.Text = "-"
        '
        'mnuAltCalcPtu
        '
        Me.mnuAltCalcPtu.Index = 11
        Me.mnuAltCalcPtu.Text = "Calcular PT&U"
        '
        'mnuRepSalInt
        '
        Me.mnuRepSalInt.Index = 12
        Me.mnuRepSalInt.Text = "Cálculo de Salario Integrado"
        '
        'MenuItem39
        '
        Me.MenuItem39.Index = 13
        Me.MenuItem39.Text = "-"
        '
        'mnuAltCalIsptFav
        '
        Me.mnuAltCalIsptFav.Index = 14
        Me.mnuAltCalIsptFav.Text = "&Calcular Ispt a Favor"
        '
        'mnuRepSalIsptFav
        '
        Me.mnuRepSalIsptFav.Index = 15
        Me.mnuRepSalIsptFav.Text = "&Saldo de Ispt a favor"
        '
        'MenuItem33
        '
        Me.MenuItem33.Index = 16
        Me.MenuItem33.Text = "-"
        '
        'mnuManCreArchTrf
        '
        Me.mnuManCreArchTrf.Index = 17
        Me.mnuManCreArchTrf.Text = "Pagos &Masivos BancaNet"
        '
        'MenuItem32
        '
        Me.MenuItem32.Index = 18
        Me.MenuItem32.Text = "-"
        '
        'MenuItem56
        '
        Me.MenuItem56.Index = 9
        Me.MenuItem56.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem59, Me.MenuItem63, Me.mnuRepPatrones, Me.mnuRepIncap})
        Me.MenuItem56.Text = "Reportes &IMSS"
        '
        'MenuItem59
        '
        Me.MenuItem59.Index = 0
        Me.MenuItem59.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRepImsMen, Me.mnuRepImsBim})
        Me.MenuItem59.Text = "Cuotas del IMSS Planta/Eventual"
        '
        'mnuRepImsMen
        '
        Me.mnuRepImsMen.Index = 0
        Me.mnuRepImsMen.Text = "&Mensual"
        '
        'mnuRepImsBim
        '
        Me.mnuRepImsBim.Index = 1
        Me.mnuRepImsBim.Text = "&Bimestral"
        '
        'MenuItem63
        '
        Me.MenuItem63.Index = 1
        Me.MenuItem63.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniImsInscTra, Me.mnuImsBaj, Me.mnuImsModSal, Me.MenuItem36, Me.mnuCrearSua, Me.MenuItem40})
        Me.MenuItem63.Text = "Avisos al IMSS"
        '
        'mniImsInscTra
        '
        Me.mniImsInscTra.Index = 0
        Me.mniImsInscTra.Text = "Inscripción del trabajador"
        '
        'mnuImsBaj
        '
        Me.mnuImsBaj.Index = 1
        Me.mnuImsBaj.Text = "Baja del Trabajador"
        '
        'mnuImsModSal
        '
        Me.mnuImsModSal.Index = 2
        Me.mnuImsModSal.Text = "Modificación de salario"
        '
        'MenuItem36
        '
        Me.MenuItem36.Index = 3
        Me.MenuItem36.Text = "-"
        '
        'mnuCrearSua
        '
        Me.mnuCrearSua.Index = 4
        Me.mnuCrearSua.Text = "Crear archivo SUA"
        '
        'MenuItem40
        '
        Me.MenuItem40.Index = 5
        Me.MenuItem40.Text = "-"
        '
        'mnuRepPatrones
        '
        Me.mnuRepPatrones.Index = 2
        Me.mnuRepPatrones.Text = "&Patrones"
        '
        'mnuRepIncap
        '
        Me.mnuRepIncap.Index = 3
        Me.mnuRepIncap.Text = "Incapacidades"
        '
        'MenuItem73
        '
        Me.MenuItem73.Index = 10
        Me.MenuItem73.Text = "-"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 11
        Me.MenuItem21.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem61, Me.mnuRepCarta, Me.mnuRepCont, Me.MenuItem89, Me.mnuRepHist, Me.mnuRepCurVi, Me.MenuItem90, Me.mnuRepCred, Me.MenuItem55, Me.mnuRepTarjeton, Me.MenuItem62, Me.mnuRepDocDig, Me.MenuItem57})
        Me.MenuItem21.Text = "&Documentos"
        '
        'MenuItem61
        '
        Me.MenuItem61.Index = 0
        Me.MenuItem61.Text = "-"
        '
        'mnuRepCarta
        '
        Me.mnuRepCarta.Index = 1
        Me.mnuRepCarta.Text = "&Cartas"
        '
        'mnuRepCont
        '
        Me.mnuRepCont.Index = 2
        Me.mnuRepCont.Text = "C&ontratos de trabajo"
        '
        'MenuItem89
        '
        Me.MenuItem89.Index = 3
        Me.MenuItem89.Text = "-"
        '
        'mnuRepHist
        '
        Me.mnuRepHist.Index = 4
        Me.mnuRepHist.Text = "&Historial de empleado"
        '
        'mnuRepCurVi
        '
        Me.mnuRepCurVi.Index = 5
        Me.mnuRepCurVi.Text = "Curriculum &Vitae"
        '
        'MenuItem90
        '
        Me.MenuItem90.Index = 6
        Me.MenuItem90.Text = "-"
        '
        'mnuRepCred
        '
        Me.mnuRepCred.Index = 7
        Me.mnuRepCred.Text = "&Credenciales y Solicitud de vacaciones"
        '
        'MenuItem55
        '
        Me.MenuItem55.Index = 8
        Me.MenuItem55.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTarjTie, Me.mnuRepTarEti})
        Me.MenuItem55.Text = "Tarjetas de &Tiempo"
        '
        'mnuTarjTie
        '
        Me.mnuTarjTie.Index = 0
        Me.mnuTarjTie.Text = "&Tarjeta"
        '
        'mnuRepTarEti
        '
        Me.mnuRepTarEti.Index = 1
        Me.mnuRepTarEti.Text = "&Etiqueta"
        '
        'mnuRepTarjeton
        '
        Me.mnuRepTarjeton.Index = 9
        Me.mnuRepTarjeton.Text = "&Tarjetones"
        '
        'MenuItem62
        '
        Me.MenuItem62.Index = 10
        Me.MenuItem62.Text = "-"
        '
        'mnuRepDocDig
        '
        Me.mnuRepDocDig.Index = 11
        Me.mnuRepDocDig.Text = "&Documentos digitalizados"
        '
        'MenuItem57
        '
        Me.MenuItem57.Index = 12
        Me.MenuItem57.Text = "-"
        '
        'MenuItem80
        '
        Me.MenuItem80.Index = 12
        Me.MenuItem80.Text = "-"
        '
        'mnuMantenimiento
        '
        Me.mnuMantenimiento.Index = 2
        Me.mnuMantenimiento.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuManPar, Me.mnuManDatGrl, Me.MenuItem20, Me.MenuItem3, Me.mnuModif, Me.MenuItem16, Me.mnuConSeg, Me.mnuBorSeg, Me.MenuItem22, Me.mnuCieAnu, Me.MenuItem38})
        Me.mnuMantenimiento.Text = "&Mantenimiento"
        '
        'mnuManPar
        '
        Me.mnuManPar.Index = 0
        Me.mnuManPar.Text = "&Parámetros"
        '
        'mnuManDatGrl
        '
        Me.mnuManDatGrl.Index = 1
        Me.mnuManDatGrl.Text = "&Datos Generales"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 2
        Me.MenuItem20.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuManPer, Me.mnuManDefCta, Me.mnuManAltSvrSmtp})
        Me.MenuItem20.Text = "&Definir"
        '
        'mnuManPer
        '
        Me.mnuManPer.Index = 0
        Me.mnuManPer.Text = "&Periodo"
        '
        'mnuManDefCta
        '
        Me.mnuManDefCta.Index = 1
        Me.mnuManDefCta.Text = "Cuentas para Aplicación Contable"
        '
        'mnuManAltSvrSmtp
        '
        Me.mnuManAltSvrSmtp.Index = 2
        Me.mnuManAltSvrSmtp.Text = "&Alta de Servidor Smtp, Emisor y Mensaje"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 3
        Me.MenuItem3.Text = "-"
        '
        'mnuModif
        '
        Me.mnuModif.Index = 4
        Me.mnuModif.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuManFolios, Me.mnuManAbm, Me.mnuManDiaIngPtu})
        Me.mnuModif.Text = "&Modificar"
        '
        'mnuManFolios
        '
        Me.mnuManFolios.Index = 0
        Me.mnuManFolios.Text = "&Folios"
        '
        'mnuManAbm
        '
        Me.mnuManAbm.Index = 1
        Me.mnuManAbm.Text = "Altas, Bajas y Modificaciones"
        '
        'mnuManDiaIngPtu
        '
        Me.mnuManDiaIngPtu.Index = 2
        Me.mnuManDiaIngPtu.Text = "Dias, Ingresos para PTU"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 5
        Me.MenuItem16.Text = "-"
        '
        'mnuConSeg
        '
        Me.mnuConSeg.Index = 6
        Me.mnuConSeg.Text = "Consultar &Seguridad"
        '
        'mnuBorSeg
        '
        Me.mnuBorSeg.Index = 7
        Me.mnuBorSeg.Text = "&Borrar Seguridad"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 8
        Me.MenuItem22.Text = "-"
        '
        'mnuCieAnu
        '
        Me.mnuCieAnu.Index = 9
        Me.mnuCieAnu.Text = "&Cierre Anual"
        '
        'MenuItem38
        '
        Me.MenuItem38.Index = 10
        Me.MenuItem38.Text = "-"
        '
        'mnuAcercaDe
        '
        Me.mnuAcercaDe.Index = 3
        Me.mnuAcercaDe.Text = "A&cerca De"
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(411, 443)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(80, 16)
        Me.lblNomMes.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(636, 432)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(168, 27)
        Me.lblMsgBD.TabIndex = 117
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        '
        'lblVer
        '
        Me.lblVer.AutoSize = True
        Me.lblVer.ForeColor = System.Drawing.Color.Blue
        Me.lblVer.Location = New System.Drawing.Point(40, 398)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(64, 13)
        Me.lblVer.TabIndex = 136
        Me.lblVer.Text = "1.1.1.10501"
        Me.ToolTip1.SetToolTip(Me.lblVer, "Versión")
        '
        'cmbMetPag
        '
        Me.cmbMetPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetPag.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMetPag.FormattingEnabled = True
        Me.cmbMetPag.Items.AddRange(New Object() {"EFECTIVO", "TARJETA DE CREDITO", "TARJETA DE DEBITO", "CHEQUE NOMINATIVO", "TRANSFERENCIA ELECTRONICA DE FONDOS", "CREDITO DE SERVICIOS", "NO IDENTIFICADO"})
        Me.cmbMetPag.Location = New System.Drawing.Point(192, 379)
        Me.cmbMetPag.Name = "cmbMetPag"
        Me.cmbMetPag.Size = New System.Drawing.Size(17, 20)
        Me.cmbMetPag.TabIndex = 146
        Me.ToolTip1.SetToolTip(Me.cmbMetPag, "Método de Pago")
        Me.cmbMetPag.Visible = False
        '
        'cmbForPag
        '
        Me.cmbForPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForPag.FormattingEnabled = True
        Me.cmbForPag.Items.AddRange(New Object() {"PAGO EN UNA SOLA EXHIBICION", "PAGO EN PARCIALIDADES"})
        Me.cmbForPag.Location = New System.Drawing.Point(165, 378)
        Me.cmbForPag.Name = "cmbForPag"
        Me.cmbForPag.Size = New System.Drawing.Size(21, 21)
        Me.cmbForPag.TabIndex = 145
        Me.ToolTip1.SetToolTip(Me.cmbForPag, "Forma de Pago")
        Me.cmbForPag.Visible = False
        '
        'cmbCondPago
        '
        Me.cmbCondPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondPago.FormattingEnabled = True
        Me.cmbCondPago.Items.AddRange(New Object() {"CONTADO", "CREDITO"})
        Me.cmbCondPago.Location = New System.Drawing.Point(215, 378)
        Me.cmbCondPago.Name = "cmbCondPago"
        Me.cmbCondPago.Size = New System.Drawing.Size(17, 21)
        Me.cmbCondPago.TabIndex = 143
        Me.ToolTip1.SetToolTip(Me.cmbCondPago, "Condiciones de Pago")
        Me.cmbCondPago.Visible = False
        '
        'cmbRegFis
        '
        Me.cmbRegFis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegFis.FormattingEnabled = True
        Me.cmbRegFis.Location = New System.Drawing.Point(238, 378)
        Me.cmbRegFis.Name = "cmbRegFis"
        Me.cmbRegFis.Size = New System.Drawing.Size(14, 21)
        Me.cmbRegFis.TabIndex = 168
        Me.ToolTip1.SetToolTip(Me.cmbRegFis, "Registro fiscal")
        Me.cmbRegFis.Visible = False
        '
        'cmbUsoCfdi
        '
        Me.cmbUsoCfdi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUsoCfdi.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUsoCfdi.FormattingEnabled = True
        Me.cmbUsoCfdi.Location = New System.Drawing.Point(258, 379)
        Me.cmbUsoCfdi.Name = "cmbUsoCfdi"
        Me.cmbUsoCfdi.Size = New System.Drawing.Size(16, 20)
        Me.cmbUsoCfdi.TabIndex = 169
        Me.ToolTip1.SetToolTip(Me.cmbUsoCfdi, "Uso de CFDI")
        Me.cmbUsoCfdi.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btbaSep1, Me.btbaSep2, Me.Calcular, Me.ToolBarButton6, Me.Periodo, Me.ToolBarButton5, Me.Calculadora, Me.ToolBarButton3, Me.TomarFotos, Me.ToolBarButton2, Me.btbaAyuda, Me.ToolBarButton1, Me.Actualiza, Me.ToolBarButton4, Me.Informacion, Me.ToolBarButton7})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(903, 28)
        Me.tbaPrincipal.TabIndex = 22
        '
        'btbaSep1
        '
        Me.btbaSep1.Name = "btbaSep1"
        Me.btbaSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btbaSep2
        '
        Me.btbaSep2.Name = "btbaSep2"
        Me.btbaSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Calcular
        '
        Me.Calcular.ImageIndex = 6
        Me.Calcular.Name = "Calcular"
        Me.Calcular.ToolTipText = "Calcular nomina"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Periodo
        '
        Me.Periodo.ImageIndex = 7
        Me.Periodo.Name = "Periodo"
        Me.Periodo.ToolTipText = "Definir período de operación"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Calculadora
        '
        Me.Calculadora.ImageIndex = 9
        Me.Calculadora.Name = "Calculadora"
        Me.Calculadora.ToolTipText = "Calculadora"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'TomarFotos
        '
        Me.TomarFotos.ImageIndex = 11
        Me.TomarFotos.Name = "TomarFotos"
        Me.TomarFotos.ToolTipText = "Tomar fotos"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btbaAyuda
        '
        Me.btbaAyuda.ImageIndex = 4
        Me.btbaAyuda.Name = "btbaAyuda"
        Me.btbaAyuda.ToolTipText = "Manual del usuario"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Actualiza
        '
        Me.Actualiza.ImageIndex = 12
        Me.Actualiza.Name = "Actualiza"
        Me.Actualiza.ToolTipText = "Actualizaciones"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Informacion
        '
        Me.Informacion.ImageIndex = 5
        Me.Informacion.Name = "Informacion"
        Me.Informacion.ToolTipText = "Infomación del sistema"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "")
        Me.imlToolBar.Images.SetKeyName(13, "")
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "REFBAR.ICO")
        '
        'sbaPrincipal
        '
        Me.sbaPrincipal.Location = New System.Drawing.Point(0, 464)
        Me.sbaPrincipal.Name = "sbaPrincipal"
        Me.sbaPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpNumeroEmpresa, Me.sbpNombreEmpresa, Me.sbpNumeroUsuario, Me.sbpNombreUsuario, Me.Conexion, Me.sbpServidorAutorizado, Me.sbpLicenciaPc})
        Me.sbaPrincipal.ShowPanels = True
        Me.sbaPrincipal.Size = New System.Drawing.Size(903, 22)
        Me.sbaPrincipal.SizingGrip = False
        Me.sbaPrincipal.TabIndex = 23
        '
        'sbpNumeroEmpresa
        '
        Me.sbpNumeroEmpresa.Icon = CType(resources.GetObject("sbpNumeroEmpresa.Icon"), System.Drawing.Icon)
        Me.sbpNumeroEmpresa.Name = "sbpNumeroEmpresa"
        Me.sbpNumeroEmpresa.ToolTipText = "Número de licencia autorizada"
        Me.sbpNumeroEmpresa.Width = 65
        '
        'sbpNombreEmpresa
        '
        Me.sbpNombreEmpresa.Name = "sbpNombreEmpresa"
        Me.sbpNombreEmpresa.ToolTipText = "Nombre de empresa autorizada"
        Me.sbpNombreEmpresa.Width = 230
        '
        'sbpNumeroUsuario
        '
        Me.sbpNumeroUsuario.Icon = CType(resources.GetObject("sbpNumeroUsuario.Icon"), System.Drawing.Icon)
        Me.sbpNumeroUsuario.Name = "sbpNumeroUsuario"
        Me.sbpNumeroUsuario.ToolTipText = "Número de usuario"
        Me.sbpNumeroUsuario.Width = 55
        '
        'sbpNombreUsuario
        '
        Me.sbpNombreUsuario.Name = "sbpNombreUsuario"
        Me.sbpNombreUsuario.ToolTipText = "Nombre de usuario"
        Me.sbpNombreUsuario.Width = 230
        '
        'Conexion
        '
        Me.Conexion.Icon = CType(resources.GetObject("Conexion.Icon"), System.Drawing.Icon)
        Me.Conexion.Name = "Conexion"
        Me.Conexion.ToolTipText = "Conexión"
        Me.Conexion.Width = 70
        '
        'sbpServidorAutorizado
        '
        Me.sbpServidorAutorizado.Icon = CType(resources.GetObject("sbpServidorAutorizado.Icon"), System.Drawing.Icon)
        Me.sbpServidorAutorizado.Name = "sbpServidorAutorizado"
        Me.sbpServidorAutorizado.ToolTipText = "Servidor Autorizado"
        Me.sbpServidorAutorizado.Width = 200
        '
        'sbpLicenciaPc
        '
        Me.sbpLicenciaPc.Name = "sbpLicenciaPc"
        Me.sbpLicenciaPc.ToolTipText = "Licencia Pc autorizada"
        Me.sbpLicenciaPc.Width = 50
        '
        'PicSierra
        '
        Me.PicSierra.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicSierra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicSierra.Image = CType(resources.GetObject("PicSierra.Image"), System.Drawing.Image)
        Me.PicSierra.Location = New System.Drawing.Point(16, 152)
        Me.PicSierra.Name = "PicSierra"
        Me.PicSierra.Size = New System.Drawing.Size(873, 219)
        Me.PicSierra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSierra.TabIndex = 24
        Me.PicSierra.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(24, 391)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 88)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 25
        Me.PicLogo.TabStop = False
        '
        'PicLogoF
        '
        Me.PicLogoF.Image = CType(resources.GetObject("PicLogoF.Image"), System.Drawing.Image)
        Me.PicLogoF.Location = New System.Drawing.Point(129, 435)
        Me.PicLogoF.Name = "PicLogoF"
        Me.PicLogoF.Size = New System.Drawing.Size(80, 24)
        Me.PicLogoF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoF.TabIndex = 26
        Me.PicLogoF.TabStop = False
        Me.PicLogoF.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(347, 76)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(208, 58)
        Me.PictureBox2.TabIndex = 122
        Me.PictureBox2.TabStop = False
        '
        'picNet
        '
        Me.picNet.Image = CType(resources.GetObject("picNet.Image"), System.Drawing.Image)
        Me.picNet.Location = New System.Drawing.Point(833, 427)
        Me.picNet.Name = "picNet"
        Me.picNet.Size = New System.Drawing.Size(56, 32)
        Me.picNet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNet.TabIndex = 135
        Me.picNet.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(680, 398)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 20)
        Me.Label1.TabIndex = 170
        Me.Label1.Text = "Cfdi  4.0"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'frmNom_MenuPrincipal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(903, 486)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbUsoCfdi)
        Me.Controls.Add(Me.cmbRegFis)
        Me.Controls.Add(Me.cmbMetPag)
        Me.Controls.Add(Me.cmbForPag)
        Me.Controls.Add(Me.cmbCondPago)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.picNet)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.PicLogoF)
        Me.Controls.Add(Me.sbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.PicSierra)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "frmNom_MenuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Menú Principal"
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region


End Class
