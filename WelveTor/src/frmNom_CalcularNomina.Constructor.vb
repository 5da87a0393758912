' Builds every data-access and helper object the form's partial class works with, then lets the
' designer build the controls, and on disposal releases the designer's component container. Each
' object is only constructed here: the connections get no connection string, the commands no text
' or connection, the adapters no commands and the views no table, so other code must link and
' configure them before use. All fields are assigned before InitializeComponent, so none of them
' is Nothing when the designer code runs.
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' The Form base must be constructed before any field below is set or any control is
        ' created.
        MyBase.New()
        claExhibeLogo = New claseExhibeLogo()
        ' Each connection is a separate object with an empty connection string, so calling Open on
        ' one before its ConnectionString is set throws; opening or closing one does not change
        ' the state of any other.
        cnnBDNom = New System.Data.SqlClient.SqlConnection()
        cnnBDNomPtu = New System.Data.SqlClient.SqlConnection()
        cnnBDSum = New System.Data.SqlClient.SqlConnection()
        cnnBDNomSum = New System.Data.SqlClient.SqlConnection()
        cnnBDNomCon3 = New System.Data.SqlClient.SqlConnection()
        cnnBDNomCon4 = New System.Data.SqlClient.SqlConnection()
        cnnBDNomMes = New System.Data.SqlClient.SqlConnection()
        cnnBDNomEsp = New System.Data.SqlClient.SqlConnection()
        cnnBDNomAno = New System.Data.SqlClient.SqlConnection()
        cnnBDNomPre2 = New System.Data.SqlClient.SqlConnection()
        cnnBDTabVac = New System.Data.SqlClient.SqlConnection()
        cnnBDNomEmp = New System.Data.SqlClient.SqlConnection()
        cnnBDNomEmp2 = New System.Data.SqlClient.SqlConnection()
        cnnBDNomSueNet = New System.Data.SqlClient.SqlConnection()
        cnnBDConIng = New System.Data.SqlClient.SqlConnection()
        cnnBDNomGpo = New System.Data.SqlClient.SqlConnection()
        cnnBDNomPro = New System.Data.SqlClient.SqlConnection()
        cnnBDNomPro2 = New System.Data.SqlClient.SqlConnection()
        cnnBDNomNom = New System.Data.SqlClient.SqlConnection()
        cnnBDNomFol = New System.Data.SqlClient.SqlConnection()
        cnnBDNomPre = New System.Data.SqlClient.SqlConnection()
        cnnBDNomAho = New System.Data.SqlClient.SqlConnection()
        cnnBDNomCxc = New System.Data.SqlClient.SqlConnection()
        cnnBDNomCxc2 = New System.Data.SqlClient.SqlConnection()
        cnnBDNomCxp = New System.Data.SqlClient.SqlConnection()
        cnnBDNomCxp2 = New System.Data.SqlClient.SqlConnection()
        cnnBDNomIms = New System.Data.SqlClient.SqlConnection()
        cnnBDNomTab = New System.Data.SqlClient.SqlConnection()
        cnnBDNomSub = New System.Data.SqlClient.SqlConnection()
        cnnBDNomCla = New System.Data.SqlClient.SqlConnection()
        cnnBDNomCon = New System.Data.SqlClient.SqlConnection()
        cnnBDNomCon2 = New System.Data.SqlClient.SqlConnection()
        cnnBDNomDep = New System.Data.SqlClient.SqlConnection()
        cnnBDNomPue = New System.Data.SqlClient.SqlConnection()
        cnnBDNomCdx = New System.Data.SqlClient.SqlConnection()
        cnnBDNomPag = New System.Data.SqlClient.SqlConnection()
        ' Helper and secondary form objects are created once per form instance and kept for the
        ' form's lifetime.
        claImpTxt = New claseImporteAtexto()
        frmImp = New frmNom_ImpReportes()
        ' The adapter is not attached to cmdFol here; its SelectCommand stays Nothing until other
        ' code assigns it, so calling Fill before then throws.
        dapFol = New System.Data.SqlClient.SqlDataAdapter()
        cmdFol = New System.Data.SqlClient.SqlCommand()
        dasFol = New System.Data.DataSet()
        dapEsp = New System.Data.SqlClient.SqlDataAdapter()
        cmdEsp = New System.Data.SqlClient.SqlCommand()
        dasEsp = New System.Data.DataSet()
        dapTabVac = New System.Data.SqlClient.SqlDataAdapter()
        dasTabVac = New System.Data.DataSet()
        cmdTabVac = New System.Data.SqlClient.SqlCommand()
        ' A DataView created this way has no Table, so it exposes no rows until its Table property
        ' is set, typically to the matching DataTable or a table inside the matching DataSet.
        davTabVac = New System.Data.DataView()
        ' The DataTable starts with no name, columns or rows.
        datTabVac = New System.Data.DataTable()
        dapEmp = New System.Data.SqlClient.SqlDataAdapter()
        dasEmp = New System.Data.DataSet()
        cmdEmp = New System.Data.SqlClient.SqlCommand()
        davEmp = New System.Data.DataView()
        datEmp = New System.Data.DataTable()
        dapPtu = New System.Data.SqlClient.SqlDataAdapter()
        dasPtu = New System.Data.DataSet()
        cmdPtu = New System.Data.SqlClient.SqlCommand()
        davPtu = New System.Data.DataView()
        datPtu = New System.Data.DataTable()
        dapConIng = New System.Data.SqlClient.SqlDataAdapter()
        dasConIng = New System.Data.DataSet()
        cmdConIng = New System.Data.SqlClient.SqlCommand()
        davConIng = New System.Data.DataView()
        datConIng = New System.Data.DataTable()
        dapNomPro = New System.Data.SqlClient.SqlDataAdapter()
        dasNomPro = New System.Data.DataSet()
        cmdNomPro = New System.Data.SqlClient.SqlCommand()
        davNomPro = New System.Data.DataView()
        datNomPro = New System.Data.DataTable()
        dapNomPro2 = New System.Data.SqlClient.SqlDataAdapter()
        dasNomPro2 = New System.Data.DataSet()
        cmdNomPro2 = New System.Data.SqlClient.SqlCommand()
        davNomPro2 = New System.Data.DataView()
        datNomPro2 = New System.Data.DataTable()
        dapNomNom = New System.Data.SqlClient.SqlDataAdapter()
        dasNomNom = New System.Data.DataSet()
        cmdNomNom = New System.Data.SqlClient.SqlCommand()
        davNomNom = New System.Data.DataView()
        datNomNom = New System.Data.DataTable()
        dapCla = New System.Data.SqlClient.SqlDataAdapter()
        cmdCla = New System.Data.SqlClient.SqlCommand()
        dasCla = New System.Data.DataSet()
        dapDep = New System.Data.SqlClient.SqlDataAdapter()
        cmdDep = New System.Data.SqlClient.SqlCommand()
        dasDep = New System.Data.DataSet()
        dapCon = New System.Data.SqlClient.SqlDataAdapter()
        cmdCon = New System.Data.SqlClient.SqlCommand()
        dasCon = New System.Data.DataSet()
        dapCon3 = New System.Data.SqlClient.SqlDataAdapter()
        cmdCon3 = New System.Data.SqlClient.SqlCommand()
        dasCon3 = New System.Data.DataSet()
        dapPue = New System.Data.SqlClient.SqlDataAdapter()
        cmdPue = New System.Data.SqlClient.SqlCommand()
        dasPue = New System.Data.DataSet()
        dapTab = New System.Data.SqlClient.SqlDataAdapter()
        cmdTab = New System.Data.SqlClient.SqlCommand()
        dasTab = New System.Data.DataSet()
        davTab = New System.Data.DataView()
        datTab = New System.Data.DataTable()
        dapPre = New System.Data.SqlClient.SqlDataAdapter()
        cmdPre = New System.Data.SqlClient.SqlCommand()
        dasPre = New System.Data.DataSet()
        davPre = New System.Data.DataView()
        datPre = New System.Data.DataTable()
        dapAho = New System.Data.SqlClient.SqlDataAdapter()
        cmdAho = New System.Data.SqlClient.SqlCommand()
        dasAho = New System.Data.DataSet()
        davAho = New System.Data.DataView()
        datAho = New System.Data.DataTable()
        dapCxc = New System.Data.SqlClient.SqlDataAdapter()
        cmdCxc = New System.Data.SqlClient.SqlCommand()
        dasCxc = New System.Data.DataSet()
        davCxc = New System.Data.DataView()
        datCxc = New System.Data.DataTable()
        dapCxp = New System.Data.SqlClient.SqlDataAdapter()
        cmdCxp = New System.Data.SqlClient.SqlCommand()
        dasCxp = New System.Data.DataSet()
        davCxp = New System.Data.DataView()
        datCxp = New System.Data.DataTable()
        ' cmdNom has no adapter, data set or view created alongside it here, unlike most of the
        ' groups above.
        cmdNom = New System.Data.SqlClient.SqlCommand()
        dapSub = New System.Data.SqlClient.SqlDataAdapter()
        cmdSub = New System.Data.SqlClient.SqlCommand()
        dasSub = New System.Data.DataSet()
        davSub = New System.Data.DataView()
        datSub = New System.Data.DataTable()
        dapPag = New System.Data.SqlClient.SqlDataAdapter()
        cmdPag = New System.Data.SqlClient.SqlCommand()
        dasPag = New System.Data.DataSet()
        davCdx = New System.Data.DataView()
        dapCdx = New System.Data.SqlClient.SqlDataAdapter()
        dasCdx = New System.Data.DataSet()
        datCdx = New System.Data.DataTable()
        cmdCdx = New System.Data.SqlClient.SqlCommand()
        davSueNet = New System.Data.DataView()
        dapSueNet = New System.Data.SqlClient.SqlDataAdapter()
        dasSueNet = New System.Data.DataSet()
        datSueNet = New System.Data.DataTable()
        cmdSueNet = New System.Data.SqlClient.SqlCommand()
        davIms = New System.Data.DataView()
        dapIms = New System.Data.SqlClient.SqlDataAdapter()
        dasIms = New System.Data.DataSet()
        datIms = New System.Data.DataTable()
        cmdIms = New System.Data.SqlClient.SqlCommand()
        ' cmdDatos and cmdSum are standalone commands with no adapter created for them.
        cmdDatos = New System.Data.SqlClient.SqlCommand()
        cmdSum = New System.Data.SqlClient.SqlCommand()
        ' bLoad is already True before InitializeComponent creates any control.
        bLoad = True
        ' New String(10) {} creates 11 slots, indices 0 through 10, all Nothing until filled.
        MsgErr = New String(10) {}
        strZfac = "ZFACTURA"
        ' The array has 11 slots, 0 through 10, all Nothing; intMax holds the same upper bound 10,
        ' and strMax is that number padded to three digits.
        ctrlSel = New System.Windows.Forms.CheckBox(10) {}
        intMax = 10
        strMax = "010"
        ' The D suffix makes the literal a Decimal zero, matching the field's type without
        ' conversion.
        decPes = 0D
        ' Kept as text, so the leading zeros survive, and a string comparison treats "0001" and
        ' "1" as different.
        strCvePrm = "0001"
        ' The trailing space keeps appended text as a separate token, so appending "5" yields
        ' "EXEC dbo.sp_FolioOco 5" rather than a run-on procedure name.
        strIncFolio = "EXEC dbo.sp_FolioOco "
        cmdFolio = New System.Data.SqlClient.SqlCommand()
        ' intMaxOpc equals the upper bound of ctrlMenu, giving 9 menu slots, indices 0 through 8.
        intMaxOpc = 8
        ctrlMenu = New System.Windows.Forms.MenuItem(8) {}
        ' strP has 11 slots, 0 through 10; decH and decF each have 4 slots, 0 through 3, and
        ' Decimal elements start at zero, not Nothing.
        strP = New String(10) {}
        decH = New Decimal(3) {}
        decF = New Decimal(3) {}
        ' The dialog is only constructed; no filter or initial directory is set here and it is not
        ' shown.
        opfExplorador = New System.Windows.Forms.OpenFileDialog()
        strDelim = ","
        ' The Process object has no StartInfo file set and is not started here.
        proLoc = New System.Diagnostics.Process()
        ' The value starts with a backslash and has no drive letter, so it reads as a path
        ' fragment to be appended to some base directory.
        strDirUti = "\Utilerias SIERRA"
        bolNomProt = False
        claRegSeg = New claseRegistraSeguridad()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Called with disposing True from an explicit Dispose and with False from finalization;
    ''' managed components are released only in the first case.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer added no components, so the check avoids a
        ' NullReferenceException.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Form cleanup runs in both the True and False cases and must come last, after
        ' this class has released what it owns.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
