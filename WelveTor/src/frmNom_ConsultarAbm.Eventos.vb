' An employee query form: the user narrows a grid by classification, department, position and
' group codes, a name and a status, then picks a row or prints an accumulated report for a date
' range. Each code box checks its code against the database once the full length is typed, then
' calls Procesa_grid to refilter. The bLoad flag makes those handlers return early while the
' filters are being filled. Cargar_Nomina, Carga_davIngr and Registrar_EnGrid pass data through
' shared fields (strClave, strFec1, strFec2, the decCan/decUni/decExt values), so Crear_davNom
' must run before any row is appended, and the connections must be open before Carga_davIngr runs.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarAbm
    Inherits System.Windows.Forms.Form

#Region "Consulta de Empleados"

    ''' <summary>
    ''' The order matters. bLoad is raised only around Inicializar_filtros, so filling the filter
    ''' controls does not fire the TextChanged and SelectedIndexChanged handlers, which would query
    ''' the database or call Procesa_grid before Exhibe_grid and carga_Vista have run.
    ''' </summary>
    Private Sub frmNom_ConsultarAbm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Exhibe logo del cliente o de la empresa

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' mnuConDep_Click treats an empty modClaveDep as "no department chosen". Clearing it here
        ' keeps a code left in this shared variable from being copied into txtDep.
        modClaveDep = ""

        'Desabilita eventos
        bLoad = True

        'Carga combos
        Inicializar_filtros()

        'Rehabilita eventos
        bLoad = False

        'Carga grid
        Exhibe_grid()

        carga_Vista()

        'Carga grid
        Procesa_grid()

        'Inicializa tool tips
        Tool_tips()

        modStrSort = ""

        'Desabilitar botón de seleccionar de la toolbar para que solo mande a reportes normales
        If modStaRep = 1 Then tbaPrincipal.Buttons(4).Enabled = False

        'Deshabilitar el menú de datos del empleado si la consulta provino de ABC
        GroupBox5.Enabled = False

        ' Verificar_Folio enables or disables this same button when modTipNom is 2; on this form
        ' it starts hidden.
        tbaPrincipal.Buttons(8).Visible = False

        txtNombre.Focus()


    End Sub

    ''' <summary>
    ''' The cases test the button's position in the Buttons collection. Inserting, removing or
    ''' reordering toolbar buttons shifts which case runs.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Resets the filters and rebuilds the grid. bLoad is not raised here as it is in Load,
            ' so any change events that Inicializar_filtros triggers run their handlers normally.
            Case 2
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                Inicializar_filtros()
                Exhibe_grid()

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 4
                ' If Asigna_campos throws, the form stays open and the error message is shown.
                Try
                    Asigna_campos()
                    Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            ' Index 6 runs the report path. Nothing here checks the grid, so it runs even when no
            ' employee row is selected.
            Case 6
                'Imprimir Reporte
                Proceso_Imprimir()
        End Select
    End Sub

#End Region

