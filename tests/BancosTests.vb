Imports System.IO
Imports Xunit
Imports WelveTor

''' <summary>The bank transfer file of each layout, from Pagos masivos and from Generar nómina, on the cycle's pre-payroll
''' (13001 nets 6518.98, 13002 nets 2924.51). Each line of the file holds every fragment of its entry ("|" between them).</summary>
Public Class BancosTests

    ''' <summary>
    ''' The arguments are the bank number, layout code (NomBan_Ban), format, whether Pagos masivos
    ''' also runs, whether 13002 loses its account, and the expected lines. Totals check out: 651898
    ''' + 292451 = 944349. With sinCuenta, 13001's 6518.98 plus the subsidy of 50 gives 6568.98.
    ''' </summary>
    <Theory>
    <InlineData("44", "00", "0", True, False, "1000000004444|PAGO DE NOMINA      05NOMINA 00044", "2100100000000000094434901087000000000000123456789",
                "30001000000000000651898030000000000123456789013001                                   ANA CICLO UNO", "30001000000000000292451030000000000223456789013002",
                "4001000002000000000000944349000001000000000000944349")>
    <InlineData("45", "00", "1", True, False, "1000000004444|15D01", "210010000000000009443490100000000008700123456000002",
                "3000101001000000000000651898030000000000123456789013001           ANA,CICLO/UNO", "30001010010000000000002924510300000000002234567890",
                "4001000002000000000000944349000001000000000000944349")>
    <InlineData("46", "01", "0", True, False, "0000130010000000000000000991234567890          000000000651898CICLO UNO ANA                           001001",
                "0000130020000000000000000992234567890          000000000292451CICLO DOS BETO")>
    <InlineData("47", "02", "0", True, False, "HNE54321|02000002000000000944349", "D|0000013001|000000000651898002010000000012345678900 00000000",
                "D|0000013002|000000000292451002010000000022345678900 00000000")>
    <InlineData("48", "06", "0", False, False, """H"",""00004444"",""000123456789"",""00002"",""9443.49""",
                """D"",""1"",""0870"",""000123456789"",""6518.98"",""001234567890"",""13001""", """D"",""2"",""0870"",""000123456789"",""2924.51"",""002234567890"",""13002""")>
    <InlineData("49", "08", "0", False, False, "0100000000000123456789EMPRESA DE PRUEBA|EPR010101AAA      0000002000000000000944349PAGO DE NOMINA",
                "020000002600620000000006518980100000000001234567890ANA CICLO UNO|CIUA800101AB1|000000000651898", "020000003600620000000002924510100000000002234567890",
                "0900000040000002000000000000944349")>
    <InlineData("50", "00", "0", True, True, "1000000004444", "21001000000000000656898", "30001000000000000656898030000000000123456789013001",
                "4001000001000000000000656898000001000000000000656898")>
    <InlineData("51", "06", "0", True, True, """H""|""00001"",""6568.98""", """D"",""1"",""0870"",""000123456789"",""6568.98"",""001234567890"",""13001""")>
    <InlineData("52", "04", "0", False, True, "100001E", "20000213001  CICLO", "300003000010000000000656898")>
    <InlineData("53", "02", "0", True, True, "HNE54321|02000001000000000656898", "D|0000013001|000000000656898002010000000012345678900 00000000")>
    Public Sub ArchivoDelBanco_DePagosMasivosYDeGenerarNomina(num As String, ban As String, forma As String, masivos As Boolean, sinCuenta As Boolean, ParamArray lineas() As String)
        Dim m As frmNom_MenuPrincipal = CicloNominaTests.Inicio()
        ' The bank is created only once, so later runs reuse the same row.
        If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomBan WHERE NomBan_Num = @p0", num)) = 0 Then
            Insertar(BDNom, "NomBan", "NomBan_Num", num, "NomBan_Nom", "BANCO " & num, "NomBan_CtaBco", "0123456789", "NomBan_For", forma, "NomBan_Ban", ban,
                     "NomBan_NumCli", "4444", "NomBan_NumSuc", "0870", "NomBan_SatCveBco", "002", "NomBan_EmiNom", "54321", "NomBan_Consec", 1)
        End If
        Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_Ban = @p0 WHERE NomPrm_Cve = '0001'", num)
        modCveBan = num : modCveBanSat = "002" ' as the parameters leave them once the company's bank is chosen
        ' The first two characters of the current folder are its drive, e.g. "C:", which gives
        ' "C:\TrfBan\NominaTef\".
        modPathBan = Mid(CurDir(), 1, 2) & "\TrfBan\NominaTef\" ' as the main window's Load leaves it (Sesion skips Load)
        ' vec keeps modVecNom so the Finally block can put it back after the Mid changes below.
        Dim ext As String = If(ban = "02", ".pag", ".txt"), arch As String = "", vec As String = modVecNom
        Dim sub50 As String = "UPDATE NomNom SET NomNom_Sub = 50 WHERE NomNom_FolNom = @p0 AND NomNom_Emp = '13001' AND NomNom_Ncon = 'ISPT'" ' with sinCuenta: paid with 13001's net
        If sinCuenta Then ' "No grabar en archivo TEF empleados sin cta bancaria" on: 13002 (no account) gets no line and the totals leave it out
            Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_CtaBan = NULL WHERE NomEmp_Cve = '13002'")
            ' The Mid statement overwrites characters 12 and 17 of modVecNom in place. They are
            ' restored from vec in Finally.
            Mid(modVecNom, 12, 1) = "1" : Mid(modVecNom, 17, 1) = "1"
            If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomCec WHERE NomCec_Clave = '131'")) = 0 Then Insertar(BDNom, "NomCec", "NomCec_Clave", "131", "NomCec_Nombre", "CENTRO CICLO")
            Ejecutar(BDNom, "UPDATE NomDep SET NomDep_Cec = '131' WHERE NomDep_Cve = '131'") ' vwNom, whose sums hold the subsidy, joins the department's cost centre
        End If
        Try
            If masivos Then ' Pagos masivos first: Generar nómina moves the bank's consecutive on, which names layout 02's file
                ' Folios 000441xx and 000440xx keep the two runs on separate pre-payrolls of the
                ' same bank.
                CicloNominaTests.PreNominaCalculada("000441" & num)
                If sinCuenta Then Ejecutar(BDNom, sub50, "000441" & num)
                Ejecutar(BDNom, "UPDATE NomPno SET NomPno_Sta = '1' WHERE NomPno_Fol = @p0", "000441" & num)
                ' The pre-payroll and all of its rows are set to status '1' directly, since
                ' Generar nómina is not run for this folio.
                Ejecutar(BDNom, "UPDATE NomNom SET NomNom_Sta = '1' WHERE NomNom_FolNom = @p0", "000441" & num)
                CicloNominaTests.AbrirCargada(Of frmNom_ManCrearArchTransf)(Sub() m.mnuManCreArchTrf.PerformClick(),
                                                                            Sub(f)
                                                                                f.txtCve.Text = "000441" & num
                                                                                ' The file name is read after the folio is typed,
                                                                                ' because the file is saved as modPathBan & arch &
                                                                                ' ext.
                                                                                arch = f.txtArch.Text
                                                                                Pulsar(f.tbaPrincipal, 2)
                                                                            End Sub)
                ' Both runs are checked against the same expected lines, and each file is deleted
                ' once it is checked.
                Comparar(modPathBan & arch & ext, lineas)
            End If
            CicloNominaTests.PreNominaCalculada("000440" & num)
            If sinCuenta Then Ejecutar(BDNom, sub50, "000440" & num)
            CicloNominaTests.AbrirCargada(Of frmNom_GenerarNomina)(Sub() m.mnuGenNom.PerformClick(),
                                                                   Sub(f)
                                                                       f.txtCve.Text = "000440" & num
                                                                       arch = f.txtArch.Text
                                                                       ' Answers the confirmation that button 8 shows
                                                                       ' before generating.
                                                                       Respuestas.Enqueue("Yes")
                                                                       Pulsar(f.tbaPrincipal, 8)
                                                                   End Sub)
            Comparar(modPathBan & arch & ext, lineas)
        Finally
            ' Runs even when an assert fails, so the flags, cost centre, 13002's account and the
            ' company bank '13' are back for the other tests.
            modVecNom = vec
            Ejecutar(BDNom, "UPDATE NomDep SET NomDep_Cec = NULL WHERE NomDep_Cve = '131'")
            Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_CtaBan = '2234567890' WHERE NomEmp_Cve = '13002'")
            Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_Ban = '13' WHERE NomPrm_Cve = '0001'")
        End Try
    End Sub

    Private Shared Sub Comparar(arch As String, lineas() As String)
        Dim hay() As String = File.ReadAllLines(arch)
        ' The line count must match exactly. Within each line only the presence of the fragments
        ' is checked, not where they sit.
        Assert.Equal(lineas.Length, hay.Length)
        For i As Integer = 0 To lineas.Length - 1
            ' For example, "1000000004444|15D01" requires line i to contain both "1000000004444"
            ' and "15D01".
            For Each trozo As String In lineas(i).Split("|"c)
                Assert.Contains(trozo, hay(i))
            Next
        Next
        ' Reached only when every assert passed, so a failing file is left on disk.
        File.Delete(arch)
    End Sub

End Class
