Option Strict Off
Option Explicit On

Partial Public Class frmNom_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens frmNom_AltaAhorros as a modal dialog. The wait cursor is set before New, so it covers
    ''' the time the form takes to build. ShowDialog blocks until the user closes the form, so the
    ''' default cursor is restored only after the dialog is gone. Every handler down to
    ''' mnuAltCalIsptFav_Click follows this same shape and assigns none of the shared flags. Those
    ''' forms therefore see whatever modStaRep, modTipRep, modTipNom or mBan values the last
    ''' flag-setting handler left behind.
    ''' </summary>
    Private Sub mnuAltAhorros_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltAhorros.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaAhorros
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Carga_controles stores this menu item as ctrlMenu(6), and mnuAltAhorros as ctrlMenu(7). Each
    ''' handler's item sits at a fixed index in that array, so reordering the menu does not change
    ''' these indexes.
    ''' </summary>
    Private Sub mnuAltPrestamos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltPrestamos.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaPrestamos
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_DefIngSujDed. This handler keeps the plain pattern: the local f is created,
    ''' shown modally and then left when the Sub ends.
    ''' </summary>
    Private Sub mnuAltDefIngSujDed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltDefIngSujDed.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_DefIngSujDed
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The menu item and the form have different names here: mnuAltaCveProt opens
    ''' frmNom_AltaFolNomProt. The report counterpart, mnuRepNomProt_Click, opens
    ''' frmNom_ConsultarFolNomProt.
    ''' </summary>
    Private Sub mnuAltaCveProt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltaCveProt.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaFolNomProt
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' mnuAltaNomProt opens frmNom_AltaNomProt2, a separate class from the one opened by
    ''' mnuAltaCveProt just above.
    ''' </summary>
    Private Sub mnuAltaNomProt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltaNomProt.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaNomProt2
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_AltaClasif. The matching report, mnuRepClaCon_Click, opens
    ''' frmNom_ConsultarClasif with modStaRep set to 1.
    ''' </summary>
    Private Sub mnuAltClaCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltClaCon.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaClasif
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_AltaCenCosto. Its report counterpart is mnuRepCenCto_Click, which opens
    ''' frmNom_ConsultarCenCosto.
    ''' </summary>
    Private Sub mnuAltCenCto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCenCto.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaCenCosto
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_AltaTablas. The matching report, mnuRepTabIsp_Click, opens
    ''' frmNom_ConsultarTablasIspt and sets no flags either.
    ''' </summary>
    Private Sub mnuAltTabIspt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltTabIspt.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaTablas
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_AltaTablaSubEmp with no shared flags assigned.
    ''' </summary>
    Private Sub mnuAltTabSubEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltTabSubEmp.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaTablaSubEmp
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_AltaPorImss. Both this handler and its report, mnuRepPorImss_Click, leave the
    ''' shared flags as they were.
    ''' </summary>
    Private Sub mnuAltPorImss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltPorImss.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaPorImss
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_AltaTabAguVac. This form is only reached from this menu item.
    ''' </summary>
    Private Sub mnuAltTabAguVac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltTabAguVac.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaTabAguVac
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_AltaTabAplCon. The report side is mnuRepTabAplCon_Click, which opens
    ''' frmNom_ConsultarTabAplCon.
    ''' </summary>
    Private Sub mnuAltTabAplCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltTabAplCon.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaTabAplCon
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_AltaConceptos. ConceptosDefinidos_PorSistema in Conexiones fills the fixed
    ''' concept keys such as modCveOrd "01" and modCveIspt "01", which are shared module state.
    ''' </summary>
    Private Sub mnuAltConIngDed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltConIngDed.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaConceptos
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_AltaConceptoDem with no shared flags assigned.
    ''' </summary>
    Private Sub mnuAltConDem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltConDem.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaConceptoDem
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_AltaPatron. Its report, mnuRepPatrones_Click, opens a different class,
    ''' frmNom_ConsultarPatrones, with modStaRep set to 1.
    ''' </summary>
    Private Sub mnuAltPatrones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltPatrones.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaPatron
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_AltaIncapacidades. The report counterpart opens frmNom_ConsultarIncapacidades
    ''' with modStaRep set to 1.
    ''' </summary>
    Private Sub mnuAltIncap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltIncap.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaIncapacidades
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Carga_controles lists this item under Procesos as ctrlMenu(75). It opens frmNom_CalcularPtu
    ''' without setting any shared flag.
    ''' </summary>
    Private Sub mnuAltCalcPtu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCalcPtu.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_CalcularPtu
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This is ctrlMenu(76), the last of the Procesos entries. It opens frmNom_CalcularIspt. The
    ''' similarly named report item, mnuRepSalIsptFav, opens a different form,
    ''' frmNom_ModificarIsptFavor.
    ''' </summary>
    Private Sub mnuAltCalIsptFav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCalIsptFav.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_CalcularIspt
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ' Los formularios leen estas banderas de Module1 en su Load: se asignan después de New y antes de ShowDialog.

    Private Sub mnuAltCarta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltCarta.Click
        ' frmNom_ConsultarCartas is opened from two menus. Here modStaRep is 0, and
        ' mnuRepCarta_Click sets it to 1, which is the only difference between the two calls.
        Dim frm As frmNom_ConsultarCartas
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarCartas
        modStaRep = 0
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' mnuAltHist and mnuAltCurVit both open frmNom_AltaHistorial with modStaRep 0, and they differ
    ''' only in mBan (0 here, 1 there). The report handlers reuse the same class with modStaRep 1
    ''' and mBan from 0 to 5. For example, mnuAltCurVit gives the pair (0,1) and mnuRepCurVi gives
    ''' (1,1).
    ''' </summary>
    Private Sub mnuAltHist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltHist.Click
        Dim frm As frmNom_AltaHistorial
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_AltaHistorial
        modStaRep = 0
        ' mBan is assigned on every open of this form. A report handler that ran earlier may have
        ' left it at any value from 2 to 5.
        mBan = 0
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltCurVit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltCurVit.Click
        Dim frm As frmNom_AltaHistorial
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_AltaHistorial
        modStaRep = 0
        ' This line is the only change from mnuAltHist_Click: the value 1 in place of 0.
        mBan = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This opens frmNom_AltaConcCont2 with modStaRep 0. The report item mnuRepCont opens a
    ''' different class, frmNom_ConsultarContratos, so the two are not a shared-form pair like
    ''' Cartas.
    ''' </summary>
    Private Sub mnuAltCont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltCont.Click
        Dim frm As frmNom_AltaConcCont2
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_AltaConcCont2
        modStaRep = 0
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This is the first report handler. Report handlers set modStaRep to 1, where the Alt handlers
    ''' above set it to 0 or leave it alone.
    ''' </summary>
    Private Sub mnuRepEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepEmp.Click
        Dim frm As frmNom_ConsultarEmps
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarEmps
        modStaRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' frmNom_ConsultarAntiguedad is selected by modTipRep: 0 here, 1 from mnuRepOnom, and 2 from
    ''' mnuRepVac and mnuRepCalcVac, which then split on mVac. mVac is not touched here, so it keeps
    ''' whatever the last of those two handlers set.
    ''' </summary>
    Private Sub mnuRepAntig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepAntig.Click
        Dim frm As frmNom_ConsultarAntiguedad
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarAntiguedad
        modStaRep = 1
        modTipRep = 0
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This matches mnuRepAntig_Click except that modTipRep is 1.
    ''' </summary>
    Private Sub mnuRepOnom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepOnom.Click
        Dim frm As frmNom_ConsultarAntiguedad
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarAntiguedad
        modStaRep = 1
        modTipRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepPer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepPer.Click
        Dim dasRep As New DataSet
        ' The adapter gets only a connection string, so Fill opens its own connection and closes
        ' it afterwards. modstrcnnBDNom is the BDNom string that Define_conexion builds. The rows
        ' come back ordered by aCve.
        Dim dapRep As New SqlClient.SqlDataAdapter("SELECT * FROM vwRep ORDER BY aCve", modstrcnnBDNom)
        ' The wait cursor is set after the adapter is constructed. It still covers the Fill, which
        ' is the slow part.
        Cursor.Current = Cursors.WaitCursor
        Try
            ' A failed query jumps straight to the Catch. In that case the report form never opens
            ' and no security record is written.
            dapRep.Fill(dasRep, "tblRep")
            ' modRep and modDataView are shared variables handed to frmNom_ImpReportes. They must
            ' hold this view before ShowDialog runs. The DataView is the table's DefaultView, so
            ' no sort or filter is added beyond the query's ORDER BY.
            modRep = 17
            modDataView = dasRep.Tables("tblRep").DefaultView
            Dim frmImp As New frmNom_ImpReportes
            ' The dialog is modal, so the logging lines below run only after the user closes the
            ' report.
            frmImp.ShowDialog()
            ' Registra_seguridad is called without arguments, so strTipo and strActividad are its
            ' input. They must be assigned immediately before the call.
            strTipo = "R"
            strActividad = "Reporte: Reportes personalizados."
            Registra_seguridad()
        Catch ex As Exception
            ' Any exception raised from the Fill through the logging call ends up here as a single
            ' stop-icon message.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
        ' The cursor is reset outside the Try, so it runs on both the success path and the error
        ' path.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_ConsultarClasif in report mode, with modStaRep set to 1.
    ''' </summary>
    Private Sub mnuRepClaCon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepClaCon.Click
        Dim frm As frmNom_ConsultarClasif
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarClasif
        modStaRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_ConsultarDeptos with modStaRep set to 1.
    ''' </summary>
    Private Sub mnuRepDep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepDep.Click
        Dim frm As frmNom_ConsultarDeptos
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarDeptos
        modStaRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_ConsultarPuestos with modStaRep set to 1.
    ''' </summary>
    Private Sub mnuRepPue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepPue.Click
        Dim frm As frmNom_ConsultarPuestos
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarPuestos
        modStaRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_ConsultarGrupos with modStaRep set to 1.
    ''' </summary>
    Private Sub mnuRepGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepGpo.Click
        Dim frm As frmNom_ConsultarGrupos
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarGrupos
        modStaRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Unlike its neighbours, this handler assigns no modStaRep. frmNom_ConsultarCiudades therefore
    ''' sees the value left by the previous handler.
    ''' </summary>
    Private Sub mnuRepCiu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepCiu.Click
        Dim frm As frmNom_ConsultarCiudades
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarCiudades
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Like Ciudades, this opens frmNom_ConsultarBancos without setting modStaRep.
    ''' </summary>
    Private Sub mnuRepBan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepBan.Click
        Dim frm As frmNom_ConsultarBancos
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarBancos
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_ConsultarCenCosto with modStaRep set to 1.
    ''' </summary>
    Private Sub mnuRepCenCto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepCenCto.Click
        Dim frm As frmNom_ConsultarCenCosto
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarCenCosto
        modStaRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The handlers from here through mnuRepConDem_Click set none of the shared flags.
    ''' </summary>
    Private Sub mnuRepTabIsp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepTabIsp.Click
        Dim frm As frmNom_ConsultarTablasIspt
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarTablasIspt
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepTabSubEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepTabSubEmp.Click
        Dim frm As frmNom_ConsultarTabSubsEmp
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarTabSubsEmp
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepPorImss_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepPorImss.Click
        Dim frm As frmNom_ConsultarPorcImss
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarPorcImss
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepTabAguVac_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepTabAguVac.Click
        Dim frm As frmNom_ConsultarTabVacAgu
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarTabVacAgu
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepTabAplCon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepTabAplCon.Click
        Dim frm As frmNom_ConsultarTabAplCon
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarTabAplCon
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepConIngDed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepConIngDed.Click
        Dim frm As frmNom_ConsultarConceptos
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarConceptos
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepConDem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepConDem.Click
        Dim frm As frmNom_ConsultarConceptosDem
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarConceptosDem
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_ConsultarFolNomProt with modStaRep set to 1.
    ''' </summary>
    Private Sub mnuRepNomProt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepNomProt.Click
        Dim frm As frmNom_ConsultarFolNomProt
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarFolNomProt
        modStaRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Four handlers open frmNom_ConsultarNomCdx and differ only in the (modTipNom, modTipRep)
    ''' pair. The pairs are (0,0) here, (0,2) for PreNomResumen, (1,0) for RepNom and (1,2) for
    ''' RepNomRes.
    ''' </summary>
    Private Sub mnuRepPreNom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepPreNom.Click
        Dim frm As frmNom_ConsultarNomCdx
        Cursor.Current = Cursors.WaitCursor
        ' modFol is cleared before New, unlike the other flags, so it is already empty while the
        ' constructor runs. This keeps a folio from a previous session from being carried into
        ' this one.
        modFol = ""
        frm = New frmNom_ConsultarNomCdx
        modStaRep = 1
        modTipNom = 0
        modTipRep = 0
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This is the same as mnuRepPreNom_Click except that modTipRep is 2.
    ''' </summary>
    Private Sub mnuRepPreNomResumen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepPreNomResumen.Click
        Dim frm As frmNom_ConsultarNomCdx
        Cursor.Current = Cursors.WaitCursor
        modFol = ""
        frm = New frmNom_ConsultarNomCdx
        modStaRep = 1
        modTipNom = 0
        modTipRep = 2
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' frmNom_ConsultarNominas receives only modTipNom: 0 here and 1 from mnuRepNomNominas.
    ''' modTipRep is not assigned, so it keeps its last value.
    ''' </summary>
    Private Sub mnuRepPreNomNominas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepPreNomNominas.Click
        Dim frm As frmNom_ConsultarNominas
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarNominas
        modStaRep = 1
        modTipNom = 0
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This uses the same form as mnuRepPreNom but with modTipNom set to 1 instead of 0.
    ''' </summary>
    Private Sub mnuRepNom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepNom.Click
        Dim frm As frmNom_ConsultarNomCdx
        Cursor.Current = Cursors.WaitCursor
        modFol = ""
        frm = New frmNom_ConsultarNomCdx
        modStaRep = 1
        modTipNom = 1
        modTipRep = 0
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This uses the pair (1,2): modTipNom is 1, as in mnuRepNom, and modTipRep is 2, as in the
    ''' summary variant.
    ''' </summary>
    Private Sub mnuRepNomRes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepNomRes.Click
        Dim frm As frmNom_ConsultarNomCdx
        Cursor.Current = Cursors.WaitCursor
        modFol = ""
        frm = New frmNom_ConsultarNomCdx
        modStaRep = 1
        modTipNom = 1
        modTipRep = 2
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This matches mnuRepPreNomNominas_Click except that modTipNom is 1.
    ''' </summary>
    Private Sub mnuRepNomNominas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepNomNominas.Click
        Dim frm As frmNom_ConsultarNominas
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarNominas
        modStaRep = 1
        modTipNom = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Three handlers open frmNom_ConsultarAcumulados, each with modTipNom 1 and a cleared modFol.
    ''' modTipRep selects among them: 0 here, 1 for mnuRepAcumCon and 2 for mnuRepConPer.
    ''' </summary>
    Private Sub mnuRepAcum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepAcum.Click
        Dim frm As frmNom_ConsultarAcumulados
        Cursor.Current = Cursors.WaitCursor
        modFol = ""
        frm = New frmNom_ConsultarAcumulados
        modStaRep = 1
        modTipNom = 1
        modTipRep = 0
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This is the Acumulados variant with modTipRep set to 1.
    ''' </summary>
    Private Sub mnuRepAcumCon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepAcumCon.Click
        Dim frm As frmNom_ConsultarAcumulados
        Cursor.Current = Cursors.WaitCursor
        modFol = ""
        frm = New frmNom_ConsultarAcumulados
        modStaRep = 1
        modTipNom = 1
        modTipRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This is the Acumulados variant with modTipRep set to 2. Carga_controles stores it as
    ''' ctrlMenu(62).
    ''' </summary>
    Private Sub mnuRepConPer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepConPer.Click
        Dim frm As frmNom_ConsultarAcumulados
        Cursor.Current = Cursors.WaitCursor
        modFol = ""
        frm = New frmNom_ConsultarAcumulados
        modStaRep = 1
        modTipNom = 1
        modTipRep = 2
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' frmNom_ConsultarIngresosYdeducciones opens with modTipRep 0 here and 1 from mnuRepSalInt.
    ''' Carga_controles files mnuRepSalInt under Utilerias as ctrlMenu(77), even though it opens
    ''' this same form.
    ''' </summary>
    Private Sub mnuRepIngDed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepIngDed.Click
        Dim frm As frmNom_ConsultarIngresosYdeducciones
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarIngresosYdeducciones
        modStaRep = 1
        modTipNom = 1
        modTipRep = 0
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This is the same form as mnuRepIngDed_Click with only modTipRep changed, to 1.
    ''' </summary>
    Private Sub mnuRepSalInt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepSalInt.Click
        Dim frm As frmNom_ConsultarIngresosYdeducciones
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarIngresosYdeducciones
        modStaRep = 1
        modTipNom = 1
        modTipRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_ConsultarDecAnual with no flags assigned.
    ''' </summary>
    Private Sub mnuRepDecAnual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepDecAnual.Click
        Dim frm As frmNom_ConsultarDecAnual
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarDecAnual
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_ConsultarPtu with modStaRep set to 1. The PTU calculation itself is opened from
    ''' mnuAltCalcPtu as a different form.
    ''' </summary>
    Private Sub mnuRepAnuPtu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepAnuPtu.Click
        Dim frm As frmNom_ConsultarPtu
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarPtu
        modStaRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The Prestamos and Ahorros reports both open their forms without setting any shared flag.
    ''' </summary>
    Private Sub mnuRepPrest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepPrest.Click
        Dim frm As frmNom_ConsultarPrestamos
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarPrestamos
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepAho_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepAho.Click
        Dim frm As frmNom_ConsultarAhorros
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarAhorros
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' mnuRepVac and mnuRepCalcVac share modTipRep 2 on frmNom_ConsultarAntiguedad. mVac tells them
    ''' apart: 0 here and 1 there.
    ''' </summary>
    Private Sub mnuRepVac_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepVac.Click
        Dim frm As frmNom_ConsultarAntiguedad
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarAntiguedad
        modStaRep = 1
        modTipRep = 2
        mVac = 0
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This is identical to mnuRepVac_Click apart from mVac, which is 1 here.
    ''' </summary>
    Private Sub mnuRepCalcVac_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepCalcVac.Click
        Dim frm As frmNom_ConsultarAntiguedad
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarAntiguedad
        modStaRep = 1
        modTipRep = 2
        mVac = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' frmNom_ConsultarAguinaldos2 gets modTipRep 3, the only handler in this file that uses that
    ''' value.
    ''' </summary>
    Private Sub mnuRepAgu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepAgu.Click
        Dim frm As frmNom_ConsultarAguinaldos2
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarAguinaldos2
        modStaRep = 1
        modTipRep = 3
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_ConsultarAbm with modStaRep 1 and modTipNom 1. modTipRep is left as it was.
    ''' </summary>
    Private Sub mnuRepAbm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepAbm.Click
        Dim frm As frmNom_ConsultarAbm
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarAbm
        modStaRep = 1
        modTipNom = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' mnuRepSalIsptFav opens frmNom_ModificarIsptFavor in report mode. This is a different form
    ''' from the one opened by mnuAltCalIsptFav.
    ''' </summary>
    Private Sub mnuRepSalIsptFav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepSalIsptFav.Click
        Dim frm As frmNom_ModificarIsptFavor
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ModificarIsptFavor
        modStaRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_ConsultarPatrones with modStaRep set to 1.
    ''' </summary>
    Private Sub mnuRepPatrones_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepPatrones.Click
        Dim frm As frmNom_ConsultarPatrones
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarPatrones
        modStaRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_ConsultarIncapacidades with modStaRep set to 1.
    ''' </summary>
    Private Sub mnuRepIncap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepIncap.Click
        Dim frm As frmNom_ConsultarIncapacidades
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarIncapacidades
        modStaRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This is the report side of mnuAltCarta_Click: the same frmNom_ConsultarCartas, but with
    ''' modStaRep set to 1.
    ''' </summary>
    Private Sub mnuRepCarta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepCarta.Click
        Dim frm As frmNom_ConsultarCartas
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarCartas
        modStaRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmNom_ConsultarContratos with modStaRep set to 1.
    ''' </summary>
    Private Sub mnuRepCont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepCont.Click
        Dim frm As frmNom_ConsultarContratos
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarContratos
        modStaRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Six report handlers open frmNom_AltaHistorial with modStaRep 1. mBan picks which one: 0
    ''' mnuRepHist, 1 mnuRepCurVi, 2 mnuRepCred, 3 mnuTarjTie, 4 mnuRepTarEti, 5 mnuRepTarjeton.
    ''' </summary>
    Private Sub mnuRepHist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepHist.Click
        Dim frm As frmNom_AltaHistorial
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_AltaHistorial
        modStaRep = 1
        mBan = 0
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepCurVi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepCurVi.Click
        Dim frm As frmNom_AltaHistorial
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_AltaHistorial
        modStaRep = 1
        mBan = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' mBan 2 is reached only from this handler.
    ''' </summary>
    Private Sub mnuRepCred_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepCred.Click
        Dim frm As frmNom_AltaHistorial
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_AltaHistorial
        modStaRep = 1
        mBan = 2
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' mBan 3 is reached only from this handler. Carga_controles stores the item as ctrlMenu(92).
    ''' </summary>
    Private Sub mnuTarjTie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTarjTie.Click
        Dim frm As frmNom_AltaHistorial
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_AltaHistorial
        modStaRep = 1
        mBan = 3
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' mBan 4 is reached only from this handler.
    ''' </summary>
    Private Sub mnuRepTarEti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepTarEti.Click
        Dim frm As frmNom_AltaHistorial
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_AltaHistorial
        modStaRep = 1
        mBan = 4
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' mBan 5, the highest value any handler here assigns.
    ''' </summary>
    Private Sub mnuRepTarjeton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepTarjeton.Click
        Dim frm As frmNom_AltaHistorial
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_AltaHistorial
        modStaRep = 1
        mBan = 5
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' frmNom_AltaHistorialDig is a separate class. It gets modStaRep 1 but no mBan, so any mBan it
    ''' reads is the value the last Historial handler set.
    ''' </summary>
    Private Sub mnuRepDocDig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepDocDig.Click
        Dim frm As frmNom_AltaHistorialDig
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_AltaHistorialDig
        modStaRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

End Class
