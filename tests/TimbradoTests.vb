Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Xunit
Imports WelveTor

''' <summary>CFDI stamping of a generated payroll, and sending a generated payroll back to pre-payroll.</summary>
Public Class TimbradoTests

    <Fact>
    Public Sub GenerarNomina_TimbraCadaRecibo()
        ' Preparado leaves the folio as a calculated pre-payroll with a certificate, PAC user and
        ' stamping switched on, so generating it here also stamps it.
        Dim m As frmNom_MenuPrincipal = Preparado("00042001")
        Timbrar(m, "00042001")
        ' After stamping the pre-payroll row for the folio carries stamp status '1'.
        Assert.Equal("1", Escalar(BDNom, "SELECT NomPno_StaTim FROM NomPno WHERE NomPno_Fol = '00042001'").ToString)
        ' One stamp a receipt, with its net (7500 less 783.85 and 197.17; 3000 less 75.49) and the stamped CFDI saved under the CFD folder.
        Dim t As DataTable = Consulta(BDNom, "SELECT NomTim_Emp, NomTim_FeUuid, NomTim_FeImp FROM NomTim WHERE NomTim_Fol = '00042001' ORDER BY NomTim_Emp")
        ' Rows come back ordered by employee, so the first net belongs to 13001 and the second to
        ' the other employee of the folio.
        Assert.Equal({6518.98D, 2924.51D}, t.Rows.Cast(Of DataRow).Select(Function(r) CDec(r(2))).ToArray())
        Dim cfdi As XElement = XElement.Load(mPathCfd.Replace("\", "/") & "13001 15-03-2026 ANA CICLO UNO.xml")
        ' Descuento 981.02 is 783.85 plus 197.17, and Total is SubTotal less Descuento.
        ' NoCertificado reads back the serial Preparado gave the certificate, one hex pair per
        ' character of that text.
        Assert.Equal({"7500.00", "981.02", "6518.98", "30001000000500000042"}, {"SubTotal", "Descuento", "Total", "NoCertificado"}.Select(Function(a) cfdi.Attribute(a).Value).ToArray())
        Dim nom As XElement = cfdi.Descendants().First(Function(e) e.Name.LocalName = "Nomina")
        Assert.Equal({"7500.00", "981.02", "15.000"}, {nom.Attribute("TotalPercepciones").Value, nom.Attribute("TotalDeducciones").Value, nom.Attribute("NumDiasPagados").Value})
        ' NomTim row 0 is employee 13001, whose CFDI was loaded above, so its saved UUID must
        ' match the UUID in that file's TimbreFiscalDigital.
        Assert.Equal(t.Rows(0)(1).ToString.Trim, cfdi.Descendants().First(Function(e) e.Name.LocalName = "TimbreFiscalDigital").Attribute("UUID").Value)
    End Sub

    <Fact>
    Public Sub GenerarNomina_HorasExtraDoblesYTriples_RepartenElImporte()
        Dim m As frmNom_MenuPrincipal = Preparado("00042003")
        ' Position 03 of concept catalogue '0' is only added when missing, since the database is
        ' shared between runs and a second insert would duplicate it.
        If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomCon WHERE NomCon_Cve = '0' AND NomCon_Pos = '03'")) = 0 Then
            Insertar(BDNom, "NomCon", "NomCon_Cve", "0", "NomCon_Pos", "03", "NomCon_Cid", "003", "NomCon_Des", "HORAS EXTRA", "NomCon_Uni", "1", "NomCon_Sue", "0", "NomCon_Hab", "0",
                     "NomCon_Fac", 1D, "NomCon_Vec", New String("0"c, 100), "NomCon_Tip", "0", "NomCon_SatTipPerDed", "019")
        End If
        ' 12 hours at 62.50 an hour: 9 double (1125.00) and 3 triple (562.50).
        Insertar(BDNom, "NomNom", "NomNom_Fec1", #3/1/2026#, "NomNom_Fec2", #3/15/2026#, "NomNom_Emp", "13001", "NomNom_Pag", "1", "NomNom_Cla", "131", "NomNom_Dep", "131",
                 "NomNom_Pue", "131", "NomNom_Tip", "0", "NomNom_Pos", "03", "NomNom_Can", 12D, "NomNom_Uni", "HORAS", "NomNom_Unit", 140.625D, "NomNom_Sta", "0",
                 "NomNom_Ncon", "HORAS EXTRA", "NomNom_FolNom", "00042003", "NomNom_Ext", 1687.5D, "NomNom_Exe", 0D, "NomNom_Mes", "03", "NomNom_SalInt", 522.6D)
        ' The extra-hours movement carries this folio, so stamping includes it in employee 13001's
        ' receipt.
        Timbrar(m, "00042003")
        Dim cfdi As XElement = XElement.Load(mPathCfd.Replace("\", "/") & "13001 15-03-2026 ANA CICLO UNO.xml")
        Dim horas = cfdi.Descendants().Where(Function(e) e.Name.LocalName = "HorasExtra").ToArray()
        ' Each HorasExtra node is flattened to type|hours|days|amount. 140.625 × 12 = 1687.5 in
        ' the movement, which must split into 1125.00 of type 01 and 562.50 of type 02.
        Assert.Equal({"01|9|3|1125.00", "02|3|1|562.50"}, horas.Select(Function(h) String.Join("|", {"TipoHoras", "HorasExtra", "Dias", "ImportePagado"}.Select(Function(a) h.Attribute(a).Value))).ToArray())
    End Sub

    ''' <summary>Generar nómina of the folio, answering Yes to stamping, which must end in "TIMBRADO EXITOSO".</summary>
    Private Shared Sub Timbrar(m As frmNom_MenuPrincipal, fol As String)
        ' AbrirCargada opens the form through the menu click and then runs the lambda on the
        ' loaded form.
        CicloNominaTests.AbrirCargada(Of frmNom_GenerarNomina)(Sub() m.mnuGenNom.PerformClick(),
                                                               Sub(f)
                                                                   f.txtCve.Text = fol
                                                                   f.txtArch.Text = "San" & fol
                                                                   ' The answer is queued before the button is pressed,
                                                                   ' so the stamping question raised during generation
                                                                   ' takes it.
                                                                   Respuestas.Enqueue("Yes")
                                                                   Pulsar(f.tbaPrincipal, 8)
                                                               End Sub)
        ' Stamping is judged only by the message the form showed.
        Assert.True(Mostrado("TIMBRADO EXITOSO"))
    End Sub

    <Fact>
    Public Sub GenerarNomina_SinClaveSatDelBanco_NoGenera()
        Dim m As frmNom_MenuPrincipal = Preparado("00042004")
        ' An empty SAT key on bank 13 makes generation stop before anything is written.
        Ejecutar(BDNom, "UPDATE NomBan SET NomBan_SatCveBco = '' WHERE NomBan_Num = '13'")
        Try
            CicloNominaTests.AbrirCargada(Of frmNom_GenerarNomina)(Sub() m.mnuGenNom.PerformClick(),
                                                                   Sub(f)
                                                                       f.txtCve.Text = "00042004"
                                                                       Pulsar(f.tbaPrincipal, 8)
                                                                   End Sub)
        Finally
            ' Restored in Finally so a failing form step cannot leave the shared bank without its
            ' key for later tests.
            Ejecutar(BDNom, "UPDATE NomBan SET NomBan_SatCveBco = '014' WHERE NomBan_Num = '13'")
        End Try
        Assert.True(Mostrado("Debe asignar clave del SAT al Banco"))
        ' Status stays '0', meaning the folio was not moved to generated.
        Assert.Equal("0", Escalar(BDNom, "SELECT NomPno_Sta FROM NomPno WHERE NomPno_Fol = '00042004'").ToString)
    End Sub

    <Fact>
    Public Sub ConsultarNominas_RegresaNominaAPreNomina()
        Dim m As frmNom_MenuPrincipal = Preparado("00042002")
        CicloNominaTests.FolioPreNomina("00042009", "0") ' Mono's DataGrid throws when the pre-payroll list is empty
        ' The header and its movements are set to '1' by hand, so the consult form sees a
        ' generated payroll it can send back.
        Ejecutar(BDNom, "UPDATE NomPno SET NomPno_Sta = '1' WHERE NomPno_Fol = '00042002'")
        Ejecutar(BDNom, "UPDATE NomNom SET NomNom_Sta = '1' WHERE NomNom_FolNom = '00042002'")
        ' Only character 18 of the 30-character vector is on, which replaces the vector Preparado
        ' set with character 20 on.
        modVecNom = New String("0"c, 17) & "1" & New String("0"c, 12)
        CicloNominaTests.AbrirCargada(Of frmNom_ConsultarNominas)(Sub() m.mnuRepPreNomNominas.PerformClick(),
                                                                  Sub(f)
                                                                      f.txtFolNom.Text = "00042002"
                                                                      ' Queued in order: Yes answers the confirmation and
                                                                      ' OK answers the message that follows it.
                                                                      Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK")
                                                                      Pulsar(f.tbaPrincipal, 6)
                                                                  End Sub)
        Assert.True(Mostrado("Nómina cancelada..."))
        Assert.Equal("0", Escalar(BDNom, "SELECT NomPno_Sta FROM NomPno WHERE NomPno_Fol = '00042002'").ToString)
        ' Every movement of the folio must be back at status '0', not just the header.
        Assert.Equal(0, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomNom WHERE NomNom_FolNom = '00042002' AND NomNom_Sta <> '0'")))
    End Sub

    ''' <summary>A calculated pre-payroll (employees with their SAT regime and a cost centre, which vwNom joins); a CSD whose .pfx
    ''' sits beside the .cer, and the PAC user, in NomPrm; stamping at generation (VecNom 20); the CFDI templates under Program
    ''' Files; what the start sets (issuer name, CFD folder) and the folders the installation has; a local answer for the internet check.</summary>
    Private Shared Function Preparado(fol As String) As frmNom_MenuPrincipal
        Dim m As frmNom_MenuPrincipal = CicloNominaTests.Inicio()
        CicloNominaTests.PreNominaCalculada(fol)
        ' Both employees of the folio get the SAT regime, contract type, state and postcode that
        ' stamping needs.
        Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_SatRegCon = '02', NomEmp_TipCto = '01', NomEmp_SatEntFed = 'NLE', NomEmp_Cp = '64000' WHERE NomEmp_Cve IN ('13001', '13002')")
        If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomCec WHERE NomCec_Clave = '42'")) = 0 Then Insertar(BDNom, "NomCec", "NomCec_Clave", "42", "NomCec_Nombre", "CENTRO 42")
        Ejecutar(BDNom, "UPDATE NomDep SET NomDep_Cec = '42' WHERE NomDep_Cve = '131'")
        ' The certificate lives under the work folder and is built once, then reused by every
        ' later call and run.
        Dim dir As String = Path.Combine(Trabajo, "csd42")
        Dim cer As String = Path.Combine(dir, "csd.cer"), pem As String = Path.Combine(dir, "k.pem")
        If Not File.Exists(cer) Then
            Directory.CreateDirectory(dir)
            ' The serial is the hex of each character code of the certificate number, so the
            ' certificate number read from the serial comes back as that same text.
            ConfiguracionTests.Correr("openssl", "req", "-x509", "-newkey", "rsa:2048", "-nodes", "-keyout", pem, "-out", pem & ".cer", "-days", "400", "-subj", "/CN=EMPRESA",
                                      "-set_serial", "0x" & String.Concat("30001000000500000042".Select(Function(c) Hex(AscW(c)))))
            ' The PEM certificate is converted to DER for csd.cer, while the .pfx written next to
            ' it holds the key.
            ConfiguracionTests.Correr("openssl", "x509", "-in", pem & ".cer", "-outform", "DER", "-out", cer)
            ' The .pfx password must equal NomPrm_FeSelPsw set below. It is encrypted with
            ' SHA1-3DES and signed with a SHA1 MAC instead of the openssl defaults.
            ConfiguracionTests.Correr("openssl", "pkcs12", "-export", "-in", pem & ".cer", "-inkey", pem, "-out", Path.Combine(dir, "csd.pfx"), "-passout", "pass:12345678a",
                                      "-keypbe", "PBE-SHA1-3DES", "-certpbe", "PBE-SHA1-3DES", "-macalg", "sha1")
        End If
        ' @p0 binds to the .cer path.
        Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_FeRutCer = @p0, NomPrm_FeSelPsw = '12345678a', NomPrm_FeSer = 'N', NomPrm_UsuPac = 'PAC42', NomPrm_PswPac = 'CLAVE42', NomPrm_Cp = '64000' WHERE NomPrm_Cve = '0001'", cer)
        Dim destino As String = Path.Combine(Trabajo, "pf", "Sistemas SIERRA", "Nomina", "Cfdi40")
        Directory.CreateDirectory(destino)
        ' Templates are copied on every call with overwrite on, so changes to the repository
        ' copies reach the tests.
        For Each f As String In Directory.GetFiles(Path.Combine(Raiz, "WelveTor", "db", "Cfdi40"))
            File.Copy(f, Path.Combine(destino, Path.GetFileName(f)), True)
        Next
        modVecNom = New String("0"c, 19) & "1" & New String("0"c, 10)
        mNomEmpXml = "EMPRESA DE PRUEBA"
        ' The path keeps backslashes as the application builds it and uses the first two
        ' characters of the current directory. The test converts them to slashes wherever it
        ' touches the file system itself.
        mPathCfd = Mid(CurDir(), 1, 2) & "\NortecDocs\FE\Nomina\Cfd\" & modAno & "\"
        Directory.CreateDirectory(mPathCfd.Replace("\", "/"))
        Directory.CreateDirectory(Mid(CurDir(), 1, 2) & "/SierraDocs")
        Internet()
        Return m
    End Function

    Private Shared proxy As TcpListener

    ''' <summary>IsConnectionAvailable asks http://www.google.com/: a local proxy answers 200.</summary>
    Private Shared Sub Internet()
        ' The proxy is shared and started once for the whole process. Later calls return at once.
        If proxy IsNot Nothing Then Return
        ' Port 0 lets the system choose a free port, read back from LocalEndpoint when the default
        ' proxy is set.
        proxy = New TcpListener(IPAddress.Loopback, 0)
        proxy.Start()
        Dim hilo As New Threading.Thread(Sub()
                                             Do
                                                 Using c As TcpClient = proxy.AcceptTcpClient(), s As NetworkStream = c.GetStream()
                                                     Dim buf(8191) As Byte
                                                     ' A single read of at most 8192 bytes drains the
                                                     ' request without parsing it. Any request gets the
                                                     ' same answer.
                                                     s.Read(buf, 0, buf.Length)
                                                     ' An empty body with Connection: close lets the
                                                     ' client finish as soon as the headers arrive.
                                                     Dim r As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: 0" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                                                     s.Write(r, 0, r.Length)
                                                 End Using
                                             Loop
                                         End Sub) With {.IsBackground = True}
        ' The thread is a background thread, so its endless accept loop does not keep the test
        ' process alive.
        hilo.Start()
        ' Every WebRequest that uses the default proxy, including the internet check, is now
        ' answered by the local listener.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & CType(proxy.LocalEndpoint, IPEndPoint).Port)
    End Sub

End Class
