' Declares the controls and private state of a Windows Forms form as one part of a partial class;
' no methods or event handlers appear in this part. The controls are Friend WithEvents fields, so
' methods elsewhere in the class can bind handlers to them with Handles clauses. The Private
' fields below hold data readers, strings, counters, flags and decimal amounts that the class's
' methods share between calls. Each field starts at its type's default until other code assigns
' it: Nothing for objects and strings, 0 for numbers and False for flags. Option Strict Off covers
' only this file and allows implicit narrowing conversions and late binding here.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class frmNom_ManParametros
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Typed as the general IContainer interface and kept Private, so only code inside this class,
    ''' including its other partial declarations, can reach it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' ToolBar and ToolBarButton are the older Windows Forms toolbar classes. A ToolBar raises one
    ''' ButtonClick event for all of its buttons, so a handler must tell the buttons apart through
    ''' the event argument's Button property.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkNomEmp As System.Windows.Forms.CheckBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents chkIntCnt As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These decimal inputs come from the ControlTextBoxDecimal library rather than
    ''' System.Windows.Forms, so their properties and events are defined there and not by TextBox.
    ''' </summary>
    Friend WithEvents txtCntAgu As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPri As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtTca As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSalMin As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtSalMinDf As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' DateTimePicker.Value is a non-nullable DateTime, so reading it always yields a date, even
    ''' when the user has not changed it.
    ''' </summary>
    Friend WithEvents dtpFecSalMin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFacDiaMes As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents chkNoCla As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoDep As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoPue As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' An ErrorProvider keeps one message per control and shows an icon beside each control given a
    ''' message through SetError.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtBan As System.Windows.Forms.TextBox
    Friend WithEvents lblBan As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents PicLogoBanco As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' ContextMenu and MenuItem are the older menu classes. Each MenuItem raises its own Click
    ''' event, which a WithEvents field lets a Handles clause catch.
    ''' </summary>
    Friend WithEvents cmnBan As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConCatCen As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtTp As System.Windows.Forms.TextBox
    Friend WithEvents lblTipPol As System.Windows.Forms.Label
    Friend WithEvents cmnTipPol As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConTipPol As System.Windows.Forms.MenuItem
    Friend WithEvents chkSubEmp As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRecNom As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtForEti As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtPtuImp As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents lblPtuTop As System.Windows.Forms.Label
    Friend WithEvents txtDiaPtu As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtDiaCom As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtPtuPorcDias As System.Windows.Forms.TextBox
    Friend WithEvents ChkNoImss As System.Windows.Forms.CheckBox
    Friend WithEvents chkFacInt As System.Windows.Forms.CheckBox
    Friend WithEvents txtDiaGra As System.Windows.Forms.TextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents chkHabAgu As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtSueFac As ControlTextBoxDecimal.clase_TextBoxDecimal
    ''' <summary>
    ''' Private, so these fields are visible only within this class. Because they live on the form
    ''' instance, their values persist between event handler calls for as long as the form exists.
    ''' </summary>
    Private strNom As String
    Private strSum As String
    ''' <summary>
    ''' A SqlDataReader keeps its connection busy until it is closed. A reader left open in any of
    ''' these fields blocks further commands on that connection unless multiple active result sets
    ''' are enabled on it.
    ''' </summary>
    Private darCnt As SqlDataReader
    Private darEmp As SqlDataReader
    Private strEmp As String
    Private strLoc As String
    Private darTipPol As SqlDataReader
    Private strTipPol As String
    Private darVersion As SqlDataReader
    Private darNom As SqlDataReader
    Private darCon As SqlDataReader
    Private strCon As String
    Private darBan As SqlDataReader
    Private strBan As String
    Private strPrm As String
    Private darDatos As SqlDataReader
    Private strDatos As String
    ''' <summary>
    ''' Image implements IDisposable, so the bitmap it holds keeps unmanaged memory until Dispose is
    ''' called on it.
    ''' </summary>
    Private imgLogo As Image
    Private intColor As Integer
    Private intI As Integer
    Private intJ As Integer
    Private intUlt As Integer
    ''' <summary>
    ''' These Boolean flags start as False, so each one reads False until some method sets it.
    ''' </summary>
    Private bolExisteCon As Boolean
    Private bolExisteBan As Boolean
    Private BolExiteTipPol As Boolean
    Private bolExisteTipPol As Boolean
    Private strTip As String
    Private strVecRep As String
    Private strVecPrm As String
    Private strSup As String
    Private decIva As Decimal
    Private bolExisteRegistro As Boolean
    Private strUtiZalvirio As String
    Private strLbl As String
    Private strPF As String
    Private strPathWget As String
    Private str1 As String
    Private str2 As String
    Private strManual As String
    Private strManualAnt As String
    Private strSistema As String
    Private staCnx As String
    Private strFechaG As String
    Private strCveCon As String
    Private strDesc As String
    Private strMsg As String
    Private strVecSeg As String
    ''' <summary>
    ''' These Decimal fields start at 0, so reading one before it is assigned yields 0 rather than
    ''' an error.
    ''' </summary>
    Private decDiaAguAnt As Decimal
    Private decPriVacAnt As Decimal
    Private decFadiMeAnt As Decimal
    Private decSalMinAnt As Decimal
    Private decSalMinDFAnt As Decimal
    Private decSueIni As Decimal
    Private decSueInc As Decimal
    Private decSueFac As Decimal
    Private decModSalAnt As Decimal
    Private decPtuImpAnt As Decimal
    Private decPorcDiaAnt As Decimal
    Private decPtuPorcImpAnt As Decimal
    Private decPtuTopAnt As Decimal
    Private decPtuPorTopAnt As Decimal
    Private decPtuDiasPant As Decimal
    Private decPtuDiasCant As Decimal
    Private strBanAnt As String
    Private strTipPolAnt As String
    Private strForRecAnt As String
    Private strForEtiAnt As String
    Private strForLiqAnt As String
    Private strPdf As String
    Private strPsw As String
    Private intFor As Integer
    Private strArchivo As String
    Private strDirZalvirio As String
    ''' <summary>
    ''' Because this field is typed Object and Option Strict is Off, it can take a value of any type
    ''' and be compared or converted later without explicit casts, with type checks happening at run
    ''' time.
    ''' </summary>
    Private Respuesta As Object
    ''' <summary>
    ''' A Stream holds an operating system resource until it is closed or disposed, and storing it
    ''' in a field keeps it reachable after the method that opened it returns.
    ''' </summary>
    Private stmRuta As System.IO.Stream
    Private strVersion As String
    Private strArch As String
    Private strLinea As String
    Private strCve As String
    Private strDes As String
    Private strOrd2 As String
    Private strCveEmp As String
    Private strCveTipReg As String
    Private strTipReg As String
    Private strPai As String
    Private strOrd As String
    Private strPm As String
    Private strProgFile As String
    Private strDes2 As String
    Private strNomEmp As String
    ''' <summary>
    ''' These Integer fields start at 0 until assigned.
    ''' </summary>
    Private intSel As Integer
    Private intLin As Integer
    Private intMaxLin As Integer
    Private intLinea As Integer
    Private bolError As Boolean
    Private bolExisteEmp As Boolean
    Private strTxt As String
    Private decIsptFav As Decimal
    ''' <summary>
    ''' Like the other Decimal fields, these start at 0 until assigned.
    ''' </summary>
    Private decIsptSal As Decimal
End Class