#Region "Reporte"

    ''' <summary>
    ''' Builds a readable filter caption in modFiltros, sets the date range in two formats, hands
    ''' report number 38 and the sorted employee view to frmImp through shared fields, shows frmImp
    ''' modally, and afterwards records the activity. Example: status item "ACTIVOS", CLA 005, DEP
    ''' 012 and name "PEREZ" produce "ACTIVOSAcumulado del &lt;ini&gt; al &lt;fin&gt;,  CLA 005,
    ''' DEP 012: PEREZ". The status is prefixed with no separator.
    ''' </summary>
    Private Sub Proceso_Imprimir()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        strMsg = ""

        modFiltros = ""

        ' This filter text uses the current culture's short date format. strFec1 and strFec2 below
        ' use the fixed yyyyMMdd form that Carga_davIngr sends to the stored procedure.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        modFiltros = "Acumulado del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString

        If txtCla.Text <> "" Then modFiltros = modFiltros & ",  CLA " & txtCla.Text
        If txtDep.Text <> "" Then modFiltros = modFiltros & ",  DEP " & txtDep.Text
        If txtPue.Text <> "" Then modFiltros = modFiltros & ",  PUE " & txtPue.Text

        If txtNombre.Text <> "" Then modFiltros = modFiltros & ": " & txtNombre.Text.Trim
        ' With Option Strict Off, Trim is called late-bound on SelectedItem. If the combo has no
        ' selection, SelectedItem is Nothing and this line throws.
        modFiltros = cmbSta.SelectedItem.trim & modFiltros

        ' Mid is 1-based, so this keeps at most the first 200 characters of the caption.
        modMsg = Mid(modFiltros, 1, 200)

        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        ' modRep and modDataView are both assigned before frmImp.ShowDialog, so they hold the
        ' values for this report when the print form opens.
        modRep = 38

        ' The sort is set on davEmp itself, and modDataView refers to that same DataView object.
        ' The ordering by employee, movement date and status therefore stays on davEmp after
        ' printing.
        davEmp.Sort = "aEmp, aFecMov, aSta"
        modDataView = davEmp

        frmImp.ShowDialog()

        ' The activity text is cut to 200 characters before Registra_seguridad records it with
        ' type "R".
        strTipo = "R"
        strActividad = "Reporte: Altas, Bajas y Modif: " & strMsg & "."
        strActividad = Mid(strActividad, 1, 200)
        Registra_seguridad()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' The database lookup runs only when the text reaches MaxLength. Shorter input skips straight
    ''' to Procesa_grid. On a full-length code that does not exist, the handler beeps, flags the box
    ''' and exits without refiltering, so the grid keeps its previous filter. A valid code clears
    ''' the flag and moves focus to txtDep.
    ''' </summary>
    Private Sub txtCla_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If bLoad = True Then Exit Sub

        If Len(txtCla.Text) = txtCla.MaxLength Then

            strCveCla = txtCla.Text

            ' ConnectionString is assigned before every Open because the same connection object is
            ' reused after being closed and disposed at the end of the previous lookup.
            cnnBDNomCla.ConnectionString = modstrcnnBDNom
            cnnBDNomCla.Open()

            Leer_Cla()

            cnnBDNomCla.Close()
            cnnBDNomCla.Dispose()

            ' bolExisteCla is the shared flag that Leer_Cla is relied on to set for strCveCla. It
            ' is read only after the connection has been closed.
            If Not bolExisteCla Then
                Beep()
                ErrorProv.SetError(txtCla, "No existe la clasificación")
                txtCla.Focus()
                Exit Sub
            End If


            ErrorProv.SetError(Me.txtCla, "")
            txtDep.Focus()
        End If

        Procesa_grid()

    End Sub

    ''' <summary>
    ''' Enter or Down left-pads the code with zeros to three characters, for example "7" becomes
    ''' "007". Changing the text fires TextChanged, which then runs the full-length lookup. An empty
    ''' box only keeps focus.
    ''' </summary>
    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtCla.Text) <> 0 Then
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            Else
                txtCla.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Esc characters are swallowed. Any other character passes only if
    ''' Char.IsNumber or Char.IsControl accepts it, so Backspace still works. IsNumber also accepts
    ''' non-ASCII numeric characters, not just 0-9.
    ''' </summary>
    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same check-then-refilter flow as txtCla, using strCveDep, Leer_Dep and bolExisteDep. A valid
    ''' code moves focus on to txtPue.
    ''' </summary>
    Private Sub txtDep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If bLoad = True Then Exit Sub

        If Len(txtDep.Text) = txtDep.MaxLength Then

            strCveDep = txtDep.Text

            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()

            Leer_Dep()

            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()

            If Not bolExisteDep Then
                Beep()
                ErrorProv.SetError(txtDep, "No existe el departamento")
                txtDep.Focus()
                Exit Sub
            End If

            ErrorProv.SetError(txtDep, "")
            txtPue.Focus()
        End If

        Procesa_grid()

    End Sub

    ''' <summary>
    ''' Zero-pads to three characters, as txtCla_KeyDown does, for example "12" becomes "012".
    ''' </summary>
    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtDep.Text) <> 0 Then
                txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
            Else
                txtDep.Focus()
            End If
        End If
    End Sub

    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Esc or Up steps focus back one box. The backward chain is txtGpo to txtPue to txtDep to
    ''' txtCla.
    ''' </summary>
    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then txtCla.Focus()
    End Sub

    ''' <summary>
    ''' Same flow for the position code, using strCvePue, Leer_Pue and bolExistePue. Success moves
    ''' focus to txtGpo.
    ''' </summary>
    Private Sub txtPue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
        If bLoad = True Then Exit Sub

        If Len(txtPue.Text) = txtPue.MaxLength Then

            strCvePue = txtPue.Text

            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()

            Leer_Pue()

            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()

            If Not bolExistePue Then
                Beep()
                ErrorProv.SetError(txtPue, "No existe el puesto")
                txtPue.Focus()
                Exit Sub
            End If

            ErrorProv.SetError(txtPue, "")
            txtGpo.Focus()
        End If

        Procesa_grid()

    End Sub

    Private Sub txtPue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtPue.Text) <> 0 Then
                txtPue.Text = StrDup(3 - Len(txtPue.Text), "0") & txtPue.Text
            Else
                txtPue.Focus()
            End If
        End If
    End Sub

    Private Sub txtPue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then e.Handled = True
        End If
    End Sub

    Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then txtDep.Focus()
    End Sub

    ''' <summary>
    ''' Same flow for the group code, using strCveGpo, Leer_Gpo and bolExisteGpo. Success moves
    ''' focus to txtNombre, which ends the forward chain.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If bLoad = True Then Exit Sub

        If Len(txtGpo.Text) = txtGpo.MaxLength Then

            strCveGpo = txtGpo.Text

            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()

            Leer_Gpo()

            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()

            If Not bolExisteGpo Then
                Beep()
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                txtGpo.Focus()
                Exit Sub
            End If


            ErrorProv.SetError(txtGpo, "")
            txtNombre.Focus()
        End If

        Procesa_grid()

    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) <> 0 Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            Else
                txtGpo.Focus()
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then e.Handled = True
        End If
    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then txtPue.Focus()
    End Sub

    ''' <summary>
    ''' The name filter has no database check and refilters on every keystroke.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub cmbSta_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSta.SelectedIndexChanged
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Bound to both CurrentCellChanged and Click, so moving to any cell highlights the whole row.
    ''' CurrentRowIndex is -1 when the grid has no current row, and then nothing is selected.
    ''' </summary>
    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.CurrentCellChanged, grdEmp.Click
        If grdEmp.CurrentRowIndex <> -1 Then grdEmp.Select(grdEmp.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Takes the same assign-and-close path as toolbar index 4, but only when a current row exists.
    ''' </summary>
    Private Sub grdEmp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.DoubleClick
        If grdEmp.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens the classification lookup modally and then reads modClaveCla. A non-empty code is
    ''' written into txtCla, which fires TextChanged, so the existence check and refilter run as if
    ''' the code had been typed. An empty value only returns focus.
    ''' </summary>
    Private Sub mnuConCla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim frmNom_ConsultarClasif As New frmNom_ConsultarClasif
        frmNom_ConsultarClasif.ShowDialog()

        If modClaveCla = "" Then
            txtCla.Focus()
        Else
            txtCla.Text = modClaveCla
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Same pattern with the department lookup and modClaveDep. Only this key is cleared when the
    ''' form loads.
    ''' </summary>
    Private Sub mnuConDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim frmNom_ConsultarDeptos As New frmNom_ConsultarDeptos
        frmNom_ConsultarDeptos.ShowDialog()

        If modClaveDep = "" Then
            txtDep.Focus()
        Else
            txtDep.Text = modClaveDep
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Same pattern with the position lookup and modClavePue feeding txtPue.
    ''' </summary>
    Private Sub mnuConPue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim frmNom_ConsultarPuestos As New frmNom_ConsultarPuestos
        frmNom_ConsultarPuestos.ShowDialog()

        If modClavePue = "" Then
            txtPue.Focus()
        Else
            txtPue.Text = modClavePue
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Same pattern with the group lookup and modClaveGpo feeding txtGpo.
    ''' </summary>
    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim frmNom_ConsultarGrupos As New frmNom_ConsultarGrupos
        frmNom_ConsultarGrupos.ShowDialog()

        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

#End Region

#Region "Verificar existencia de folio"

    ''' <summary>
    ''' Acts only when modTipNom is 2. It then enables button 8 if bolExisteFolNom is set and
    ''' disables it otherwise. Any other nomina type leaves the button unchanged.
    ''' </summary>
    Private Sub Verificar_Folio()
        'Verificar si existe folio
        If bolExisteFolNom = True Then

            'Si está generando una supernomina con folio existente activar botón eliminar
            If modTipNom = 2 Then
                tbaPrincipal.Buttons(8).Enabled = True
            End If

        Else

            'Si está generando una supernomina con folio NO existente desactivar botón eliminar
            If modTipNom = 2 Then
                tbaPrincipal.Buttons(8).Enabled = False
            End If

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Crear_davNom runs first so davNom exists before Registrar_EnGrid appends to it. Eight
    ''' connections are opened once for the whole loop and closed after it. For each of the
    ''' davEmp.Count employees, the row is read by position from table tabEmp, its income and
    ''' deduction lines are loaded, and they are written side by side into davNom.
    ''' </summary>
    Private Sub Cargar_Nomina()

        Crear_davNom()

        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()

        cnnBDNomClaCon.ConnectionString = modstrcnnBDNom
        cnnBDNomClaCon.Open()

        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()

        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()

        cnnBDNomGpo.ConnectionString = modstrcnnBDNom
        cnnBDNomGpo.Open()

        cnnBDNomIngr.ConnectionString = modstrcnnBDNom
        cnnBDNomIngr.Open()

        cnnBDNomEgre.ConnectionString = modstrcnnBDNom
        cnnBDNomEgre.Open()

        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()

        intMax = davEmp.Count
        Parametros_ProgressBar()

        ' Each employee is wrapped in its own Try, so an error is shown in a message box and the
        ' loop continues with the next employee.
        For intI = 0 To davEmp.Count - 1

            PBar1.PerformStep()

            Try

                'Traer datos del empleado que está en la fila de acuerdo al currentrowindex de la grid del formulario anterior
                dr2 = dasEmp.Tables("tabEmp").Rows(intI)

                strClave = dr2("aCve")
                strNomc = dr2("aNomc")

                Leer_Emp()

                'Cargar davIngr 

                Carga_davIngr()

                Carga_ConIngr()

                'Cargar davEgre
                Carga_davEgre()

                Carga_ConEgre()

                'Dependiendo del movimiento que sea
                If davIngr.Count > davEgre.Count Then
                    For intIngr = 0 To davIngr.Count - 1
                        Try
                            dr1 = dasIngr.Tables("tabIngr").Rows(intIngr)
                            Try
                                strConI = dr1("aPos")
                                strNconI = dr1("aDcon")

                                decCanI = dr1("aCan")
                                ' The unit label is always "DIAS" when a line exists. The unit
                                ' value is aExt divided by aCan, for example 3000 / 15 = 200. When
                                ' aCan is 0, aExt is used as is to avoid dividing by zero.
                                strUnidI = "DIAS"
                                If decCanI = 0 Then
                                    decUniI = dr1("aExt")
                                Else
                                    decUniI = dr1("aExt") / decCanI
                                End If
                                decExtI = dr1("aExt")

                                ' Past the end of the shorter deduction list, the deduction side
                                ' is blanked with empty strings and zeros. Empty strings rather
                                ' than Nothing are needed because Registrar_EnGrid calls Trim on
                                ' these fields.
                                If intIngr > davEgre.Count - 1 Then
                                    strConE = ""
                                    strNconE = ""
                                    decCanE = 0
                                    strUnidE = ""
                                    decUniE = 0
                                    decExtE = 0
                                    decSub = 0
                                Else
                                    dr2 = dasEgre.Tables("tabEgre").Rows(intIngr)
                                    strConE = dr2("aPos")
                                    strNconE = dr2("aDcon")

                                    decCanE = dr2("aCan")
                                    strUnidE = "DIAS"
                                    If decCanE = 0 Then
                                        decUniE = dr2("aExt")
                                    Else
                                        decUniE = dr2("aExt") / decCanE
                                    End If
                                    decExtE = dr2("aExt")
                                    ' aSub is copied only for the deduction line whose concept
                                    ' equals modCveIspt. Every other line writes 0.
                                    If modCveIspt = strConE Then
                                        decSub = dr2("aSub")
                                    Else
                                        decSub = 0
                                    End If
                                End If

                                'Registrar en grid
                                Registrar_EnGrid()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    Next
                Else
                    For intEgre = 0 To davEgre.Count - 1
                        Try
                            dr1 = dasEgre.Tables("tabEgre").Rows(intEgre)
                            Try
                                strConE = dr1("aPos")
                                strNconE = dr1("aDcon")

                                decCanE = dr1("aCan")
                                strUnidE = "DIAS"
                                If decCanE = 0 Then
                                    decUniE = dr1("aExt")
                                Else
                                    decUniE = dr1("aExt") / decCanE
                                End If
                                decExtE = dr1("aExt")
                                If modCveIspt = strConE Then
                                    decSub = dr1("aSub")
                                Else
                                    decSub = 0
                                End If

                                ' dr2 held the employee row earlier. strClave and strNomc were
                                ' copied out before the loop, so reusing dr2 here for the paired
                                ' income row does not change those values.
                                If intEgre > davIngr.Count - 1 Then
                                    strConI = ""
                                    strNconI = ""
                                    decCanI = 0
                                    strUnidI = ""
                                    decUniI = 0
                                    decExtI = 0
                                Else
                                    dr2 = dasIngr.Tables("tabIngr").Rows(intEgre)
                                    strConI = dr2("aPos")
                                    strNconI = dr2("aDcon")

                                    decCanI = dr2("aCan")
                                    strUnidI = "DIAS"
                                    If decCanI = 0 Then
                                        decUniI = dr2("aExt")
                                    Else
                                        decUniI = dr2("aExt") / decCanI
                                    End If
                                    decExtI = dr2("aExt")
                                End If
                                'Registrar en grid
                                Registrar_EnGrid()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    Next
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            'Avanzar al siguiente empleado del grid
            Me.grdEmp.UnSelect(grdEmp.CurrentRowIndex)
            Me.grdEmp.CurrentRowIndex = intI + 1

        Next

        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()

        cnnBDNomClaCon.Close()
        cnnBDNomClaCon.Dispose()

        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()

        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()

        cnnBDNomGpo.Close()
        cnnBDNomGpo.Dispose()

        cnnBDNomIngr.Close()
        cnnBDNomIngr.Dispose()

        cnnBDNomEgre.Close()
        cnnBDNomEgre.Dispose()

        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()

        PBar1.Visible = False

        ' After the loop, if the grid has a current row, selection returns to the first row.
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If

    End Sub

#Region "Crear y utilizar datview de nomina"

    ''' <summary>
    ''' Appends one davNom row from the shared fields as they stand at call time. Employee columns
    ''' such as aRfc, aCla and aSalDia therefore repeat on every row of the same employee. AddNew,
    ''' BeginEdit and EndEdit commit the row into the table behind davNom. A failure is shown and
    ''' that row is skipped.
    ''' </summary>
    Private Sub Registrar_EnGrid()
        'Registrar de una vez por empleado
        Try
            Dim drvNom As DataRowView = davNom.AddNew
            drvNom.BeginEdit()

            drvNom.Item("aCve") = strClave.Trim
            drvNom.Item("aNom") = strNomc.Trim
            drvNom.Item("aIngCve") = strConI.Trim
            drvNom.Item("aIngNom") = strNconI.Trim
            drvNom.Item("aIngCan") = decCanI
            drvNom.Item("aIngUnid") = strUnidI
            drvNom.Item("aIngUnit") = decUniI
            ' The amount written here is copied from aExt, not recomputed as quantity times unit,
            ' so a zero quantity still writes the full amount.
            drvNom.Item("aIngExt") = decExtI
            drvNom.Item("aEgrCve") = strConE.Trim
            drvNom.Item("aEgrNom") = strNconE.Trim
            drvNom.Item("aEgrCan") = decCanE
            drvNom.Item("aEgrUnid") = strUnidE
            drvNom.Item("aEgrUnit") = decUniE
            drvNom.Item("aEgrExt") = decExtE
            drvNom.Item("aRfc") = strRfc
            drvNom.Item("aCurp") = strCur
            drvNom.Item("aIms") = strIms
            drvNom.Item("aCla") = strCla
            drvNom.Item("aPue") = strPue
            drvNom.Item("aDep") = strDep
            drvNom.Item("aFecIng") = strFecIng
            drvNom.Item("aSalDia") = decSueDia
            drvNom.Item("aSalInt") = decSueInt
            drvNom.Item("aSub") = decSub

            drvNom.EndEdit()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Fills tabNom from vwNomina filtered on the fixed key "00000". This gives davNom the view's
    ''' columns so that Registrar_EnGrid can append rows to it. strClave is overwritten here, and
    ''' Cargar_Nomina then sets it again for each employee.
    ''' </summary>
    Private Sub Crear_davNom()
        strClave = "00000"
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strNom = "SELECT * FROM vwNomina WHERE aCve = " & PreparaStr(strClave)

            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            dasNom = New DataSet
            dapNom.Fill(dasNom, "tabNom")
            datNom = dasNom.Tables("tabNom")

            If dasNom IsNot Nothing Then
                davNom = New DataView
                davNom = dasNom.Tables("tabNom").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Disposing the DataSet does not clear its tables, so davNom stays usable after the
            ' Finally block.
            dapNom.Dispose()
            dasNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub

    Private Sub Carga_davIngr()
        Try
            strIngr = "EXEC sp_AcumEmp2 @Fec1, @Fec2, @Cve, @Par4, @Par5"

            dapIngr.SelectCommand = New SqlCommand(strIngr, cnnBDNomIngr)
            ' The values are bound as command parameters through AddWithValue, and all of them are
            ' sent as strings, including the yyyyMMdd dates.
            dapIngr.SelectCommand.Parameters.AddWithValue("@Fec1", strFec1)
            dapIngr.SelectCommand.Parameters.AddWithValue("@Fec2", strFec2)
            dapIngr.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            dapIngr.SelectCommand.Parameters.AddWithValue("@Par4", "0")
            dapIngr.SelectCommand.Parameters.AddWithValue("@Par5", "1")
            dasIngr = New DataSet
            dapIngr.Fill(dasIngr, "tabIngr")

            datIngr = dasIngr.Tables("tabIngr")

            If dasIngr IsNot Nothing Then
                davIngr = New DataView
                davIngr = dasIngr.Tables("tabIngr").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is not closed here, so Carga_davEgre and later employees can keep
            ' using the connections Cargar_Nomina opened. Disposing dasIngr leaves its rows
            ' readable through davIngr.
            dapIngr.Dispose()
            dasIngr.Dispose()
        End Try
    End Sub

#End Region

End Class
