Imports System.Reflection
Imports Xunit
Imports WelveTor

''' <summary>Each of these menu items opens its form in the mode that form reads in Load.</summary>
Public Class MenuTests

    ''' <summary>
    ''' Each entry reads "menu property|form type|expected flags". The flags are space-separated
    ''' name=value pairs of Module1 fields, such as "modStaRep=1 mBan=3". Entries with no flags
    ''' still end in "|", so Split yields an empty third part and p(2) exists. Several items open
    ''' the same form, such as frmNom_AltaHistorial, and differ only in their flags. The flags must
    ''' keep the order and single spacing that Modo_Actual produces.
    ''' </summary>
    Private Shared ReadOnly Elementos As String() = {
        "mnuAltAhorros|frmNom_AltaAhorros|", "mnuAltPrestamos|frmNom_AltaPrestamos|", "mnuAltDefIngSujDed|frmNom_DefIngSujDed|",
        "mnuAltaCveProt|frmNom_AltaFolNomProt|", "mnuAltaNomProt|frmNom_AltaNomProt2|", "mnuAltClaCon|frmNom_AltaClasif|",
        "mnuAltCenCto|frmNom_AltaCenCosto|", "mnuAltTabIspt|frmNom_AltaTablas|", "mnuAltTabSubEmp|frmNom_AltaTablaSubEmp|",
        "mnuAltPorImss|frmNom_AltaPorImss|", "mnuAltTabAguVac|frmNom_AltaTabAguVac|", "mnuAltTabAplCon|frmNom_AltaTabAplCon|",
        "mnuAltConIngDed|frmNom_AltaConceptos|", "mnuAltConDem|frmNom_AltaConceptoDem|", "mnuAltPatrones|frmNom_AltaPatron|",
        "mnuAltIncap|frmNom_AltaIncapacidades|", "mnuAltCalcPtu|frmNom_CalcularPtu|", "mnuAltCalIsptFav|frmNom_CalcularIspt|",
        "mnuAltCarta|frmNom_ConsultarCartas|modStaRep=0",
        "mnuAltHist|frmNom_AltaHistorial|modStaRep=0 mBan=0", "mnuAltCurVit|frmNom_AltaHistorial|modStaRep=0 mBan=1",
        "mnuAltCont|frmNom_AltaConcCont2|modStaRep=0", "mnuRepHist|frmNom_AltaHistorial|modStaRep=1 mBan=0",
        "mnuRepCurVi|frmNom_AltaHistorial|modStaRep=1 mBan=1", "mnuRepCred|frmNom_AltaHistorial|modStaRep=1 mBan=2",
        "mnuTarjTie|frmNom_AltaHistorial|modStaRep=1 mBan=3", "mnuRepTarEti|frmNom_AltaHistorial|modStaRep=1 mBan=4",
        "mnuRepTarjeton|frmNom_AltaHistorial|modStaRep=1 mBan=5",
        "mnuRepEmp|frmNom_ConsultarEmps|modStaRep=1", "mnuRepDep|frmNom_ConsultarDeptos|modStaRep=1",
        "mnuRepPue|frmNom_ConsultarPuestos|modStaRep=1", "mnuRepClaCon|frmNom_ConsultarClasif|modStaRep=1",
        "mnuRepGpo|frmNom_ConsultarGrupos|modStaRep=1", "mnuRepCenCto|frmNom_ConsultarCenCosto|modStaRep=1",
        "mnuRepPatrones|frmNom_ConsultarPatrones|modStaRep=1", "mnuRepNomProt|frmNom_ConsultarFolNomProt|modStaRep=1",
        "mnuRepAnuPtu|frmNom_ConsultarPtu|modStaRep=1", "mnuRepSalIsptFav|frmNom_ModificarIsptFavor|modStaRep=1",
        "mnuRepIncap|frmNom_ConsultarIncapacidades|modStaRep=1", "mnuRepCarta|frmNom_ConsultarCartas|modStaRep=1",
        "mnuRepCont|frmNom_ConsultarContratos|modStaRep=1", "mnuRepDocDig|frmNom_AltaHistorialDig|modStaRep=1",
        "mnuRepCiu|frmNom_ConsultarCiudades|", "mnuRepBan|frmNom_ConsultarBancos|", "mnuRepTabIsp|frmNom_ConsultarTablasIspt|",
        "mnuRepTabSubEmp|frmNom_ConsultarTabSubsEmp|", "mnuRepPorImss|frmNom_ConsultarPorcImss|",
        "mnuRepTabAguVac|frmNom_ConsultarTabVacAgu|", "mnuRepTabAplCon|frmNom_ConsultarTabAplCon|",
        "mnuRepConIngDed|frmNom_ConsultarConceptos|", "mnuRepConDem|frmNom_ConsultarConceptosDem|",
        "mnuRepDecAnual|frmNom_ConsultarDecAnual|", "mnuRepPrest|frmNom_ConsultarPrestamos|",
        "mnuRepAho|frmNom_ConsultarAhorros|",
        "mnuRepAntig|frmNom_ConsultarAntiguedad|modStaRep=1 modTipRep=0", "mnuRepOnom|frmNom_ConsultarAntiguedad|modStaRep=1 modTipRep=1",
        "mnuRepVac|frmNom_ConsultarAntiguedad|modStaRep=1 modTipRep=2 mVac=0", "mnuRepCalcVac|frmNom_ConsultarAntiguedad|modStaRep=1 modTipRep=2 mVac=1",
        "mnuRepAgu|frmNom_ConsultarAguinaldos2|modStaRep=1 modTipRep=3",
        "mnuRepPreNom|frmNom_ConsultarNomCdx|modStaRep=1 modTipNom=0 modTipRep=0", "mnuRepPreNomResumen|frmNom_ConsultarNomCdx|modStaRep=1 modTipNom=0 modTipRep=2",
        "mnuRepNom|frmNom_ConsultarNomCdx|modStaRep=1 modTipNom=1 modTipRep=0", "mnuRepNomRes|frmNom_ConsultarNomCdx|modStaRep=1 modTipNom=1 modTipRep=2",
        "mnuRepPreNomNominas|frmNom_ConsultarNominas|modStaRep=1 modTipNom=0", "mnuRepNomNominas|frmNom_ConsultarNominas|modStaRep=1 modTipNom=1",
        "mnuRepAcum|frmNom_ConsultarAcumulados|modStaRep=1 modTipNom=1 modTipRep=0", "mnuRepAcumCon|frmNom_ConsultarAcumulados|modStaRep=1 modTipNom=1 modTipRep=1",
        "mnuRepConPer|frmNom_ConsultarAcumulados|modStaRep=1 modTipNom=1 modTipRep=2",
        "mnuRepIngDed|frmNom_ConsultarIngresosYdeducciones|modStaRep=1 modTipNom=1 modTipRep=0",
        "mnuRepSalInt|frmNom_ConsultarIngresosYdeducciones|modStaRep=1 modTipNom=1 modTipRep=1",
        "mnuRepAbm|frmNom_ConsultarAbm|modStaRep=1 modTipNom=1"}

    ''' <summary>
    ''' Problems are collected in fallas instead of asserting per item, so one run reports every
    ''' item that misbehaves rather than stopping at the first.
    ''' </summary>
    <Fact>
    Public Sub CadaElemento_AbreSuFormaEnSuModo()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Dim fallas As New List(Of String)
        For Each linea As String In Elementos
            Dim p() As String = linea.Split("|"c)
            ' Menu items are read as non-public instance properties by name. A name that doesn't
            ' resolve makes GetValue throw here, outside the Try, which ends the whole test
            ' instead of adding to fallas.
            Dim item As MenuItem = DirectCast(GetType(frmNom_MenuPrincipal).GetProperty(p(0), BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m), MenuItem)
            ' The form type is resolved by its full name in the menu's assembly, so p(1) must
            ' match the class name exactly.
            Dim tipo As Type = GetType(frmNom_MenuPrincipal).Assembly.GetType("WelveTor." & p(1))
            ' This starts as a failure text, so if AbrirTipo never calls back with the form, the
            ' comparison below records "no abrió <form>".
            Dim modo As String = "no abrió " & p(1)
            Try
                ' The flags are read inside the callback, while the form is open, because that is
                ' the moment the click must already have set them. For entry "mnuRepCred",
                ' Modo_Actual("modStaRep=1 mBan=2") returns the live values, for example
                ' "modStaRep=1 mBan=2" when the click set them.
                AbrirTipo(tipo, Sub() item.PerformClick(), Sub(f) modo = Modo_Actual(p(2)))
            Catch ex As Exception
                ' An exception records the message but still falls through to the mode comparison,
                ' so a single item can add two entries.
                fallas.Add(p(0) & ": " & ex.Message)
            End Try
            ' With an empty p(2), Modo_Actual returns "", so the item only has to open its form.
            If modo <> p(2) Then fallas.Add(p(0) & ": " & modo)
        Next
        Assert.Empty(fallas)
    End Sub

    ''' <summary>The logo turns on the menu: Load puts the same image in PicLogo and in PicLogoF, which each tick copies.</summary>
    <Fact>
    Public Sub Logo_GiraVariasVecesSinPerderLaImagen()
        ' The test replaces Load's image with a 40x20 bitmap in both boxes, so the check below can
        ' use a known width.
        Dim m As frmNom_MenuPrincipal = Sesion()
        EnUi(Sub()
                 Dim logo As New Drawing.Bitmap(40, 20)
                 m.PicLogo.Image = logo : m.PicLogoF.Image = logo
                 For i As Integer = 1 To 3
                     ' Timer1_Tick is private and is invoked by reflection with the form as
                     ' sender, three times in a row, to show repeated ticks keep the image.
                     GetType(frmNom_MenuPrincipal).GetMethod("Timer1_Tick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, {m, EventArgs.Empty})
                 Next
                 ' If a tick left PicLogoF without an image, reading Width would throw instead of
                 ' failing the equality.
                 Assert.Equal(40, m.PicLogoF.Image.Width)
             End Sub)
    End Sub

    ''' <summary>
    ''' Returns the current values of the named Module1 fields as "name=value" joined by single
    ''' spaces, in the order given. The expected value after "=" is ignored. Only the names are used
    ''' to look the fields up.
    ''' </summary>
    Private Shared Function Modo_Actual(banderas As String) As String
        Dim partes As New List(Of String)
        ' RemoveEmptyEntries makes an empty or blank flag string produce no parts, so the result
        ' is "".
        For Each b As String In banderas.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim nombre As String = b.Split("="c)(0)
            ' GetValue(Nothing) reads the fields as shared. CStr turns, for example, an integer 1
            ' into "1" for the text comparison.
            partes.Add(nombre & "=" & CStr(GetType(frmNom_MenuPrincipal).Assembly.GetType("WelveTor.Module1").GetField(nombre).GetValue(Nothing)))
        Next
        ' Joining with a single space is what lets the result equal the entry's third part
        ' character for character.
        Return String.Join(" ", partes)
    End Function

End Class
