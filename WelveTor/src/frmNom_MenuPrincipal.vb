' Declares the class-level state of a Windows Forms form: its main menu, toolbar, status bar,
' timers, combo boxes and labels, plus many private working fields. Most SqlDataReader fields are
' paired with a String field of the same suffix, and alongside them sit decimals, counters, flags,
' stream and DataRow fields. Because every one of these is a field rather than a local, all
' methods of the class share them, so a value set by one call is still there when another method
' reads it. A reader or stream opened in one method stays open until some method closes it.
Imports System.IO
Imports System.IO.StreamReader
Imports System.IO.StreamWriter
Imports System.IO.Directory
Imports System.IO.File
Imports Microsoft.VisualBasic.FileIO
Imports System.ServiceModel
Imports System.ServiceModel.Description

Partial Public Class frmNom_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Class-level strings start as Nothing until assigned, not as an empty string object, so
    ''' calling an instance member such as Length or Trim on one before assignment throws
    ''' NullReferenceException, while VB's = operator still treats Nothing and "" as equal.
    ''' </summary>
    Private strcnnBDOpe As String
    ''' <summary>
    ''' A SqlDataReader is forward-only and read-only; kept in a field it stays open across method
    ''' calls until Close or Dispose, and while open its SqlConnection cannot run another command
    ''' unless multiple active result sets are enabled on that connection.
    ''' </summary>
    Private darCiudades As SqlClient.SqlDataReader
    Private strCiudades As String
    Private darCatSat As SqlClient.SqlDataReader
    Private strCatSat As String
    Private windir As String
    Private strBDOpe As String
    Private strDir As String
    Private darNom As SqlClient.SqlDataReader
    Private strNom As String
    Private darBan As SqlClient.SqlDataReader
    Private strBan As String
    Private strCdx As String
    Private strRec As String
    Private darRec As SqlClient.SqlDataReader
    Private darBas As SqlClient.SqlDataReader
    Private strBas As String
    Private darIns As SqlClient.SqlDataReader
    Private strIns As String
    Private darPlu As SqlClient.SqlDataReader
    Private strPlu As String
    Private darParametros As SqlClient.SqlDataReader
    Private strParametros As String
    Private darEmp As SqlClient.SqlDataReader
    Private strEmp As String
    Private darPrm As SqlClient.SqlDataReader
    Private strPrm As String
    Private strOpciones As String
    Private strNombre As String
    Private strVectorOpciones As String
    Private darTemp As SqlClient.SqlDataReader
    Private strAnos As String
    Private strClaveAnos As String
    Private strDatos As String
    Private strRota As String
    ''' <summary>
    ''' Boolean fields start False, so any check on these flags before the code that sets them runs
    ''' takes the False branch.
    ''' </summary>
    Private bolExisteRegistro As Boolean
    Private bolAutorizaLicencia As Boolean
    Private bolAutorizafecha As Boolean
    Private bolExisteCatSat As Boolean
    Private bolErrLicPc As Boolean
    Private strClaveLicencia As String
    Private strVectorAnos As String
    Private strUsuarioSistema As String
    Private strManual As String
    ''' <summary>
    ''' Typed as Module1.RegistroLicencia rather than String despite the prefix; the same holds for
    ''' strLicenciaTemporal below.
    ''' </summary>
    Private strRegistroLicencia As Module1.RegistroLicencia
    Private strLicenciaTemporal As Module1.LicenciaTemporal
    Private strLicencia As String
    Private strLicenciaSS As String
    Private strNombreFiscalSS As String
    Private strCodigoSS As String
    Private strClaveSS As String
    Private strAutorizacionesSS As String
    Private strStatusPruebaSS As String
    Private strFechaPruebaSS As String
    Private strNumeroAutSS As String
    Private strNumeroStaSS As String
    ''' <summary>
    ''' A DataRow stays tied to the DataTable it came from; once that row is deleted from the table,
    ''' reading its current values throws DeletedRowInaccessibleException.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private strClaveRec As String
    Private strClaveBas As String
    Private strFiltro As String
    Private strFilRad As String
    ''' <summary>
    ''' Decimal keeps base-10 values exact, so 0.1 + 0.2 gives exactly 0.3, where Double would give
    ''' 0.30000000000000004; each field starts at 0, and dividing a Decimal by 0 throws
    ''' DivideByZeroException instead of returning Infinity as Double would.
    ''' </summary>
    Private decPmi As Decimal
    Private decPreVta As Decimal
    Private decPorCto1 As Decimal
    Private decPorCto2 As Decimal
    Private decCtoRec As Decimal
    Private decPde As Decimal
    Private decCtoBas As Decimal
    Private decCto As Decimal
    Private decFr As Decimal
    Private decCtoMap As Decimal
    Private decCtoMao As Decimal
    Private decCtoEqu As Decimal
    Private decCtoDir As Decimal
    Private decManInt As Decimal
    Private decUsoHer As Decimal
    Private decCtoInd As Decimal
    Private decCtoUni As Decimal
    ''' <summary>
    ''' These counters are fields, not locals, so if a method loops on intI and calls another method
    ''' that also assigns intI, the outer loop resumes with the value the callee left behind.
    ''' </summary>
    Private intJ As Integer
    Private intI As Integer
    Private intOpc As Integer
    ''' <summary>
    ''' An Object field accepts any value; a value type such as a MsgBoxResult stored here is boxed,
    ''' and comparing it later needs a conversion back to the original type.
    ''' </summary>
    Private Respuesta As Object
    Private strPF As String
    Private strPathWget As String
    Private str1 As String
    Private str2 As String
    Private strPathCalc As String
    Private strRegistro As String
    Private strServidor As String
    Private RegSvr As Module1.RegistroServidor
    Private bolExisteLicPc As Boolean
    Private strSelCarp As String
    ''' <summary>
    ''' Declared with the CARPETA type; it starts as that type's default until assigned.
    ''' </summary>
    Private RegCarpeta As CARPETA
    Private intRec As Integer
    Private bolExisteRec As Boolean
    Private strLinea As String
    Private intK As Integer
    Private intLinea As Integer
    Private intReg As Integer
    Private intMax As Integer
    Private intVerCnt As Integer
    Private strNumPlu As String
    Private strNomPlu As String
    Private strNcoPlu As String
    Private staCnx As String
    Private strVerSO As String
    Private strCiu As String
    Private strEdo As String
    Private strPath As String
    Private strVectorCnt As String
    Private decPr1Plu As Decimal
    Private decPr2Plu As Decimal
    Private decPr3Plu As Decimal
    Private darVersion As SqlClient.SqlDataReader
    Private strVersion As String
    Private strVector As String
    Private strVectorZero As String
    Private intVer As Integer
    Private intKont As Integer
    Private strCve As String
    Private strVecPos As String
    Private strVecHrs As String
    Private strVecFac As String
    Private strTip As String
    Private strDesc As String
    Private strPF2 As String
    Private strCveSat As String
    Private decPremio As Decimal
    Private strKey As String
    Private strVerSft As String

    ''' <summary>
    ''' A WithEvents field rewires its event handlers on assignment: storing a new MenuItem here
    ''' detaches every Handles-bound handler from the old item and attaches them to the new one, and
    ''' setting it to Nothing detaches them all.
    ''' </summary>
    Friend WithEvents mnuCieAnu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManAltSvrSmtp As System.Windows.Forms.MenuItem

    Friend WithEvents MenuItem38 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A PictureBox keeps a reference to whatever Image it is given; replacing that image does not
    ''' dispose the old one.
    ''' </summary>
    Friend WithEvents picNet As System.Windows.Forms.PictureBox
    Friend WithEvents lblVer As System.Windows.Forms.Label

    '--- Encriptación
    Dim bolError As Boolean
    ''' <summary>
    ''' Dim at class level declares a Private field, the same as the Private declarations around it.
    ''' </summary>
    Dim ExisteCarpeta As Boolean

    Private strPathSsDat As String
    ''' <summary>
    ''' A StreamReader holds its file open until closed or disposed, which can stop other code from
    ''' writing or deleting that file meanwhile.
    ''' </summary>
    Private objStreamReader As StreamReader
    ''' <summary>
    ''' Held as Object, so whatever value is stored here is typed only at run time, and member calls
    ''' on it need either a cast or late binding.
    ''' </summary>
    Private objDesencriptado As Object
    ''' <summary>
    ''' A StreamWriter buffers its output; text written to it reaches the file only after Flush,
    ''' Close or Dispose, so a writer left open here can leave the file short.
    ''' </summary>
    Private objStreamWriter As StreamWriter
    Private objEncriptado As Object

    Private strCnnBDAut As String

    ''' <summary>
    ''' Like the other reader fields, this one must be closed before its connection runs another
    ''' command.
    ''' </summary>
    Private darLic As SqlClient.SqlDataReader
    Dim strLic As String
    Dim strAutSs As String
    Dim strActSft As String
    Dim strFue As String
    Dim strDes As String
    Dim strDoc As String
    Dim strSft As String
    Dim strCnx As String
    Dim strDesSat As String
    Dim strSvrSqlCnx As String
    Dim strNomCom As String
    Dim strStaBaj As String
    Dim strNomEmpA As String
    Dim strNombreEmpresa As String
    Dim strNomEmpXml As String
    Dim strTxt As String
    Dim strArch As String
    ''' <summary>
    ''' A DateTime field cannot be Nothing; it starts at DateTime.MinValue, and comparing it to
    ''' Nothing with = tests for exactly that value.
    ''' </summary>
    Dim datFecIng As DateTime
    Dim datFecBaj As DateTime
    Dim bolExisteEmp As Boolean
    ''' <summary>
    ''' Starts False, like every Boolean field here.
    ''' </summary>
    Dim bolexisteUso As Boolean
    '(14042018)
    Friend WithEvents mnuRepNomRes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPreNomResumen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepNomNominas As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem49 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem64 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem65 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem66 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem67 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem50 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem52 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem53 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem54 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem58 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem60 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem61 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem 'fin(14042018)

    ''' <summary>
    ''' WithEvents again: Handles clauses for this item follow whichever MenuItem the field
    ''' currently holds.
    ''' </summary>
    Friend WithEvents mnuCrearSua As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem40 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A ComboBox reports SelectedIndex -1 and SelectedItem Nothing while nothing is chosen, so
    ''' reading these combos before a selection must allow for that.
    ''' </summary>
    Friend WithEvents cmbMetPag As System.Windows.Forms.ComboBox
    Friend WithEvents cmbForPag As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCondPago As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRegFis As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUsoCfdi As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    '08/10/2019
    Friend WithEvents mnuRepDocDig As MenuItem
    Friend WithEvents MenuItem57 As MenuItem
    ''' <summary>
    ''' ToolBarButton has no Click event of its own; clicks surface through the ToolBar's
    ''' ButtonClick event, whose e.Button is compared against fields such as this one.
    ''' </summary>
    Friend WithEvents Actualiza As ToolBarButton
    Friend WithEvents ToolBarButton4 As ToolBarButton
    Friend WithEvents mnuRepSalIsptFav As MenuItem    '03122019()

    Friend WithEvents MenuItem39 As MenuItem               '03122019()
    Friend WithEvents ToolBarButton7 As ToolBarButton      '03122019()
    Friend WithEvents MenuItem62 As MenuItem               '14/10/2020

    ''' <summary>
    ''' An IContainer disposes every component added to it when it is disposed, so components
    ''' registered here are released together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' A MainMenu attaches to the form through the form's Menu property; its MenuItems raise Click
    ''' only while enabled and visible.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuAltas As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMantenimiento As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManPar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConSeg As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBorSeg As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAcercaDe As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch controls
    ''' directly, but the form stops responding while that handler runs; it does not tick until
    ''' Enabled is True or Start is called.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    ''' <summary>
    ''' A ToolTip shows text only for controls given text through its SetToolTip method.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' The ToolBar raises ButtonClick with the pressed button in e.Button, so a single handler can
    ''' tell apart Calculadora, TomarFotos, Informacion and the rest by comparing that reference
    ''' against these fields.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' Separator buttons take space but raise no ButtonClick.
    ''' </summary>
    Friend WithEvents btbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Calculadora As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents TomarFotos As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaAyuda As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Informacion As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A StatusBar shows its StatusBarPanel objects, such as sbpNumeroEmpresa, only when ShowPanels
    ''' is True; otherwise it shows its single Text value.
    ''' </summary>
    Friend WithEvents sbaPrincipal As System.Windows.Forms.StatusBar
    Friend WithEvents sbpNumeroEmpresa As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' MenuItem fields from here on follow the same WithEvents rule: a handler bound with Handles
    ''' runs for whichever item the field holds when the click occurs.
    ''' </summary>
    Friend WithEvents mnuAltNom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepNominas As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPrest As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltaNomProt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltaCveProt As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepNomProt As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem42 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem46 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem55 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem56 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem59 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem63 As System.Windows.Forms.MenuItem
    Friend WithEvents mniImsInscTra As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImsBaj As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImsModSal As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAhorros As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPreNom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepNom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepAho As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGenNom As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepAcum As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManDefCta As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManCreArchTrf As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepIngDed As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepReciboNom As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem41 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem44 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem47 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem48 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem73 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem74 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepListFirm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDesgBill As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepAcumCon As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem37 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem43 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepAbm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManAbm As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem51 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPreNomNominas As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem75 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManDiaIngPtu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem45 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepAnuPtu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem78 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem79 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem76 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem77 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem80 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepCarta As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepCont As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltCarta As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem83 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltCont As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem82 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem84 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltHist As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltCurVit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem85 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem86 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem89 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem90 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepCurVi As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepHist As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepAntig As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem81 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepOnom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltCalIsptFav As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltCalcPtu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepVac As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepAgu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepRecLiq As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepEti As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepCalcVac As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem88 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem33 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepConPer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepSalInt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepDistContab As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepCred As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepTarjeton As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTarjTie As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepTarEti As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepDecAnual As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepConDem As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltConDem As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIncap As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltPatrones As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPatrones As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepIncap As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepImsMen As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Menu items that are children of another item raise Click only when the parent's popup is
    ''' open and they are enabled.
    ''' </summary>
    Friend WithEvents mnuRepImsBim As System.Windows.Forms.MenuItem

End Class
