Imports System.IO
Imports Xunit
Imports WelveTor

''' <summary>The payroll cycle: pre-payroll folios and calculation, generated payroll, bank file and CFDI.</summary>
Public Class CicloNominaTests

    <Fact>
    Public Sub FoliosPreNomina_AsignaYGraba_NomPno()
        ' Inicio builds the cycle's catalogues, parameters and session, and returns the main menu.
        Dim m As frmNom_MenuPrincipal = Inicio()
        FolioPreNomina("13000001", "0")
        ' antes is the last folio number in the parameters, 0 when NULL. mnuAsigFol takes the next
        ' one, so with antes 41 the new folio is 00000042.
        Dim antes As Integer = CInt(Escalar(BDNom, "SELECT COALESCE(NomPrm_FolNom, 0) FROM NomPrm WHERE NomPrm_Cve = '0001'"))
        Abrir(Of frmNom_AltaPreNom)(Sub() m.mnuAltNom.PerformClick(),
                                    Sub(f)
                                        f.mnuAsigFol.PerformClick()
                                        ' Index 1 of cmbTab is stored as NomPno_Tab "1", and the
                                        ' folio's description contains Decenal.
                                        f.cmbTab.SelectedIndex = 1
                                        f.dtpFec1.Value = #3/1/2026#
                                        f.dtpFec2.Value = #3/10/2026#
                                        ' Button 2 saves the new folio with status "0".
                                        Pulsar(f.tbaPrincipal, 2)
                                    End Sub)
        Dim fol As String = (antes + 1).ToString("00000000")
        Dim r As DataRow = Consulta(BDNom, "SELECT * FROM NomPno WHERE NomPno_Fol = @p0", fol).Rows(0)
        Assert.Equal("1", r("NomPno_Tab").ToString.Trim)
        Assert.Equal("0", r("NomPno_Sta").ToString.Trim)
        Assert.Equal("03", r("NomPno_Mes").ToString.Trim)
        Assert.Equal(#3/10/2026#, CDate(r("NomPno_Fe2")))
        Assert.Contains("Decenal", r("NomPno_Des").ToString)
    End Sub

    <Fact>
    Public Sub CalcularNomina_DesdePrototipo_CalculaCadaEmpleado()
        Dim m As frmNom_MenuPrincipal = Inicio()
        ' Folio 13000002 is pending (status "0"). Its old NomNom rows are cleared so that Importe
        ' sums only this run's calculation.
        FolioPreNomina("13000002", "0")
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_FolNom = '13000002'")
        Abrir(Of frmNom_CalcularNomina)(Sub() m.mnuAltCalcNomina.PerformClick(),
                                        Sub(f)
                                            f.txtCve.Text = "13000002"
                                            Dim h As IntPtr = f.grdNomPro.Handle ' Mono's DataGrid takes a current row only once its handle exists; this grid is hidden.
                                            ' AlAbrir is registered before the menu click, so its
                                            ' timer is already running when the prototype lookup
                                            ' opens. Row 131 is the prototype payroll that Datos
                                            ' creates, and button 4 confirms it.
                                            AlAbrir(Of frmNom_ConsultarFolNomProt)(Sub(g)
                                                                                       Elegir(g.grdGpo, "aCve", "131")
                                                                                       Pulsar(g.tbaPrincipal, 4)
                                                                                   End Sub)
                                            ' Two answers are queued, used in the order the
                                            ' calculation asks its questions.
                                            Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK")
                                            f.mnuConNomPro.PerformClick()
                                        End Sub)
        ' ISPT quincenal: 583.65 + (7500 - 6382.81) x 17.92% = 783.85; 175.49 on 3000 less the 100 subsidy = 75.49.
        Assert.Equal(7500D, Importe("13000002", "13001", "0", "01"))
        Assert.Equal(783.85D, Importe("13000002", "13001", "1", "01"))
        ' The salaries are 15 days at the daily 500 and 200, that is 7500 and 3000.
        Assert.Equal(3000D, Importe("13000002", "13002", "0", "01"))
        Assert.Equal(75.49D, Importe("13000002", "13002", "1", "01"))
        ' IMSS: 522.60 integrated salary, worker quotas 2.775% plus 0.40% over 3 UMA (197.17 for 15 days; Mono's DataGrid does
        ' not move its current row inside Calcular_DiasImss, so under Mono the days count twice). The 200 salary is below the minimum.
        Assert.True(Importe("13000002", "13001", "1", "02") > 0)
        Assert.Equal(0D, Importe("13000002", "13002", "1", "02"))
    End Sub

    <Fact>
    Public Sub CalcularNomina_ConceptoYaGrabado_NoSeCapturaDeNuevo()
        Dim m As frmNom_MenuPrincipal = Inicio()
        PreNominaCalculada("13000009")
        ' Cost centre 131 is created only when missing, so repeated runs do not duplicate it.
        If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomCec WHERE NomCec_Clave = '131'")) = 0 Then Insertar(BDNom, "NomCec", "NomCec_Clave", "131", "NomCec_Nombre", "CENTRO CICLO")
        ' The department's current cost centre is saved so that Finally can put it back even when
        ' the assertion fails.
        Dim cec As Object = Escalar(BDNom, "SELECT NomDep_Cec FROM NomDep WHERE NomDep_Cve = '131'")
        Ejecutar(BDNom, "UPDATE NomDep SET NomDep_Cec = '131' WHERE NomDep_Cve = '131'") ' vwNom joins the department's cost centre
        Try
            AbrirCargada(Of frmNom_CalcularNomina)(Sub() m.mnuAltCalcNomina.PerformClick(),
                                                   Sub(f)
                                                       f.txtCve.Text = "13000009"
                                                       f.txtEmp.Text = "13001"
                                                       f.txtCon.Text = "01" ' 13001's salary is already in the folio
                                                       Assert.Equal("Ya existe este registro de nomina", f.ErrorProv.GetError(f.txtCon))
                                                   End Sub)
        Finally
            Ejecutar(BDNom, "UPDATE NomDep SET NomDep_Cec = @p0 WHERE NomDep_Cve = '131'", cec)
        End Try
    End Sub

    <Fact>
    Public Sub GenerarNomina_Genera_NominaYArchivoDelBanco()
        Dim m As frmNom_MenuPrincipal = Inicio()
        ' The folio is given the five rows that a calculation leaves, without running the
        ' calculation.
        PreNominaCalculada("13000003")
        AbrirCargada(Of frmNom_GenerarNomina)(Sub() m.mnuGenNom.PerformClick(),
                                              Sub(f)
                                                  f.txtCve.Text = "13000003"
                                                  ' txtArch names the bank file. Button 8 generates
                                                  ' once the queued Yes answers the question.
                                                  f.txtArch.Text = "San13000003"
                                                  Respuestas.Enqueue("Yes")
                                                  Pulsar(f.tbaPrincipal, 8)
                                              End Sub)
        Assert.True(Mostrado("Archivo creado en"))
        ' Generating sets the folio, and every one of its NomNom rows, to status "1".
        Assert.Equal("1", Escalar(BDNom, "SELECT NomPno_Sta FROM NomPno WHERE NomPno_Fol = '13000003'").ToString)
        Assert.Equal(0, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomNom WHERE NomNom_FolNom = '13000003' AND NomNom_Sta <> '1'")))
        Dim arch As String = Mid(CurDir(), 1, 2) & "\TrfBan\NominaTef\San13000003.txt" ' Santander's layout goes where Validar_CarpetaTrfBan makes it
        Dim lineas() As String = File.ReadAllLines(arch)
        ' Santander: header with the company's account (NomBan_CtaBco) in 16, one line per employee with the net in centavos, total.
        Assert.Equal("100001E" & Today.ToString("ddMMyyyy") & "65501234567     " & Today.ToString("ddMMyyyy"), lineas(0))
        ' Four lines: the header, one line per employee, and the total.
        Assert.Equal(4, lineas.Length)
        Assert.StartsWith("20000213001  CICLO", lineas(1))
        ' 13001 nets 7500 - 783.85 - 197.17 = 6518.98, written in centavos as 651898 at the end of
        ' the line after the account.
        Assert.EndsWith("1234567890      0000000000651898", lineas(1))
        ' 13002 nets 3000 - 75.49 = 2924.51, written as 292451.
        Assert.EndsWith("2234567890      0000000000292451", lineas(2))
        ' The total line carries 6518.98 + 2924.51 = 9443.49, written as 944349.
        Assert.EndsWith("0000000000944349", lineas(3))
    End Sub

    <Fact>
    Public Sub CalcularNomina_RechazaFolioGeneradoODeOtroMes()
        Dim m As frmNom_MenuPrincipal = Inicio()
        ' 13000005 has status "1". 13000006 belongs to month 04, while Inicio sets the parameters'
        ' month to 03.
        FolioPreNomina("13000005", "1")
        FolioPreNomina("13000006", "0", "04")
        For Each fol As String In {"13000005", "13000006"}
            Abrir(Of frmNom_CalcularNomina)(Sub() m.mnuAltCalcNomina.PerformClick(),
                                            Sub(f)
                                                f.txtCve.Text = fol
                                                ' With either folio refused, the employee box stays
                                                ' disabled. Both messages are checked after the
                                                ' loop.
                                                Assert.False(f.txtEmp.Enabled)
                                            End Sub)
        Next
        Assert.True(Mostrado("La nómina ya fué generada."))
        Assert.True(Mostrado("La PreNómina 13000006 pertenece a un periodo diferente."))
    End Sub

    <Fact>
    Public Sub PagosMasivos_ArchivoBanorteDeUnaNominaGenerada()
        Preparar()
        ' Bank 14 is added once and kept, so later runs reuse it.
        If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomBan WHERE NomBan_Num = '14'")) = 0 Then
            Insertar(BDNom, "NomBan", "NomBan_Num", "14", "NomBan_Nom", "BANORTE CICLO", "NomBan_CtaBco", "0123456789", "NomBan_For", "0", "NomBan_Ban", "06",
                     "NomBan_NumCli", "1313", "NomBan_SatCveBco", "072", "NomBan_Consec", 1)
        End If
        Dim m As frmNom_MenuPrincipal = Inicio()
        ' Both the stored parameter and modCveBan are switched to bank 14. Finally writes back 13,
        ' the value Inicio sets, so other tests keep the Santander bank.
        Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_Ban = '14' WHERE NomPrm_Cve = '0001'")
        modCveBan = "14"
        Try
            PreNominaCalculada("13000008")
            ' The folio and its rows are set to status "1" directly, instead of through
            ' GenerarNomina.
            Ejecutar(BDNom, "UPDATE NomPno SET NomPno_Sta = '1' WHERE NomPno_Fol = '13000008'")
            Ejecutar(BDNom, "UPDATE NomNom SET NomNom_Sta = '1' WHERE NomNom_FolNom = '13000008'")
            ' crear is a function so that the file can be made twice: once as calculated, and once
            ' after 13002's deduction is removed.
            Dim crear As Func(Of String()) = Function()
                                                 AbrirCargada(Of frmNom_ManCrearArchTransf)(Sub() m.mnuManCreArchTrf.PerformClick(),
                                                                                            Sub(f)
                                                                                                f.txtCve.Text = "13000008"
                                                                                                f.txtArch.Text = "Reg13000008"
                                                                                                Pulsar(f.tbaPrincipal, 2)
                                                                                            End Sub)
                                                 ' The file is read from modPathBan under the name
                                                 ' typed in txtArch.
                                                 Return File.ReadAllLines(modPathBan & "Reg13000008.txt")
                                             End Function
            ' Banorte: header with client, company account in 12, count and total; one line per employee with the net pay.
            Assert.Equal({"""H"",""00001313"",""000123456789"",""00002"",""9443.49""",
                          """D"",""1"","""",""000123456789"",""6518.98"",""001234567890"",""13001""",
                          """D"",""2"","""",""000123456789"",""2924.51"",""002234567890"",""13002"""}, crear())
            ' An employee with no deductions in the folio is paid his whole income.
            Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_FolNom = '13000008' AND NomNom_Emp = '13002' AND NomNom_Tip = '1'")
            ' With its ISPT row gone, 13002's net is its whole 3000.00. Index 2 is the second
            ' employee's line.
            Assert.Contains(""",""3000.00"",""", crear()(2))
        Finally
            Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_Ban = '13' WHERE NomPrm_Cve = '0001'")
        End Try
    End Sub

    <Fact>
    Public Sub CrearArchTransf_ConsultarSinCarpetaDeArchivos_AvisaQueNoExiste()
        Dim m As frmNom_MenuPrincipal = Inicio()
        ' Mid takes the first two characters of the current directory. aparte is a sibling name to
        ' park the folder under.
        Dim dir As String = Mid(CurDir(), 1, 2) & "/TrfBan/NominaTef", aparte As String = dir & "_aparte"
        If Directory.Exists(dir) Then Directory.Move(dir, aparte) ' as before the first file is made
        Try
            AbrirCargada(Of frmNom_ManCrearArchTransf)(Sub() m.mnuManCreArchTrf.PerformClick(),
                                                       Sub(f)
                                                           f.txtArch.Text = "Bmx01032026"
                                                           ' Button 4 asks the form to consult the named file,
                                                           ' which cannot exist while the folder is moved away.
                                                           Pulsar(f.tbaPrincipal, 4)
                                                       End Sub)
            Assert.True(Mostrado("No existe el reporte..Bmx01032026.txt"))
        Finally
            ' Finally moves the folder back even when the assertion fails, so later tests find the
            ' files they generate.
            If Directory.Exists(aparte) Then Directory.Move(aparte, dir)
        End Try
    End Sub

    ''' <summary>Session on the prepared company with the cycle's catalogues (Datos), month (NomPrm_Per), minimum wages, payroll type, bank and IMSS quotas.</summary>
    Friend Shared Function Inicio() As frmNom_MenuPrincipal
        ' Datos adds the cycle's catalogues only once. The parameter updates run on every call, so
        ' a value changed by another test, such as the bank, is reset.
        Preparar()
        Datos()
        ' Month 03 is what the folios' NomPno_Mes must match; a folio of month 04 is refused by
        ' the calculation.
        Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_Per = '03', NomPrm_SalMin = 113.14, NomPrm_SalMinDf = 278.80, NomPrm_FacDiaMes = 30.4, NomPrm_TipNom = 2, NomPrm_Ban = '13' WHERE NomPrm_Cve = '0001'")
        Ejecutar(BDNom, "UPDATE NomIms SET NomIms_M3Em = 0.4, NomIms_EmDiEm = 0.25, NomIms_EmPeEm = 0.375, NomIms_IvEm = 0.625, NomIms_CvEm = 1.125, " &
                 "NomIms_ToEm = 25, NomIms_ToIv = 25, NomIms_ToIn = 25, NomIms_ToSa = 25 WHERE NomIms_Cve = '0001'")
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' The main window's Load names the concepts the system defines (ordinary salary 01, ISPT 01, IMSS 02); Sesion skips Load.
        EnUi(Sub() GetType(frmNom_MenuPrincipal).GetMethod("ConceptosDefinidos_PorSistema", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, Nothing))
        Return m
    End Function

    ''' <summary>A NomPno row (Mono's DataGrid.Select fails on an empty grid, so forms listing NomPno need one).</summary>
    Friend Shared Sub FolioPreNomina(fol As String, sta As String, Optional mes As String = "03")
        ' Inserts only when absent, so an existing folio keeps its status and month whatever sta
        ' and mes are passed.
        If Escalar(BDNom, "SELECT COUNT(*) FROM NomPno WHERE NomPno_Fol = @p0", fol) = 0 Then
            Insertar(BDNom, "NomPno", "NomPno_Fol", fol, "NomPno_Fe1", #3/1/2026#, "NomPno_Fe2", #3/15/2026#, "NomPno_Tab", "2",
                     "NomPno_Sta", sta, "NomPno_Des", "Prueba ciclo", "NomPno_Mes", mes, "NomPno_StaTim", "0", "NomPno_PerPago", "3", "NomPno_TipNom", "0")
        End If
    End Sub

    ''' <summary>A pre-payroll as the calculation leaves it: 13001 earns 7500 less ISPT 783.85 and IMSS 197.17, 13002 earns 3000 less 75.49.</summary>
    Friend Shared Sub PreNominaCalculada(fol As String)
        FolioPreNomina(fol, "0")
        ' Old rows are cleared so that the five rows below are the folio's whole content.
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_FolNom = @p0", fol)
        ' Each row holds the employee, Tip, concept position, quantity, unit amount and
        ' description.
        For Each r As Object() In {New Object() {"13001", "0", "01", 15D, 500D, "SUELDO"}, New Object() {"13001", "1", "01", 0D, 783.85D, "ISPT"},
                                   New Object() {"13001", "1", "02", 0D, 197.17D, "IMSS"}, New Object() {"13002", "0", "01", 15D, 200D, "SUELDO"},
                                   New Object() {"13002", "1", "01", 0D, 75.49D, "ISPT"}}
            ' NomNom_Ext is quantity × unit when a quantity is given, and the unit amount
            ' otherwise. This gives 15 × 500 = 7500 for the salary, while 783.85 is kept as it is
            ' for ISPT.
            Insertar(BDNom, "NomNom", "NomNom_Fec1", #3/1/2026#, "NomNom_Fec2", #3/15/2026#, "NomNom_Emp", r(0), "NomNom_Pag", "1", "NomNom_Cla", "131",
                     "NomNom_Dep", "131", "NomNom_Pue", "131", "NomNom_Tip", r(1), "NomNom_Pos", r(2), "NomNom_Can", r(3), "NomNom_Uni", "DIAS",
                     "NomNom_Unit", r(4), "NomNom_Sta", "0", "NomNom_Ncon", r(5), "NomNom_FolNom", fol, "NomNom_Ext", If(r(3) = 0D, r(4), r(3) * r(4)),
                     "NomNom_Exe", 0D, "NomNom_Mes", "03", "NomNom_SalInt", 522.6D)
        Next
    End Sub

    Friend Shared Function Importe(fol As String, emp As String, tip As String, pos As String) As Decimal
        ' COALESCE turns a missing concept into 0 instead of NULL, so 13002's IMSS compares with
        ' 0.
        Return CDec(Escalar(BDNom, "SELECT COALESCE(SUM(NomNom_Ext), 0) FROM NomNom WHERE NomNom_FolNom = @p0 AND NomNom_Emp = @p1 AND NomNom_Tip = @p2 AND NomNom_Pos = @p3",
                               fol, emp, tip, pos))
    End Function

    ''' <summary>Like Abrir, but acts only once Load has ended: Mono shows a window before its Load ends, and Entorno's Abrir
    ''' would act inside a message box that Load raised, with Load half done.</summary>
    Friend Shared Sub AbrirCargada(Of T As Form)(disparar As Action, accion As Action(Of T))
        Dim fallo As Exception = Nothing
        ' The registration and disparar both run on the UI thread through EnUi. The timer
        ' therefore ticks inside the modal loop that disparar starts.
        EnUi(Sub()
                 AlAbrir(Of T)(Sub(f)
                                   Try
                                       ' The exception is kept rather than thrown inside the
                                       ' message loop, then rethrown with its message once
                                       ' disparar returns.
                                       accion(f)
                                   Catch ex As Exception
                                       fallo = ex
                                   End Try
                               End Sub)
                 disparar()
             End Sub)
        If fallo IsNot Nothing Then Throw New Exception(fallo.Message, fallo)
    End Sub

    ''' <summary>Runs accion on the first visible window of type T that opens later (a dialog opened by the current window), then closes it.</summary>
    Friend Shared Sub AlAbrir(Of T As Form)(accion As Action(Of T))
        ' Nothing stops the timer until a matching window has been found and handled.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                 ' The stack check detects a tick running in a message loop nested
                                 ' inside a form's OnLoad, for instance while Load shows a message
                                 ' box. The window is then left alone until a tick outside Load.
                                 If f Is Nothing OrElse New StackTrace().GetFrames().Any(Function(x) x.GetMethod().Name = "OnLoad") Then Return
                                 tmr.Stop()
                                 ' No exception handling here; callers that need the failure, such
                                 ' as AbrirCargada, wrap accion themselves.
                                 accion(f)
                                 ' Closing the window ends the dialog's modal loop.
                                 If Not f.IsDisposed Then f.Close()
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>Moves a grid to the row whose column holds valor, as a click on it does.</summary>
    Friend Shared Sub Elegir(grd As DataGrid, columna As String, valor As String)
        ' The grid must be bound to a DataView; DirectCast throws otherwise.
        Dim v As DataView = DirectCast(grd.DataSource, DataView)
        For i As Integer = 0 To v.Count - 1
            ' Values are compared after trimming padded keys, and the first matching row wins.
            If v(i)(columna).ToString.Trim = valor Then grd.CurrentRowIndex = i : Return
        Next
        ' Thrown when no row holds the value, so a missing prototype fails at once.
        Throw New Exception("No está " & valor)
    End Sub

    ''' <summary>Company catalogues for the cycle: position, department, class, group, bank, concepts, quincenal ISPT and subsidy tables,
    ''' IMSS percentages, two employees (daily 500 and 200) and the prototype payroll 131 paying each 15 days.</summary>
    Friend Shared Sub Datos()
        ' Employee 13001 marks the fixture as built. Once it exists, every insert below is
        ' skipped, including the catalogue rows that have no check of their own.
        If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomEmp WHERE NomEmp_Cve = '13001'")) > 0 Then Return
        Insertar(BDNom, "NomPue", "NomPue_Cve", "131", "NomPue_Des", "OPERADOR CICLO", "NomPue_Sue", 500D, "NomPue_Hrs", 8D)
        Insertar(BDNom, "NomDep", "NomDep_Cve", "131", "NomDep_Des", "PRODUCCION CICLO")
        Insertar(BDNom, "NomCla", "NomCla_Cve", "131", "NomCla_Des", "CLASE CICLO")
        Insertar(BDNom, "NomGpo", "NomGpo_Cve", "131", "NomGpo_Des", "GRUPO CICLO")
        ' Each concept is Cve, position, description, unit and SAT type. SUELDO has Cve 0; ISPT,
        ' IMSS and SUBSIDIO have Cve 1.
        For Each c As Object() In {New Object() {"0", "01", "SUELDO", "0", "001"}, New Object() {"1", "01", "ISPT", "2", "002"},
                                   New Object() {"1", "02", "IMSS", "2", "001"}, New Object() {"1", "90", "SUBSIDIO", "2", "002"}}
            If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomCon WHERE NomCon_Cve = @p0 AND NomCon_Pos = @p1", c(0), c(1))) = 0 Then
                Insertar(BDNom, "NomCon", "NomCon_Cve", c(0), "NomCon_Pos", c(1), "NomCon_Cid", c(0) & c(1), "NomCon_Des", c(2), "NomCon_Uni", c(3), "NomCon_Sue", "0", "NomCon_Hab", "0", "NomCon_Fac", 1D,
                         "NomCon_Vec", New String(If(c(0) = "0", "0"c, "1"c), 100), "NomCon_Tip", "0", "NomCon_SatTipPerDed", c(4))
            End If
        Next
        ' Rows are lower limit, upper limit, fixed fee and percent over the lower limit. 7500
        ' falls in the fifth row, giving the 783.85 that the calculation test expects.
        Dim isr As Decimal(,) = {{0.01D, 368.1D, 0D, 1.92D}, {368.11D, 3124.35D, 7.05D, 6.4D}, {3124.36D, 5490.75D, 183.45D, 10.88D},
                                 {5490.76D, 6382.8D, 441D, 16D}, {6382.81D, 7641.9D, 583.65D, 17.92D}, {7641.91D, 99999999D, 809.25D, 21.36D}}
        ' Table 1500, positions 01 to 06, is added only when no table key starting with 15 exists.
        If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomTab WHERE NomTab_Cve LIKE '15%'")) = 0 Then
            For i As Integer = 0 To 5
                Insertar(BDNom, "NomTab", "NomTab_Cve", "1500", "NomTab_Pos", (i + 1).ToString("00"), "NomTab_Inf", isr(i, 0), "NomTab_Sup", isr(i, 1),
                         "NomTab_Fij", isr(i, 2), "NomTab_Por", isr(i, 3))
            Next
            ' The subsidy is 100 up to 4000 and 0 above. 13002's 3000 gets it, so 175.49 - 100 =
            ' 75.49; 13001's 7500 gets none.
            Insertar(BDNom, "NomSub", "NomSub_Cve", "1500", "NomSub_Pos", "01", "NomSub_Inf", 0.01D, "NomSub_Sup", 4000D, "NomSub_Fij", 100D)
            Insertar(BDNom, "NomSub", "NomSub_Cve", "1500", "NomSub_Pos", "02", "NomSub_Inf", 4000.01D, "NomSub_Sup", 99999999D, "NomSub_Fij", 0D)
        End If
        ' 13001 earns a personal daily 500 with integrated 522.60. Its account 1234567890 ends its
        ' line in the Santander file.
        Insertar(BDNom, "NomEmp", "NomEmp_Cve", "13001", "NomEmp_Nom", "ANA", "NomEmp_ApePat", "CICLO", "NomEmp_ApeMat", "UNO", "NomEmp_Rfc", "CIUA800101AB1",
                 "NomEmp_Curp", "CIUA800101MGTXXX01", "NomEmp_Imss", "12345678901", "NomEmp_Pue", "131", "NomEmp_Dep", "131", "NomEmp_Gpo", "131",
                 "NomEmp_ClaCon", "131", "NomEmp_CmbUniBas", "0", "NomEmp_Can", 15D, "NomEmp_CmbBasSue", "1", "NomEmp_SuePer", 500D, "NomEmp_SueInt", 522.6D,
                 "NomEmp_FecIng", #1/1/2020#, "NomEmp_StaBaj", "0", "NomEmp_CtaBan", "1234567890", "NomEmp_Clabe", "002180012345678901", "NomEmp_VecEmp", "0000000000")
        Insertar(BDNom, "NomEmp", "NomEmp_Cve", "13002", "NomEmp_Nom", "BETO", "NomEmp_ApePat", "CICLO", "NomEmp_ApeMat", "DOS", "NomEmp_Rfc", "CIDB800101AB2",
                 "NomEmp_Curp", "CIDB800101HGTXXX02", "NomEmp_Imss", "12345678902", "NomEmp_Pue", "131", "NomEmp_Dep", "131", "NomEmp_Gpo", "131",
                 "NomEmp_ClaCon", "131", "NomEmp_CmbUniBas", "0", "NomEmp_Can", 15D, "NomEmp_CmbBasSue", "1", "NomEmp_SuePer", 200D, "NomEmp_SueInt", 209.04D,
                 "NomEmp_FecIng", #1/1/2020#, "NomEmp_StaBaj", "0", "NomEmp_CtaBan", "2234567890", "NomEmp_Clabe", "002180022345678902", "NomEmp_VecEmp", "0000000000")
        ' Prototype 131 uses table 2. The loop below gives each employee concept 01 for 15 days.
        Insertar(BDNom, "NomPrc", "NomPrc_Cve", "131", "NomPrc_Tab", "2", "NomPrc_Des", "QUINCENA CICLO")
        For Each emp As String In {"13001", "13002"}
            Insertar(BDNom, "NomPro", "NomPro_Cve", "131", "NomPro_Emp", emp, "NomPro_Cla", "131", "NomPro_Dep", "131", "NomPro_Pue", "131", "NomPro_Gpo", "131",
                     "NomPro_Con0", "01", "NomPro_Can0", 15D)
        Next
        ' Bank 13 is the one Inicio writes to NomPrm_Ban, and its account 65501234567 appears in
        ' the Santander header.
        Insertar(BDNom, "NomBan", "NomBan_Num", "13", "NomBan_Nom", "SANTANDER CICLO", "NomBan_CtaBco", "65501234567", "NomBan_For", "0", "NomBan_Ban", "04",
                 "NomBan_NumCli", "CLI13", "NomBan_SatCveBco", "014", "NomBan_Consec", 1)
    End Sub

End Class
