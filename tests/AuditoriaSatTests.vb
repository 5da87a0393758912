Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq
Imports Xunit
Imports WelveTor

''' <summary>
''' Auditoría SAT (Parámetros, botón 8) against the Utilerias and stamping stand-ins, and the SAT catalogue lookups.
''' </summary>
Public Class AuditoriaSatTests
    Private Const RfcEmi As String = "ASA161214AB1"

    ''' <summary>
    ''' Issuer RFC written on every receipt these tests stamp. Limpiar_Timbrados deletes files by
    ''' matching it, and Auditoria puts it in mRfcEmisor, so the audit reads only these tests'
    ''' receipts.
    ''' </summary>
    Public Sub New()
        ' xUnit builds a new instance for each test, so the config file is rewritten and refreshed
        ' before every test in this class.
        Apuntar_Utilerias()
    End Sub

    ''' <summary>
    ''' The test assembly's config gets the program's Utilerias endpoints (WelveTor/src/App.config), on the port
    ''' the stand-in was started on (UTILERIAS_STUB_PORT).
    ''' </summary>
    Private Shared Sub Apuntar_Utilerias()
        Dim strCfg As String = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile
        Dim doc As XDocument = XDocument.Load(strCfg)
        ' Any serviceModel section already in the test config is dropped first, so running the
        ' tests again replaces it instead of adding a second copy.
        doc.Root.Elements("system.serviceModel").Remove()
        ' With UTILERIAS_STUB_PORT unset the port is 8089, and the Replace below then leaves each
        ' address as it was.
        Dim strPuerto As String = If(Environment.GetEnvironmentVariable("UTILERIAS_STUB_PORT"), "8089")
        Dim sm As XElement = XDocument.Load(Path.Combine(Raiz, "WelveTor", "src", "App.config")).Root.Element("system.serviceModel")
        For Each ep As XElement In sm.Descendants("endpoint")
            ' Only the ":8089/" part of an address changes: with port 9000, an address containing
            ' ":8089/svc" ends up with ":9000/svc".
            ep.SetAttributeValue("address", ep.Attribute("address").Value.Replace(":8089/", ":" & strPuerto & "/"))
        Next
        doc.Root.Add(sm)
        ' Saved over the running assembly's own config file. The sections read from it stay cached
        ' until the refresh below.
        doc.Save(strCfg)
        ' ConfigurationManager is found by name through reflection, so no compile-time reference
        ' to System.Configuration is needed.
        Dim cm As Type = Type.GetType("System.Configuration.ConfigurationManager, System.Configuration, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")
        For Each strSec As String In {"system.serviceModel/client", "system.serviceModel/bindings"}
            ' RefreshSection makes the next read of each section come from disk. Without it, the
            ' client would keep the endpoints cached before the rewrite.
            cm.GetMethod("RefreshSection").Invoke(Nothing, {strSec})
        Next
    End Sub

    ''' <summary>Drops what earlier runs stamped for this test's issuer from the stamping stand-in's folder.</summary>
    Private Shared Sub Limpiar_Timbrados()
        ' Only files that contain this class's issuer are removed, so receipts stamped by other
        ' test classes in the same folder are left alone.
        For Each strArc As String In Directory.GetFiles(SF_ConectorWS_TypeLib.Timbrar.Carpeta(), "*.xml")
            If File.ReadAllText(strArc).Contains(RfcEmi) Then
                File.Delete(strArc)
                ' File.Delete does not throw when the file is missing, so receipts never cancelled
                ' are handled too.
                File.Delete(Path.ChangeExtension(strArc, ".cancel"))
            End If
        Next
    End Sub

    ''' <summary>Stamps a receipt through the stamping connector, as payroll generation does; returns its UUID.</summary>
    Private Function Timbrar(strFolio As String, decTotal As Decimal) As String
        ' One file per folio, so every receipt has its own XML.
        Dim strXml As String = Path.Combine(Trabajo, "aud-" & strFolio & ".xml")
        Dim ns As XNamespace = "http://www.sat.gob.mx/cfd/4"
        ' Smallest Comprobante these tests need. Total is written in invariant culture (2750.5
        ' becomes "2750.5" whatever the locale). The receptor RFC takes the folio's last nine
        ' characters: "16001AUD16001" gives "REC1AUD16001".
        Dim comp As New XElement(ns + "Comprobante", New XAttribute("Version", "4.0"), New XAttribute("Serie", "N"),
            New XAttribute("Folio", strFolio), New XAttribute("Fecha", Now.ToString("yyyy-MM-ddTHH:mm:ss")),
            New XAttribute("Sello", "SELLO" & strFolio), New XAttribute("Total", decTotal.ToString(Globalization.CultureInfo.InvariantCulture)),
            New XElement(ns + "Emisor", New XAttribute("Rfc", RfcEmi), New XAttribute("Nombre", "EMPRESA DE PRUEBA")),
            New XElement(ns + "Receptor", New XAttribute("Rfc", "REC" & Right(strFolio, 9)), New XAttribute("Nombre", "EMPLEADO " & strFolio)))
        comp.Save(strXml)
        ' The connector returns XML text, and the first UUID element in it is taken. First throws
        ' if the reply has none.
        Return XElement.Parse(New SF_ConectorWS_TypeLib.TimbrarClass().timbrarCFDI("u", "p", strXml, False)).Descendants("UUID").First().Value
    End Function

    ''' <summary>Disposes a closed dialog on the UI thread, so that Mono's finalizer does not (it fails at unload).</summary>
    Private Shared Sub Soltar(f As Form)
        ' Does nothing for Nothing or for a form that is already disposed, so calling it twice is
        ' harmless.
        If f IsNot Nothing AndAlso Not f.IsDisposed Then f.Dispose()
    End Sub

    Private Shared Sub Liberar(f As Form)
        ' Runs Soltar through EnUi, so the disposal happens on the UI thread that created the
        ' form.
        EnUi(Sub() Soltar(f))
    End Sub

    Private Shared Function Campo(Of R)(o As Object, strNombre As String) As R
        ' Reads a private instance field by its exact name. GetField returns Nothing for an
        ' unknown name, so a renamed field fails here with a NullReferenceException.
        Return CType(o.GetType().GetField(strNombre, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o), R)
    End Function

    ''' <summary>The RTF option (NomPrm column 47) as Parámetros saves it: Entorno leaves it blank.</summary>
    Private Shared Sub Parametros_Guardados()
        Preparar()
        ' WHERE 1 = 0 returns only the schema. The column is chosen by position (index 47), so its
        ' name never has to be known.
        Dim strCol As String = Consulta(BDNom, "SELECT * FROM NomPrm WHERE 1 = 0").Columns(47).ColumnName
        ' Only blank values become '1', so a value already set is kept.
        Ejecutar(BDNom, "UPDATE NomPrm SET " & strCol & " = '1' WHERE " & strCol & " = ''")
    End Sub

    <Fact>
    Public Sub Auditoria_DesdeParametros_ListaLoNoRegistradoLoImprimeYLoCancela()
        Parametros_Guardados()
        Limpiar_Timbrados()
        ' Receipt registered in NomTim below (status 0). The audit must not list it or cancel it.
        Dim strReg As String = Timbrar("16001AUD16001", 1500D)
        ' Stamped but never registered: the one row the audit should list, with its total of
        ' 2750.5.
        Dim strNoReg As String = Timbrar("16002AUD16001", 2750.5D)
        ' A third receipt on the same issuer. The asserts expect it in the folio count (3) but not
        ' in the listed rows.
        Timbrar("AUD1600", 10D)
        Insertar(BDNom, "NomTim", "NomTim_Fol", "AUD16001", "NomTim_Emp", "16001", "NomTim_FeUuid", strReg, "NomTim_FeSta", "0")
        Dim filas As DataTable = Nothing, rep As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Dim strFolios As String = "", bolCanc As Boolean
        ' Every answer queued in Respuestas is used by the program's message boxes in order, so
        ' each queued answer must match a prompt the action triggers.
        Auditoria(Sub(a)
                      ' Leer (a hidden button) first lists the same receipts that the audit then reads again.
                      TablasConceptosTests.Llamar(a.btnLeer, "OnClick", EventArgs.Empty)
                      Respuestas.Enqueue("Yes")
                      a.btnAudit.PerformClick()
                      strFolios = a.lblFolios.Text
                      ' The grid's private view is copied to a table while the dialog is still
                      ' open.
                      filas = Campo(Of DataView)(a, "davCdx").ToTable()
                      bolCanc = a.btnCanc.Enabled
                      ' Button 4 prints the current listing, and the report is captured for the
                      ' asserts below.
                      rep = ConfiguracionTests.Dentro(Of frmNom_ImpReportes)(Sub() Pulsar(a.tbaPrincipal, 4), Sub(r) Assert.NotNull(r.Reporte)).Reporte
                      ' "Yes" confirms the cancellation, and "OK" closes the message with the
                      ' count of cancelled receipts.
                      Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK")
                      a.btnCanc.PerformClick()
                  End Sub)
        Assert.Equal("3", strFolios)
        Assert.True(bolCanc)
        Assert.Equal({strNoReg}, filas.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("aUuid"))).ToArray())
        Assert.Equal(2750.5D, CDec(filas.Rows(0)("aTot")))
        Assert.Equal("16002AUD16001", CStr(filas.Rows(0)("aFol")))
        Assert.Equal(1, rep.DataSourceTable.Rows.Count)
        Assert.Equal("RECIBOS TIMBRADOS EN EL SAT QUE NO ESTAN REGISTRADAS EN CONTABILIDAD", CStr(rep.DataDefinition.ParameterFields("Msg").CurrentValue))
        ' A cancellation leaves a file named by the UUID with a .cancel extension, so the
        ' unregistered receipt has one and the registered one must not.
        Assert.True(File.Exists(Path.Combine(SF_ConectorWS_TypeLib.Timbrar.Carpeta(), strNoReg & ".cancel")))
        Assert.False(File.Exists(Path.Combine(SF_ConectorWS_TypeLib.Timbrar.Carpeta(), strReg & ".cancel")))
        Assert.True(Mostrado("Fueron cancelados 1 recibos."))
        ' The cancellation is logged in NomSeguridad as type 'B', with the folio at the start of
        ' the action text.
        Assert.Equal(1, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomSeguridad WHERE NomSeguridad_Tip = 'B' AND NomSeguridad_Act LIKE @p0", "Baja exitosa auditoria Sat: Folio 16002AUD16001%")))
    End Sub

    ''' <summary>Opens the audit from Parámetros (button 8) for yesterday to tomorrow and runs accion on it.</summary>
    Private Shared Function Auditoria(accion As Action(Of frmNom_AuditoriaSat)) As frmNom_AuditoriaSat
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' This test's issuer in place of the company's (NomPrm), so that only its own receipts are read.
        mRfcEmisor = RfcEmi
        Dim aud As frmNom_AuditoriaSat = Nothing
        ' The parameters window is disposed on the UI thread once the audit dialog it opened has
        ' closed.
        Liberar(Abrir(Of frmNom_ManParametros)(Sub() m.mnuManPar.PerformClick(),
            Sub(p)
                ' Answers the prompt that button 8 shows before the audit opens.
                Respuestas.Enqueue("Yes")
                aud = ConfiguracionTests.Dentro(Of frmNom_AuditoriaSat)(Sub() Pulsar(p.tbaPrincipal, 8),
                    Sub(a)
                        ' As the picker gives them: no Kind.
                        a.dtpInicial.Value = New Date(Today.Year, Today.Month, Today.Day).AddDays(-1)
                        ' Yesterday to tomorrow covers every receipt stamped with Now during the
                        ' test, whatever the time of day.
                        a.dtpFinal.Value = New Date(Today.Year, Today.Month, Today.Day).AddDays(1)
                        accion(a)
                    End Sub)
            End Sub))
        ' aud stays Nothing if button 8 never opened the audit dialog.
        Assert.NotNull(aud)
        Return aud
    End Function

    <Fact>
    Public Sub Auditoria_LeerFolios_PideTodasLasPaginasYSumaLosCancelados()
        Parametros_Guardados()
        Limpiar_Timbrados()
        Dim lst As New List(Of String)
        For i As Integer = 1 To 3
            ' Folios 16001AUD16002 to 16003AUD16002 with totals 100, 200 and 300. These three
            ' UUIDs are the rows expected in the listing.
            lst.Add(Timbrar("1600" & i & "AUD16002", 100D * i))
        Next
        Timbrar("AUD1600", 10D)
        ' Fecha has whole seconds, so the pause gives the receipt stamped next a later time than
        ' all the ones before it.
        Threading.Thread.Sleep(1100)
        Dim strCan As String = Timbrar("16009AUD16002", 999D)
        ' Cancels it with reason "02" appended after "|". The audit must count it and add its 999
        ' to the cancelled total, but not list it.
        Call New SF_ConectorWS_TypeLib.TimbrarClass().cancelar("u", "p", "", "", "", strCan & "|02", False)
        Dim uuids() As String = Nothing, strFolios As String = "", strCanc As String = ""
        Auditoria(Sub(a)
                      ' A limit of 2 per read makes the five stamped receipts take three reads, so
                      ' the totals prove every page was requested.
                      a.GetType().GetField("intLimite", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(a, 2)
                      Respuestas.Enqueue("Yes")
                      a.btnAudit.PerformClick()
                      ' Sorted on both sides, because the order of the listed rows is not what is
                      ' being checked.
                      uuids = Campo(Of DataView)(a, "davCdx").ToTable().Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("aUuid"))).OrderBy(Function(x) x).ToArray()
                      strFolios = a.lblFolios.Text
                      strCanc = a.lblTotCanc.Text
                  End Sub)
        Assert.Equal(lst.OrderBy(Function(x) x).ToArray(), uuids)
        ' 3 + the AUD1600 receipt + the cancelled one = 5 folios read.
        Assert.Equal("5", strFolios)
        ' Formatted with the current culture, as the label shows it.
        Assert.Equal(999D.ToString("C2"), strCanc)
    End Sub

    <Fact>
    Public Sub Auditoria_RecibosGenerados_ListaLosNoTimbradosConSuNeto()
        Parametros_Guardados()
        Insertar(BDNom, "NomGpo", "NomGpo_Cve", "16", "NomGpo_Des", "AUDITORIA")
        ' The payroll folio the generated-receipts check reads, with status '1'.
        Insertar(BDNom, "NomPno", "NomPno_Fol", "AUD16003", "NomPno_Sta", "1")
        For Each strEmp As String In {"16031", "16032"}
            Insertar(BDNom, "NomEmp", "NomEmp_Cve", strEmp, "NomEmp_Rfc", "RFC" & strEmp, "NomEmp_Nom", "NOMBRE", "NomEmp_ApePat", "PATERNO", "NomEmp_ApeMat", "M" & strEmp, "NomEmp_Gpo", "16")
            ' Type 0 adds 12500 and type 1 subtracts 2300, which gives the net of 10200 asserted
            ' for 16032.
            Insertar(BDNom, "NomNom", "NomNom_FolNom", "AUD16003", "NomNom_Emp", strEmp, "NomNom_Tip", "0", "NomNom_Sta", "1", "NomNom_Ext", 12500D)
            Insertar(BDNom, "NomNom", "NomNom_FolNom", "AUD16003", "NomNom_Emp", strEmp, "NomNom_Tip", "1", "NomNom_Sta", "1", "NomNom_Ext", 2300D)
        Next
        ' Only 16031 is stamped (random UUID), so 16032 is the one generated receipt left without
        ' a stamp.
        Insertar(BDNom, "NomTim", "NomTim_Fol", "AUD16003", "NomTim_Emp", "16031", "NomTim_FeUuid", Guid.NewGuid().ToString(), "NomTim_FeSta", "0")
        Limpiar_Timbrados()
        ' A SAT receipt missing from the books. The generated-receipts listing must not include
        ' it.
        Dim strSat As String = Timbrar("16033AUD16003", 700D)
        Dim filas As DataTable = Nothing, rep As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing, bolCanc As Boolean = True
        Auditoria(Sub(a)
                      ' Leer (a hidden button) first lists a SAT receipt missing from the books.
                      TablasConceptosTests.Llamar(a.btnLeer, "OnClick", EventArgs.Empty)
                      Respuestas.Enqueue("Yes")
                      ' Button 6 runs the check in the other direction, books against SAT, after
                      ' its prompt is answered "Yes".
                      Pulsar(a.tbaPrincipal, 6)
                      filas = Campo(Of DataView)(a, "davCdx").ToTable()
                      bolCanc = a.btnCanc.Enabled
                      rep = ConfiguracionTests.Dentro(Of frmNom_ImpReportes)(Sub() Pulsar(a.tbaPrincipal, 4), Sub(r) Assert.NotNull(r.Reporte)).Reporte
                  End Sub)
        ' Only this folio's rows are checked, since other data in the database can add rows of its
        ' own.
        Dim mias = filas.Rows.Cast(Of DataRow)().Where(Function(r) CStr(r("aFol")) = "AUD16003").ToList()
        Assert.Equal({"16032"}, mias.Select(Function(r) CStr(r("aEmp")).Trim).ToArray())
        Assert.Equal(10200D, CDec(mias(0)("aTot")))
        Assert.Equal("RFC16032", CStr(mias(0)("aRfcRec")))
        Assert.Equal("NOMBRE PATERNO M16032", CStr(mias(0)("aNomRec")))
        ' Cancel stays disabled here: rows not stamped have nothing in SAT to cancel.
        Assert.False(bolCanc)
        Assert.DoesNotContain(strSat, filas.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("aUuid"))))
        Assert.Equal(filas.Rows.Count, rep.DataSourceTable.Rows.Count)
        Assert.Equal("RECIBOS GENERADOS EN CONTABILIDAD QUE NO ESTAN TIMBRADOS EN EL SAT", CStr(rep.DataDefinition.ParameterFields("Msg").CurrentValue))
    End Sub

    <Fact>
    Public Sub Auditoria_TodoRegistrado_TerminaSinDiferencias()
        Parametros_Guardados()
        Limpiar_Timbrados()
        Dim strUuid As String = Timbrar("16004AUD16004", 500D)
        Insertar(BDNom, "NomTim", "NomTim_Fol", "AUD16004", "NomTim_Emp", "16004", "NomTim_FeUuid", strUuid, "NomTim_FeSta", "0")
        Dim bolCanc As Boolean = True, intFilas As Integer = -1
        Auditoria(Sub(a)
                      ' "Yes" starts the audit, and "OK" closes the message saying both sides
                      ' match.
                      Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK")
                      a.btnAudit.PerformClick()
                      bolCanc = a.btnCanc.Enabled
                      intFilas = Campo(Of DataView)(a, "davCdx").Count
                  End Sub)
        Assert.True(Mostrado("Si coinciden los recibos en SAT vs contabilidad."))
        Assert.False(bolCanc)
        Assert.Equal(0, intFilas)
    End Sub


    <Fact>
    Public Sub CatalogoEstados_DesdeCiudades_FiltraImprimeYDevuelveLaClave()
        Dim m As frmNom_MenuPrincipal = Sesion()
        modStaRep = 0
        Dim rep As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Dim strEdo As String = "", strLbl As String = "", strOtra As String = ""
        Liberar(Abrir(Of frmNom_AltaCiudades)(Sub() m.mnuAltCiud.PerformClick(),
            Sub(c)
                ConfiguracionTests.Dentro(Of frmNom_ConsultarCatalogosSat2)(Sub() c.ConsultarEstadosToolStripMenuItem.PerformClick(),
                    Sub(f)
                        ' "Baja" matches the two Baja California states, which the report must
                        ' list as BCN and BCS in that order.
                        f.txtNombre.Text = "Baja"
                        ' Button 6 prints the filtered catalogue. Button 4 then returns the first
                        ' row's key to the cities window.
                        rep = ConfiguracionTests.Dentro(Of frmNom_ImpReportes)(Sub() Pulsar(f.tbaPrincipal, 6), Sub(r) Assert.NotNull(r.Reporte)).Reporte
                        Pulsar(f.tbaPrincipal, 4)
                    End Sub)
                strEdo = c.cstrNombreEstado.Text
                strLbl = c.lblEdo.Text
                c.cstrNombreEstado.Text = "JAL"
                ' The catalogue is closed without choosing, so the key typed before it (JAL) must
                ' stay.
                ConfiguracionTests.Dentro(Of frmNom_ConsultarCatalogosSat2)(Sub() c.ConsultarEstadosToolStripMenuItem.PerformClick(), Sub(f) f.Close())
                strOtra = c.cstrNombreEstado.Text
            End Sub))
        Assert.Equal("cyrCatalogoSat2", rep.ReportName())
        Assert.Equal({"BCN", "BCS"}, rep.DataSourceTable.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("aCve"))).ToArray())
        Assert.Equal("ESTADOS", CStr(rep.DataDefinition.ParameterFields("Titulo").CurrentValue))
        Assert.Equal("BCN", strEdo)
        Assert.Equal("Baja California", strLbl)
        Assert.Equal("JAL", strOtra)
    End Sub

    <Fact>
    Public Sub CatalogosSat_DesdeEmpleadosConceptosYBancos_DevuelvenLaClave()
        Dim m As frmNom_MenuPrincipal = Sesion()
        modStaRep = 0
        Dim strReg As String = "", strCon As String = "", strBan As String = ""
        Dim rep As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Liberar(Abrir(Of frmNom_AltaEmpleados)(Sub() m.mnuAltEmp.PerformClick(),
            Sub(e)
                ConfiguracionTests.Dentro(Of frmNom_ConsultarCatalogosSat)(Sub() e.ConsultarTipoRegimenToolStripMenuItem.PerformClick(),
                    Sub(f)
                        ' The filter "Jubil" leaves the retirement regime, whose key 03 is
                        ' returned to txtTipReg.
                        f.txtNombre.Text = "Jubil"
                        Pulsar(f.tbaPrincipal, 4)
                    End Sub)
                strReg = e.txtTipReg.Text
            End Sub))
        Liberar(Abrir(Of frmNom_AltaConceptos)(Sub() m.mnuAltConIngDed.PerformClick(),
            Sub(c)
                ' Index 0 picks the tab whose SAT catalogue prints as cyrPercepcionesSat, as
                ' asserted below.
                c.cmbTab.SelectedIndex = 0
                ConfiguracionTests.Dentro(Of frmNom_ConsultarConSat)(Sub() c.ConsultarConceptosSATToolStripMenuItem.PerformClick(),
                    Sub(f)
                        f.txtNombre.Text = "Gratificación"
                        rep = ConfiguracionTests.Dentro(Of frmNom_ImpReportes)(Sub() Pulsar(f.tbaPrincipal, 6), Sub(r) Assert.NotNull(r.Reporte)).Reporte
                        Pulsar(f.tbaPrincipal, 4)
                    End Sub)
                strCon = c.txtCveSat.Text
            End Sub))
        Liberar(Abrir(Of frmNom_AltaBancos)(Sub() m.mnuAltaBancos.PerformClick(),
            Sub(b)
                ConfiguracionTests.Dentro(Of frmNom_ConsultarBcoSat)(Sub() b.ConsultarBancosSATToolStripMenuItem.PerformClick(),
                    Sub(f)
                        ' The filter leaves one bank, whose SAT key 009 is returned to txtCveSat.
                        f.txtNombre.Text = "BANOBRAS"
                        Pulsar(f.tbaPrincipal, 4)
                    End Sub)
                strBan = b.txtCveSat.Text
            End Sub))
        Assert.Equal("03", strReg)
        Assert.Equal("002", strCon)
        Assert.Equal("cyrPercepcionesSat", rep.ReportName())
        Assert.Equal(1, rep.DataSourceTable.Rows.Count)
        Assert.Equal("009", strBan)
    End Sub

End Class
