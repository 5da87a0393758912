Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports CrystalDecisions.CrystalReports.Engine
Imports Xunit
Imports WelveTor

''' <summary>Payslips (frmNom_ConsultarRecibosNomina) and employee documents, from their menu items.</summary>
Public Class RecibosDocumentosTests
    Implements IDisposable
    ''' <summary>
    ''' The payslip folio shared by the tests of this class. Nomina inserts it and its rows once per
    ''' database.
    ''' </summary>
    Private Const Fol As String = "00001401"
    ' Module1 keeps these from window to window: a direct print here (modImp "1") would print the next tests' reports too.
    Private ReadOnly strImp As String = modImp, strPdf As String = mPdf, strPathPdf As String = mPathPdf, strPathDocs As String = mPathDocs

    ''' <summary>
    ''' xUnit makes a new instance for each test, so the module values captured by the field
    ''' initialisers are put back after every test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        modImp = strImp : mPdf = strPdf : mPathPdf = strPathPdf : mPathDocs = strPathDocs
    End Sub

    ''' <summary>
    ''' Filled by the catcher's background thread and cleared by the e-mail test. Both the write and
    ''' the clear are done under a lock on the list itself.
    ''' </summary>
    Private Shared ReadOnly Correos As New List(Of String)
    ''' <summary>
    ''' Shared so the listener and its thread are started once and serve every later call of
    ''' CapturaSmtp.
    ''' </summary>
    Private Shared lsnSmtp As TcpListener

    ''' <summary>A folio: 14001 earns 1,234.56 and pays 100.00; 14002 earns 5,000.00 and pays 750.25; 14003 (no e-mail) earns 800.00.</summary>
    Private Shared Sub Nomina()
        ' The count check makes the inserts happen only once: a later call finds the folio and
        ' returns after Preparar, leaving the rows the first call made.
        Preparar()
        If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomPno WHERE NomPno_Fol = @p0", Fol)) > 0 Then Return
        Insertar(BDNom, "NomCec", "NomCec_Clave", "141", "NomCec_Nombre", "CENTRO 14")
        Insertar(BDNom, "NomDep", "NomDep_Cve", "141", "NomDep_Des", "DEPTO 14", "NomDep_Cec", "141")
        Insertar(BDNom, "NomPue", "NomPue_Cve", "141", "NomPue_Des", "PUESTO 14", "NomPue_Sue", 400)
        Insertar(BDNom, "NomCla", "NomCla_Cve", "141", "NomCla_Des", "CLASE 14")
        Insertar(BDNom, "NomGpo", "NomGpo_Cve", "141", "NomGpo_Des", "GRUPO 14")
        Insertar(BDNom, "NomCiu", "NomCiu_Cve", "141", "NomCiu_Ciu", "MONTERREY", "NomCiu_Edo", "NUEVO LEON")
        Insertar(BDNom, "NomPno", "NomPno_Fol", Fol, "NomPno_Fe1", #3/1/2026#, "NomPno_Fe2", #3/15/2026#, "NomPno_Des", "QUINCENA 14",
                 "NomPno_Sta", "1", "NomPno_Mes", "03")
        ' Each array holds key, first name, surname, e-mail, earnings and deduction. The third
        ' employee has an empty e-mail, which the e-mail test relies on.
        For Each e As Object() In {New Object() {"14001", "ANA", "RUIZ", "ana@ejemplo.mx", 1234.56D, 100D},
                                   New Object() {"14002", "LUIS", "GIL", "luis@ejemplo.mx", 5000D, 750.25D},
                                   New Object() {"14003", "EVA", "SOLIS", "", 800D, 0D}}
            Insertar(BDNom, "NomEmp", "NomEmp_Cve", e(0), "NomEmp_Nom", e(1), "NomEmp_ApePat", e(2), "NomEmp_ApeMat", "PEREZ",
                     "NomEmp_Ema", e(3), "NomEmp_Pue", "141", "NomEmp_Dep", "141", "NomEmp_Gpo", "141", "NomEmp_ClaCon", "141",
                     "NomEmp_Rfc", "XAXX010101000", "NomEmp_StaBaj", "0", "NomEmp_Ciu", "141", "NomEmp_TipSan", "7")
            ' Fifteen days of salary under concept type 0, position 01, with the earnings e(4) as
            ' its amount.
            Insertar(BDNom, "NomNom", "NomNom_FolNom", Fol, "NomNom_Emp", e(0), "NomNom_Tip", "0", "NomNom_Pos", "01", "NomNom_Ncon", "SUELDO",
                     "NomNom_Can", 15, "NomNom_Uni", "DIAS", "NomNom_Ext", e(4), "NomNom_Sta", "1", "NomNom_Cla", "141", "NomNom_Dep", "141",
                     "NomNom_Pue", "141", "NomNom_Fec1", #3/1/2026#, "NomNom_Fec2", #3/15/2026#, "NomNom_Fec", #3/15/2026#)
            ' The deduction under type 1, position 02. For 14002, 5,000 − 750.25 leaves the net of
            ' 4,249.75 that the settlement receipt test spells out.
            Insertar(BDNom, "NomNom", "NomNom_FolNom", Fol, "NomNom_Emp", e(0), "NomNom_Tip", "1", "NomNom_Pos", "02", "NomNom_Ncon", "ISPT",
                     "NomNom_Can", 1, "NomNom_Ext", e(5), "NomNom_Sta", "1", "NomNom_Cla", "141", "NomNom_Dep", "141",
                     "NomNom_Pue", "141", "NomNom_Fec1", #3/1/2026#, "NomNom_Fec2", #3/15/2026#, "NomNom_Fec", #3/15/2026#)
        Next
        ' Four vacation days already paid to 14002, who has worked three years.
        Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_FecIng = @p0 WHERE NomEmp_Cve = '14002'", Date.Today.AddYears(-3).AddDays(-30))
        ' Set against today, the hire date above gives 14002 three whole years whatever day the
        ' tests run. This row, in another folio, books the four vacation days already paid, which
        ' the vacation request subtracts from the table's days.
        Insertar(BDNom, "NomNom", "NomNom_FolNom", "00001402", "NomNom_Emp", "14002", "NomNom_Tip", "0", "NomNom_Pos", "14", "NomNom_Ncon", "VACACIONES",
                 "NomNom_Can", 4, "NomNom_Ext", 1066.67D, "NomNom_Sta", "1", "NomNom_Cla", "141", "NomNom_Dep", "141", "NomNom_Pue", "141")
    End Sub

    ''' <summary>The main window with the payslip folio ready and the PDFs going to a folder of this class.</summary>
    Private Shared Function SesionRecibos() As frmNom_MenuPrincipal
        Nomina()
        ' The image the installation puts in C:\SierraDocs\Imag, which a receipt shows when it has no QR code.
        Dim strImg As String = Path.Combine(Environment.CurrentDirectory, "C:", "SierraDocs", "Imag")
        Directory.CreateDirectory(strImg)
        ' A blank 8×8 bitmap saved as JPEG gives the receipt a readable image at that path.
        Using bmp As New System.Drawing.Bitmap(8, 8)
            bmp.Save(Path.Combine(strImg, "sierra6-2.jpg"), System.Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' The folders end with a separator because file names are appended to them directly, as in
        ' mPathPdf & pdf in the e-mail test.
        mPathPdf = Path.Combine(Trabajo, "pdf14") & Path.DirectorySeparatorChar
        mPathCfd = Path.Combine(Trabajo, "cfd14") & Path.DirectorySeparatorChar
        ' Emptying the PDF folder makes the directory listing in the PDF test hold only the files
        ' of that run.
        If Directory.Exists(mPathPdf) Then Directory.Delete(mPathPdf, True)
        Return m
    End Function

    ''' <summary>A letter, Word documents as .rtf and the documents folder of this class.</summary>
    Private Shared Function SesionDocumentos() As frmNom_MenuPrincipal
        Nomina()
        ' Letter 141 is inserted only when missing, because several tests call this setup against
        ' the same database.
        If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomRep WHERE NomRep_Cve = '141'")) = 0 Then
            Insertar(BDNom, "NomRep", "NomRep_Cve", "141", "NomRep_Des", "CARTA 14 RECOMENDACION")
        End If
        ' The empty PathWord is why the Word document test expects the notice telling the user to
        ' check that path in the parameters.
        Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_ArcExt = '0', NomPrm_PathWord = '' WHERE NomPrm_Cve = '0001'")
        Dim m As frmNom_MenuPrincipal = Sesion()
        mPathDocs = Path.Combine(Trabajo, "docs14") & Path.DirectorySeparatorChar
        Return m
    End Function

    ''' <summary>
    ''' Reads a private instance field by name through reflection. A misspelt name makes GetField
    ''' return Nothing, and the call on it then throws.
    ''' </summary>
    Private Shared Function Campo(Of T)(f As Object, nombre As String) As T
        Return CType(f.GetType().GetField(nombre, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), T)
    End Function

    ''' <summary>Closes the report viewer as soon as it shows (it is modal, inside the form's own button).</summary>
    Private Shared Sub CerrarVisor()
        ' The viewer is modal and opens inside the button's handler, so nothing after Pulsar runs
        ' while it is open. A Windows Forms timer started before the click ticks inside that modal
        ' loop, every 100 ms, and closes it.
        Dim tmr As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each v As frmNom_ImpReportes In Application.OpenForms.OfType(Of frmNom_ImpReportes)().ToList()
                                     ' In a single-line If, both statements after Then belong to
                                     ' it. The timer stops only once a visible viewer has been
                                     ' closed.
                                     If v.Visible Then v.Close() : tmr.Stop()
                                 Next
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>
    ''' Menu items are read as non-public instance properties by name, which lets a Theory pass the
    ''' menu item as a string.
    ''' </summary>
    Private Shared Function Opcion(m As frmNom_MenuPrincipal, nombre As String) As MenuItem
        Return CType(GetType(frmNom_MenuPrincipal).GetProperty(nombre, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m, Nothing), MenuItem)
    End Function

    Private Shared Function Filas(r As ReportDocument, columna As String) As String()
        ' Gives one trimmed string per report data row, so assertions compare against plain arrays
        ' in row order.
        Return r.DataSourceTable.Rows.Cast(Of DataRow).Select(Function(x) Convert.ToString(x(columna)).Trim).ToArray()
    End Function

    ''' <summary>A local SMTP catcher on a free port: every message that reaches it, whole, in Correos.</summary>
    Private Shared Function CapturaSmtp() As Integer
        ' Later calls return the port of the listener already running, so one catcher serves all
        ' the e-mail tests.
        If lsnSmtp IsNot Nothing Then Return CType(lsnSmtp.LocalEndpoint, IPEndPoint).Port
        ' Port 0 lets the system pick a free port, and the loopback address keeps the catcher
        ' local.
        lsnSmtp = New TcpListener(IPAddress.Loopback, 0)
        lsnSmtp.Start()
        Dim hilo As New Threading.Thread(
            Sub()
                Do
                    ' Connections are served one at a time: the next AcceptTcpClient waits until
                    ' the current client quits or closes.
                    Using c As TcpClient = lsnSmtp.AcceptTcpClient(), s As NetworkStream = c.GetStream(),
                          rd As New StreamReader(s, Text.Encoding.ASCII), wr As New StreamWriter(s, Text.Encoding.ASCII) With {.AutoFlush = True, .NewLine = vbCrLf}
                        ' The 220 greeting is sent before any command is read.
                        wr.WriteLine("220 catcher")
                        Do
                            Dim l As String = rd.ReadLine()
                            If l Is Nothing Then Exit Do
                            Dim cmd As String = l.ToUpperInvariant()
                            ' After the 354 reply, the lines up to a lone "." line form the
                            ' message text. That text is stored whole, headers and attachment
                            ' included, which is what the assertions search.
                            If cmd.StartsWith("DATA") Then
                                wr.WriteLine("354 go")
                                Dim sb As New Text.StringBuilder
                                Do
                                    l = rd.ReadLine()
                                    ' A closed stream also ends the message, so a client that
                                    ' drops mid-message still leaves what it sent in Correos.
                                    If l Is Nothing OrElse l = "." Then Exit Do
                                    sb.AppendLine(l)
                                Loop
                                ' The lock pairs with the Clear in the test thread.
                                SyncLock Correos
                                    Correos.Add(sb.ToString())
                                End SyncLock
                                wr.WriteLine("250 queued")
                            ElseIf cmd.StartsWith("QUIT") Then
                                wr.WriteLine("221 bye")
                                Exit Do
                            Else
                                ' Every other command, such as HELO, MAIL or RCPT, gets 250, so
                                ' the sender never meets authentication or refusal.
                                wr.WriteLine("250 OK")
                            End If
                        Loop
                    End Using
                Loop
            End Sub) With {.IsBackground = True}
        ' As a background thread it does not keep the test process alive once the tests end.
        hilo.Start()
        Return CType(lsnSmtp.LocalEndpoint, IPEndPoint).Port
    End Function

    <Fact>
    Public Sub Recibos_PorCorreo_UnoPorEmpleadoConSuPdf()
        ' The catcher is started first because its port goes into the SMTP parameters below.
        Dim puerto As Integer = CapturaSmtp()
        Nomina()
        ' The port is passed as a string parameter into NomPrm_PtoSmtp. The server is the loopback
        ' address and the copy field is empty, so each employee gets only their own message.
        Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_SvrSmtp = '127.0.0.1', NomPrm_CveSmtp = '0', NomPrm_SegSmtp = '0', NomPrm_PtoSmtp = @p0, " &
                 "NomPrm_DeEmi = 'nomina@empresa.mx', NomPrm_AsuEmi = 'Recibo', NomPrm_MsgEmi = 'Su recibo', NomPrm_Copia = '' WHERE NomPrm_Cve = '0001'", CStr(puerto))
        Dim m As frmNom_MenuPrincipal = SesionRecibos()
        ' The list is cleared after the session is ready, so only the messages of this send are
        ' counted.
        SyncLock Correos
            Correos.Clear()
        End SyncLock
        Abrir(Of frmNom_ConsultarRecibosNomina)(Sub() m.mnuRepReciboNom.PerformClick(),
            Sub(f)
                f.txtCve.Text = Fol
                ' Three employees are found in the folio.
                Assert.Equal("3", f.lblReg.Text)
                Respuestas.Enqueue("Yes")
                ' Toolbar button 10 sends the payslips after the queued Yes answers the
                ' confirmation.
                Pulsar(f.tbaPrincipal, 10)
            End Sub)
        ' 14003 has no e-mail: skipped, yet counted in the total.
        Assert.True(Mostrado("Fueron enviados 2 de 3"), String.Join(" | ", Mensajes))
        Assert.Equal(2, Correos.Count)
        ' The PDF name is the key, the folio's end date as year-month-day, and the full name in
        ' first-name, surname, second-surname order.
        Dim pdf As String = "14002 2026-03-15 LUIS GIL PEREZ.pdf"
        ' The first message goes to 14001, and its subject is the configured subject followed by "
        ' - " and the key.
        Assert.Matches("(?s)From: nomina@empresa.mx.*To: ana@ejemplo.mx.*Subject: Recibo - 14001 ", Correos(0))
        Assert.Contains("To: luis@ejemplo.mx", Correos(1))
        Assert.Contains("filename=""" & pdf & """", Correos(1))
        ' The file is read as text. Its first line, once a leading byte-order mark is trimmed, is
        ' the report name, and the following lines are tab-separated rows.
        Dim lineas As String() = File.ReadAllLines(mPathPdf & pdf)
        Assert.Equal("cyrRecNomCfdi", lineas(0).Trim(ChrW(&HFEFF)))
        ' Employee rows begin with the key, and every key here starts with "1400". A single match
        ' shows that each PDF holds only its own employee.
        Dim filas As String() = lineas.Where(Function(l) l.StartsWith("1400")).ToArray()
        Assert.Single(filas)
        ' Key, full name, then concept 01 SUELDO with 15.00 days and 5,000.00, followed by
        ' deduction 02 ISPT with 750.25.
        Assert.Matches("^14002\tLUIS GIL PEREZ\t.*\t01\tSUELDO\t15\.00\t.*\t5000\.00\t02\tISPT\t.*\t750\.25\t", filas(0))
    End Sub

    <Fact>
    Public Sub Recibos_SoloPdf_UnArchivoPorEmpleado()
        Dim m As frmNom_MenuPrincipal = SesionRecibos()
        Dim rpt As ReportDocument = Nothing
        Abrir(Of frmNom_ConsultarRecibosNomina)(Sub() m.mnuRepReciboNom.PerformClick(),
            Sub(f)
                f.txtCve.Text = Fol
                ' With chkPdf checked, button 6 writes one PDF per employee into mPathPdf. The
                ' report left in frmImp afterwards is the one built last.
                f.chkPdf.Checked = True
                Respuestas.Enqueue("Yes")
                Pulsar(f.tbaPrincipal, 6)
                rpt = Campo(Of frmNom_ImpReportes)(f, "frmImp").Reporte
            End Sub)
        Assert.Equal({"14001 2026-03-15 ANA RUIZ PEREZ.pdf", "14002 2026-03-15 LUIS GIL PEREZ.pdf", "14003 2026-03-15 EVA SOLIS PEREZ.pdf"},
                     Directory.GetFiles(mPathPdf).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x).ToArray())
        Assert.Matches("\n14002\tLUIS GIL PEREZ\t.*\t5000\.00\t.*\t750\.25\t", File.ReadAllText(mPathPdf & "14002 2026-03-15 LUIS GIL PEREZ.pdf"))
        ' That last report holds only 14003 and its 800.00, so each employee's report is built
        ' separately.
        Assert.Equal({"14003"}, Filas(rpt, "aCve"))
        Assert.Equal({"800.00"}, Filas(rpt, "aIngExt"))
    End Sub

    <Fact>
    Public Sub ReciboLiquidacion_ImporteConLetraDelNetoDelEmpleadoElegido()
        Dim m As frmNom_MenuPrincipal = SesionRecibos()
        Dim rpt As ReportDocument = Nothing
        ' Cleared so the one entry asserted below comes from this print.
        ReportDocument.PrintLog.Clear()
        Abrir(Of frmNom_ConsultarRecibosNomina)(Sub() m.mnuRepRecLiq.PerformClick(),
            Sub(f)
                f.txtCve.Text = Fol
                ' Row index 1 is the second grid row, which the assertions below show to be 14002.
                f.grdEmp.CurrentRowIndex = 1
                f.chkImp.Checked = True
                Respuestas.Enqueue("Yes")
                Pulsar(f.tbaPrincipal, 6)
                rpt = Campo(Of frmNom_ImpReportes)(f, "frmImp").Reporte
            End Sub)
        Assert.Equal({"ReciboLiq000|1|False|0|0"}, ReportDocument.PrintLog.ToArray())
        Assert.Equal({"14002"}, Filas(rpt, "aCve"))
        ' The net of 4,249.75 (5,000 − 750.25) written out in words, with the cents as 75/100.
        Assert.Equal("(CUATRO MIL DOSCIENTOS CUARENTA Y NUEVE PESOS 75/100 M.N.)", rpt.DataDefinition.ParameterFields("ImpTexto").CurrentValue)
        Assert.Equal(4249.75D, rpt.DataDefinition.ParameterFields("Neto").CurrentValue)
    End Sub

    <Fact>
    Public Sub ListadoDeFirmas_UnRenglonPorEmpleadoDelFolio()
        Dim m As frmNom_MenuPrincipal = SesionRecibos()
        Dim rpt As ReportDocument = Nothing
        Abrir(Of frmNom_ConsultarRecibosNomina)(Sub() m.mnuRepListFirm.PerformClick(),
            Sub(f)
                f.txtCve.Text = Fol
                ' Started before the click that opens the modal viewer, so the viewer is closed
                ' and Pulsar can return.
                CerrarVisor()
                Pulsar(f.tbaPrincipal, 6)
                rpt = Campo(Of frmNom_ImpReportes)(f, "frmImp").Reporte
            End Sub)
        Assert.Equal("cyrFirmas", rpt.ReportName())
        Assert.Equal({"14001", "14002", "14003"}, Filas(rpt, "aCve"))
        ' One row per employee of the folio, with names joined as first name, surname and second
        ' surname.
        Assert.Equal({"ANA RUIZ PEREZ", "LUIS GIL PEREZ", "EVA SOLIS PEREZ"}, Filas(rpt, "aNomc"))
    End Sub

    <Fact>
    Public Sub Etiquetas_UnaPorRenglonDeRecibo()
        Dim m As frmNom_MenuPrincipal = SesionRecibos()
        Dim rpt As ReportDocument = Nothing
        ReportDocument.PrintLog.Clear()
        Abrir(Of frmNom_ConsultarRecibosNomina)(Sub() m.mnuRepEti.PerformClick(),
            Sub(f)
                f.txtCve.Text = Fol
                ' chkImp sends the labels to print, which puts one entry in PrintLog.
                f.chkImp.Checked = True
                Respuestas.Enqueue("Yes")
                Pulsar(f.tbaPrincipal, 6)
                rpt = Campo(Of frmNom_ImpReportes)(f, "frmImp").Reporte
            End Sub)
        Assert.Equal({"cyrEtiquetas|1|False|0|0"}, ReportDocument.PrintLog.ToArray())
        Assert.Equal({"14001", "14002", "14003"}, Filas(rpt, "aCve"))
    End Sub

    ''' <summary>The Word documents: a new one is copied from the installed template "00000", then Word is opened.</summary>
    <Theory>
    <InlineData("mnuAltHist", "Historial", "Historial")>
    <InlineData("mnuRepHist", "Historial", "Historial")>
    <InlineData("mnuAltCurVit", "CurriculumVitae", "Curriculum")>
    <InlineData("mnuRepCurVi", "CurriculumVitae", "Curriculum")>
    Public Sub DocumentoWord_SeCopiaDeLaPlantillaParaElEmpleado(menu As String, carpeta As String, prefijo As String)
        ' The theory runs the same flow from four menu items. Each needs its own template folder,
        ' employee folder and file prefix.
        Dim m As frmNom_MenuPrincipal = SesionDocumentos()
        Dim plantillas As String = Path.Combine(Trabajo, "pf", "Nortesoft", "Nomina", carpeta)
        Directory.CreateDirectory(plantillas)
        Directory.CreateDirectory(mPathDocs & carpeta)
        ' The installed template for the prefix is the file ending in "00000.rtf".
        File.WriteAllText(Path.Combine(plantillas, prefijo & "00000.rtf"), "{\rtf1 PLANTILLA " & prefijo & "}")
        ' The employee's document is the prefix followed by the key 14002.
        Dim doc As String = Path.Combine(mPathDocs & carpeta, prefijo & "14002.rtf")
        ' Deleting it first makes the form create the document anew, so the "Se abre nuevo"
        ' message and the copy are both seen.
        File.Delete(doc)
        Mensajes.Clear()
        Abrir(Of frmNom_AltaHistorial)(Sub() Opcion(m, menu).PerformClick(),
            Sub(f)
                ' Typing the name selects 14002, whose key names the copied file.
                f.txtNombre.Text = "LUIS GIL"
                Pulsar(f.tbaPrincipal, 6)
            End Sub)
        Assert.True(File.Exists(doc), String.Join(" | ", Mensajes))
        ' The new document has exactly the template's contents.
        Assert.Equal("{\rtf1 PLANTILLA " & prefijo & "}", File.ReadAllText(doc))
        Assert.True(Mostrado("Se abre nuevo") AndAlso Mostrado("14002"), String.Join(" | ", Mensajes))
        Assert.True(Mostrado("Verifique en parámetros el Path de Word."), String.Join(" | ", Mensajes))
    End Sub

    ''' <summary>The printed documents of one employee, each to its report.</summary>
    <Theory>
    <InlineData("mnuRepCred", "Credencial000")>
    <InlineData("mnuTarjTie", "TarjetaTiempo000")>
    <InlineData("mnuRepTarEti", "cyrEtiquetasTarjeta")>
    <InlineData("mnuRepTarjeton", "Tarjeton000")>
    Public Sub DocumentoImpreso_DelEmpleadoElegido(menu As String, reporte As String)
        Dim m As frmNom_MenuPrincipal = SesionRecibos()
        Dim rpt As ReportDocument = Nothing
        ' All four menu items open the same form. The employee is chosen by name, and the folio
        ' key is given as well.
        Abrir(Of frmNom_AltaHistorial)(Sub() Opcion(m, menu).PerformClick(),
            Sub(f)
                f.txtNombre.Text = "LUIS GIL"
                f.txtCve.Text = Fol
                CerrarVisor()
                Pulsar(f.tbaPrincipal, 6)
                rpt = Campo(Of frmNom_ImpReportes)(f, "frmImp").Reporte
            End Sub)
        Assert.Equal(reporte, rpt.ReportName())
        ' Each report holds the chosen employee alone, by key and full name.
        Assert.Equal({"14002"}, Filas(rpt, "aEmp"))
        Assert.Equal({"LUIS GIL PEREZ"}, Filas(rpt, "aNemp"))
    End Sub

    ''' <summary>A letter is copied once from the blank Carta000; opening it again keeps what the user wrote.</summary>
    <Fact>
    Public Sub Carta_SeCopiaUnaVezYConservaLoEditado()
        Dim m As frmNom_MenuPrincipal = SesionDocumentos()
        ' Letter templates live in a different folder from the other documents' templates, and the
        ' blank one is Carta000.rtf.
        Dim plantillas As String = Path.Combine(Trabajo, "pf", "Programas Ejemplo", "Nomina", "Cartas")
        Directory.CreateDirectory(plantillas)
        Directory.CreateDirectory(mPathDocs & "Cartas")
        File.WriteAllText(Path.Combine(plantillas, "Carta000.rtf"), "{\rtf1 CARTA}")
        ' The letter document takes the letter key 141 from the catalogue, not an employee key.
        Dim doc As String = Path.Combine(mPathDocs & "Cartas", "Carta141.rtf")
        File.Delete(doc)
        Mensajes.Clear()
        ' The first pass must find the copy of the template. Once the file is overwritten with
        ' "EDITADA", the second pass must leave it as is.
        For Each texto As String In {"{\rtf1 CARTA}", "EDITADA"}
            Abrir(Of frmNom_ConsultarCartas)(Sub() m.mnuAltCarta.PerformClick(),
                Sub(f)
                    f.txtNombre.Text = "CARTA 14"
                    Pulsar(f.tbaPrincipal, 8)
                End Sub)
            Assert.Equal(texto, File.ReadAllText(doc))
            File.WriteAllText(doc, "EDITADA")
        Next
        ' Only the first opening copies the template and shows its message, so the count is
        ' exactly one.
        Assert.Equal(1, Mensajes.Where(Function(t) t.Contains("Se abre nueva carta 141")).Count())
    End Sub

    <Fact>
    Public Sub Cartas_ReporteDelCatalogo()
        Dim m As frmNom_MenuPrincipal = SesionDocumentos()
        Dim rpt As ReportDocument = Nothing
        Abrir(Of frmNom_ConsultarCartas)(Sub() m.mnuRepCarta.PerformClick(),
            Sub(f)
                ' Button 4 is disabled when the report form opens.
                Assert.False(f.tbaPrincipal.Buttons(4).Enabled)
                f.txtNombre.Text = "CARTA 14"
                CerrarVisor()
                Pulsar(f.tbaPrincipal, 6)
                rpt = Campo(Of frmNom_ImpReportes)(f, "frmImp").Reporte
            End Sub)
        Assert.Equal("cyrCartas", rpt.ReportName())
        ' The catalogue report lists the letter found by its name, with the full description.
        Assert.Equal({"CARTA 14 RECOMENDACION"}, Filas(rpt, "aDes"))
    End Sub

    ''' <summary>The digitised documents of the chosen employee and type: one file opens with its program, none is told.</summary>
    <Fact>
    Public Sub DocumentosDigitalizados_AbreElDelEmpleado()
        Dim m As frmNom_MenuPrincipal = SesionDocumentos()
        ' The first document type of cmbOpc keeps its files in this folder under Digitalizado.
        Dim carpeta As String = mPathDocs & "Digitalizado" & Path.DirectorySeparatorChar & "ActasDeNacimiento"
        Directory.CreateDirectory(carpeta)
        ' Mono starts a file it may execute by itself: this "PDF" writes down that it was opened.
        Dim abierto As String = Path.Combine(Trabajo, "abierto14.txt")
        File.Delete(abierto)
        Dim pdf As String = Path.Combine(carpeta, "14002 ACTA.pdf")
        ' A shell script written under a .pdf name, which writes a marker file when it runs. The
        ' marker proves the document was started.
        File.WriteAllText(pdf, "#!/bin/sh" & vbLf & "echo ACTA > '" & abierto & "'" & vbLf)
        ' Making the file executable lets starting it run the script.
        Process.Start("chmod", "+x """ & pdf & """").WaitForExit()
        ' With no employee listed the key is 0: the one document of 01401 is not its own.
        File.WriteAllText(Path.Combine(carpeta, "01401 ACTA.pdf"), "")
        Mensajes.Clear()
        ' The first name finds its file and starts it. The second has no document of its own, and
        ' the third matches no employee, which gives key 0.
        For Each nombre As String In {"LUIS GIL", "ANA RUIZ", "NADIE"}
            Abrir(Of frmNom_AltaHistorialDig)(Sub() m.mnuRepDocDig.PerformClick(),
                Sub(f)
                    f.txtNombre.Text = nombre
                    f.cmbOpc.SelectedIndex = 0
                    Pulsar(f.tbaPrincipal, 6)
                End Sub)
        Next
        ' The started document runs in its own process, so the marker is polled for up to ten
        ' seconds rather than checked at once.
        Dim limite As Date = Now.AddSeconds(10)
        Do Until File.Exists(abierto) OrElse Now > limite
            Threading.Thread.Sleep(100)
        Loop
        Assert.True(File.Exists(abierto), String.Join(" | ", Mensajes))
        ' The employee with no file is named in the notice by key.
        Assert.True(Mostrado("No se localizó ningún documento del 14001"), String.Join(" | ", Mensajes))
        Assert.True(Mostrado("No se localizó ningún documento del 0"), String.Join(" | ", Mensajes))
    End Sub

    ''' <summary>
    ''' Altas > Contratos de trabajo: the contract is added from the key's context menu (frmNom_AltaCont) and its clauses
    ''' 1 and 3 registered in the grid and saved with no message; Reportes > Contratos lists it and prints each clause at its position.
    ''' </summary>
    <Fact>
    Public Sub Contrato_AltaConDosClausulasSeListaEImprime()
        Dim m As frmNom_MenuPrincipal = SesionDocumentos()
        ' The clauses and the contract are both removed, so the test starts with neither.
        Ejecutar(BDNom, "DELETE FROM NomCt2 WHERE NomCt2_Cve = '143'")
        Ejecutar(BDNom, "DELETE FROM NomCto WHERE NomCto_Cve = '143'")
        Abrir(Of frmNom_AltaConcCont2)(Sub() m.mnuAltCont.PerformClick(),
            Sub(f)
                ' The contract is added through the key's context menu, and button 8 saves it in
                ' that child form before the clauses are entered.
                CatalogosTests.Dentro(Of frmNom_AltaCont)(Sub() f.mnuAltCto.PerformClick(),
                    Sub(a)
                        a.txtCve.Text = "143"
                        a.txtDesc.Text = "CONTRATO 14 EVENTUAL"
                        Pulsar(a.tbaPrincipal, 8)
                    End Sub)
                f.txtCve.Text = "143"
                ' Combo indexes 0 and 2 are clause numbers 1 and 3, so position 2 is left empty.
                For Each c As String() In {({"0", "PRIMERA", "CLAUSULA UNO"}), ({"2", "TERCERA", "CLAUSULA TRES"})}
                    f.cmbNum.SelectedIndex = CInt(c(0))
                    f.txtNom.Text = c(1)
                    f.txtDes.Text = c(2)
                    ' Enter in the description registers the clause in the grid, as the user does.
                    GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.txtDes, {New KeyEventArgs(Keys.Enter)})
                Next
                Mensajes.Clear()
                ' Button 2 saves the grid's clauses, and an empty Mensajes shows the save ran
                ' without any message.
                Pulsar(f.tbaPrincipal, 2)
                Assert.Empty(Mensajes)
            End Sub)
        Assert.Equal("CONTRATO 14 EVENTUAL", CStr(Escalar(BDNom, "SELECT NomCto_Des FROM NomCto WHERE NomCto_Cve = '143'")).Trim())
        Dim rpt As ReportDocument = Nothing
        ReportDocument.PrintLog.Clear()
        Abrir(Of frmNom_ConsultarContratos)(Sub() m.mnuRepCont.PerformClick(),
            Sub(f)
                f.txtNombre.Text = "CONTRATO 14 EVENTUAL"
                ' After the name is typed, the contracts view holds 143 alone.
                Assert.Equal({"143"}, Campo(Of DataView)(f, "davGpo").Cast(Of DataRowView).Select(Function(r) CStr(r("aCve")).Trim).ToArray())
                f.chkImp.Checked = True
                ' In this form button 8 is the print button, unlike button 6 in the other report
                ' forms.
                Pulsar(f.tbaPrincipal, 8)
                rpt = Campo(Of frmNom_ImpReportes)(f, "frmImp").Reporte
            End Sub)
        Assert.Equal({"Contrato000|1|False|0|0"}, ReportDocument.PrintLog.ToArray())
        Dim par = rpt.DataDefinition.ParameterFields
        ' Each clause is placed at its number: L01 and L03 carry the two texts, while L02 and L04
        ' stay empty.
        Assert.Equal({"CLAUSULA UNO", "", "CLAUSULA TRES", ""}, {par("L01").CurrentValue, par("L02").CurrentValue, par("L03").CurrentValue, par("L04").CurrentValue})
    End Sub

    ''' <summary>
    ''' A clause registered in the grid and not saved yet: picking its number again for a new clause is refused.
    ''' </summary>
    <Fact>
    Public Sub Contrato_NumeroDeClausulaRepetidoSinGrabar_SeMarca()
        ' Contract 144 is inserted ready, so clauses can be added without passing through the
        ' contract form.
        Dim m As frmNom_MenuPrincipal = SesionDocumentos()
        Ejecutar(BDNom, "DELETE FROM NomCt2 WHERE NomCt2_Cve = '144'")
        Ejecutar(BDNom, "DELETE FROM NomCto WHERE NomCto_Cve = '144'")
        Insertar(BDNom, "NomCto", "NomCto_Cve", "144", "NomCto_Des", "CONTRATO 14 REPETIDO")
        Abrir(Of frmNom_AltaConcCont2)(Sub() m.mnuAltCont.PerformClick(),
            Sub(f)
                f.txtCve.Text = "144"
                For Each c As String() In {({"0", "PRIMERA", "CLAUSULA UNO"}), ({"1", "SEGUNDA", "CLAUSULA DOS"})}
                    f.cmbNum.SelectedIndex = CInt(c(0))
                    f.txtNom.Text = c(1)
                    f.txtDes.Text = c(2)
                    GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.txtDes, {New KeyEventArgs(Keys.Enter)})
                Next
                ' Index 0 is clause number 1, already registered in the grid though not saved.
                f.cmbNum.SelectedIndex = 0
                Assert.Equal("Ya existe el registro", f.ErrorProv.GetError(f.cmbNum))
            End Sub)
    End Sub

    ''' <summary>The vacation request: the days the table gives for the years worked, less the vacation days paid.</summary>
    <Fact>
    Public Sub SolicitudVacaciones_DiasDeLaTablaMenosLosPagados()
        Dim m As frmNom_MenuPrincipal = SesionDocumentos()
        ' The table row for three years is added only when missing, and an existing row keeps its
        ' own days.
        If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomVac WHERE NomVac_Cve = '03'")) = 0 Then
            Insertar(BDNom, "NomVac", "NomVac_Cve", "03", "NomVac_Vac", 12, "NomVac_Agu", 15, "NomVac_Pri", 25)
        End If
        ' The days are read back from vwVac, so the assertion holds whatever value row 03 carries.
        Dim tabla As Integer = CInt(Consulta(BDNom, "SELECT * FROM vwVac ORDER BY aCve").Select("aCve = '03'")(0)("aVac"))
        Dim rpt As ReportDocument = Nothing
        Abrir(Of frmNom_AltaHistorial)(Sub() m.mnuRepCred.PerformClick(),
            Sub(f)
                f.txtNombre.Text = "LUIS GIL"
                ' Index 1 of the request type makes the credential menu item print the vacation
                ' request.
                f.cmbTipSol.SelectedIndex = 1
                CerrarVisor()
                Pulsar(f.tbaPrincipal, 6)
                rpt = Campo(Of frmNom_ImpReportes)(f, "frmImp").Reporte
            End Sub)
        Assert.Equal("SolicitudDeVacaciones000", rpt.ReportName())
        Assert.Equal({"3"}, Filas(rpt, "aAnt"))
        ' The table's days less the four already paid to 14002, with three years worked as the
        ' row's antiquity.
        Assert.Equal({CStr(tabla - 4)}, Filas(rpt, "aVac"))
    End Sub

End Class
