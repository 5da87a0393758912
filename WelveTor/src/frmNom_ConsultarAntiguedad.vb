Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarAntiguedad
    Inherits System.Windows.Forms.Form
#Region " Oficinas de Inicialización de la Imagen del Logo   ...................................... "
#End Region
#Region " Oficinas de Conexión y DataAdapter "
#End Region
#Region " Oficinas de Carga de los DropDowns   ................................ "
#End Region
#Region " Objetos y Variables   ................................"
#End Region
#Region " Controles   ................................"
#End Region
#Region " Load del formulario   ..........................................................................."
    ''' <summary>
    ''' Order matters here: the logo and filters are set up first, and only then is bLoad cleared.
    ''' Every filter TextChanged handler returns early while bLoad is True, so it must be False
    ''' before the user types. The grid is then built and the view loaded before lblReg reads
    ''' davEmp.Count.
    ''' </summary>
    Private Sub frmNom_ConsultarAntiguedad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Inicializa las variables con la información del logo
        claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveDep = ""
        Inicializar_filtros()
        bLoad = False
        Exhibe_grid()
        carga_Vista()
        ' Habilita formas de orden y búsqueda
        lblReg.Text = davEmp.Count.ToString
        Call Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        ' Button index 4 is the "seleccionar y salir" case in tbaPrincipal_ButtonClick, so
        ' modStaRep = 1 makes the form a view-only consultation.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons.Item(4).Enabled = False
        End If
        '
        'Proyectar reporte  consulta
        '
        chkSolMes.Checked = False
        fraRep.Visible = False
        ' Any modTipRep other than "0" to "3" leaves the designer title and keeps fraRep hidden.
        Select Case modTipRep
            Case "0"
                '
                'consultar antiguedades
                '
                Me.Text = "Sistema de Nómina - Consultar  Antiguedad  de  Empleados"
            Case "1"
                '
                'consultar onomásticos
                '
                Me.Text = "Sistema de Nómina - Consultar  Onomásticos"
            Case "2"
                '
                'consultar vacaciones
                '
                fraRep.Visible = True
                fraCalVac.Visible = True
                cmbTab.SelectedIndex = 2
                ' mVac 0 hides the calculation frame, so printing takes report 50. mVac 1 forces
                ' chkCalVac on and locks it, so printing always goes through Carga_Reporte and
                ' report 52.
                Select Case mVac
                    Case 0
                        Me.Text = "Sistema de Nómina - Vacaciones"
                        chkCalVac.Checked = False
                        fraCalVac.Visible = False
                    Case 1
                        Me.Text = "Sistema de Nómina - Cálculo  de  Vacaciones"
                        chkCalVac.Checked = True
                        fraCalVac.Visible = True
                        chkCalVac.Enabled = False
                        chkSolMes.Checked = False
                        fraRep.Visible = False
                End Select
            Case "3"
                '
                'consultar aguinaldos
                '
                Me.Text = "Sistema de Nómina - Consultar  Aguinaldos"
        End Select
        lblNomMes.Text = modNomMes
        ' modSta stays 0 unless toolbar button 4 sets it to 1 before closing; the double-click
        ' path closes without touching it.
        modSta = 0
    End Sub
#End Region
#Region " Rutinas del tool bar   ......................................................................................."
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only button positions 2, 4 and 6 do anything; a click on any other position falls
        ' through the Select.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' borrar filtros
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4 ' seleccionar y salir
                ' The empty Catch means an exception in Asigna_campos leaves the form open, with
                ' modDataView and modSta unchanged, and nothing is shown.
                Try
                    Asigna_campos()
                    modDataView = davEmp
                    modSta = 1
                    Me.Close()
                Catch err As Exception
                End Try
            Case 6 ' imprimir
                Cursor.Current = Cursors.WaitCursor
                ' Builds a readable summary of the active filters. For example, txtCla "001" and
                ' txtNombre " Ana " give ",  CLA 001,  Ana". txtGpo is not included in this
                ' summary.
                modFiltros = ""
                If txtCla.Text <> "" Then
                    modFiltros = modFiltros & ",  CLA " & txtCla.Text
                End If
                If txtDep.Text <> "" Then
                    modFiltros = modFiltros & ",  DEP " & txtDep.Text
                End If
                If txtPue.Text <> "" Then
                    modFiltros = modFiltros & ",  PUE " & txtPue.Text
                End If
                If txtNombre.Text <> "" Then
                    modFiltros = modFiltros & ",  " & txtNombre.Text.Trim
                End If
                '
                strMsg = ""
                ' Trim removes spaces only, so the leading comma survives. The example above
                ' becomes strMsg ", ,  CLA 001,  Ana", and Mid then caps it at 200 characters for
                ' the activity log.
                modMsg = modFiltros.Trim
                strMsg = strMsg & ", " & modMsg.Trim
                strMsg = Mid(strMsg, 1, 200)
                '
                Select Case modTipRep
                    Case "0"
                        '
                        'imprimir consulta antiguedades
                        '
                        modRep = 47
                        modDataView = davEmp
                        frmImp.ShowDialog()
                    Case "1"
                        '
                        'imprimir onomásticos
                        '
                        modRep = 48
                        ' This replaces whatever RowFilter and Sort davEmp had with the operating
                        ' month, so Exhibe_grid and carga_Vista run after the dialog to rebuild
                        ' the grid.
                        strFiltro = "(aMesOno = " & PreparaStr(modMesOpe) & ")"
                        davEmp.RowFilter = strFiltro
                        davEmp.Sort = "aMesOno"
                        modDataView = davEmp
                        frmImp.ShowDialog()
                        Call Exhibe_grid()
                        carga_Vista()
                    Case "2"
                        '
                        'imprimir vacaciones
                        '
                        If chkCalVac.Checked Then
                            '
                            'calcula antes de imprimir
                            '
                            If grdEmp.CurrentRowIndex = -1 Then
                                Cursor.Current = Cursors.Default
                                Exit Sub
                            End If
                            Carga_Reporte()
                            mTabla = ""
                            ' The mTabla label follows the same cmbTab index order that
                            ' Carga_Tablas uses to pick the table code.
                            Select Case cmbTab.SelectedIndex
                                Case 0
                                    mTabla = "Tabla Ispt semanal"
                                Case 1
                                    mTabla = "Tabla Ispt decenal"
                                Case 2
                                    mTabla = "Tabla Ispt quincenal"
                                Case 3
                                    mTabla = "Tabla Ispt mensual"
                                Case 4
                                    mTabla = "Tabla Ispt anual"
                            End Select
                            modRep = 52
                        Else
                            modRep = 50
                        End If
                        modDataView = davEmp
                        frmImp.ShowDialog()
                    Case "3"
                        '
                        'imprimir aguinaldos
                        '
                        modRep = 51
                        modDataView = davEmp
                        frmImp.ShowDialog()
                End Select
                ' Logging runs after the print dialog closes for every mode. If modTipRep matches
                ' no case, strActividad keeps whatever value it already held.
                strTipo = "R"
                Select Case modTipRep
                    Case "0"
                        strActividad = "Reporte: Antiguedad de Empleados " & strMsg & "."
                    Case "1"
                        strActividad = "Reporte: Onomásticos " & strMsg & "."
                    Case "2"
                        strActividad = "Reporte: Vacaciones " & strMsg & "."
                    Case "3"
                        strActividad = "Reporte: Aguinaldos " & strMsg & "."
                End Select
                Call Registra_seguridad()
                Cursor.Current = Cursors.Default
        End Select
    End Sub
#End Region
#Region " Manejo de eventos de los textbox   ................................"
#Region " Clasificación   ................................"
    Private Sub txtCla_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        ' The database check runs only when the text reaches MaxLength. A shorter, partial code
        ' skips straight to Procesa_grid, so the grid re-filters on every digit.
        If Len(txtCla.Text) = txtCla.MaxLength Then
            strCveCla = txtCla.Text
            ' The connection is opened just around Leer_Cla, then closed and disposed;
            ' bolExisteCla is read once it returns.
            Me.cnnBDNomCla.ConnectionString = modstrcnnBDNom
            Me.cnnBDNomCla.Open()
            Leer_Cla()                     ' solo manejo la existencia de la clasificación 
            Me.cnnBDNomCla.Close()
            Me.cnnBDNomCla.Dispose()
            ' An unknown code beeps, flags the box and returns before Procesa_grid, so the grid
            ' keeps its previous filter.
            If bolExisteCla = False Then
                Beep()
                ErrorProv.SetError(txtCla, "No existe la clasificación")
                txtCla.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtCla, "")
            End If
            txtDep.Focus()
        End If
        Call Procesa_grid()
    End Sub

    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            If Len(txtCla.Text) <> 0 Then
                ' Pads the code with leading zeros to three characters, so "7" becomes "007".
                ' Setting Text raises TextChanged, and with a MaxLength of 3 that triggers the
                ' existence check. An empty box just keeps focus.
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            Else
                txtCla.Focus()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        ' Enter, Tab and Escape are swallowed here so they insert no character; Enter is acted on
        ' in KeyDown instead. After that, only digits and control keys such as Backspace reach the
        ' box.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        '
        ' checa si el dígito oprimido es número
        '
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            ' si es número lo deja escribir y no hace nada
        Else
            ' si es otra cosa que un número entonces ... eliminar
            e.Handled = True
        End If
    End Sub
#End Region
#Region " Departamento   ......................................................................................."
    Private Sub txtDep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        ' Same flow as the clasificación box: validate at full length with Leer_Dep, then move on
        ' to txtPue. An unknown code returns before re-filtering.
        If Len(txtDep.Text) = txtDep.MaxLength Then
            strCveDep = txtDep.Text
            Me.cnnBDNomDep.ConnectionString = modstrcnnBDNom
            Me.cnnBDNomDep.Open()
            Leer_Dep()                     ' solo manejo la existencia del departamento 
            Me.cnnBDNomDep.Close()
            Me.cnnBDNomDep.Dispose()
            If bolExisteDep = False Then
                Beep()
                ErrorProv.SetError(txtDep, "No existe el departamento")
                txtDep.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtDep, "")
            End If
            txtPue.Focus()
        End If
        Call Procesa_grid()
    End Sub

    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            If Len(txtDep.Text) <> 0 Then
                ' Zero-pads to three characters, as in txtCla_KeyDown.
                txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
            Else
                txtDep.Focus()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        '
        ' checa si el dígito oprimido es número
        '
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            ' si es número lo deja escribir y no hace nada
        Else
            ' si es otra cosa que un número entonces ... eliminar
            e.Handled = True
        End If
    End Sub

    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        ' Up or Escape walks focus back one step in the filter chain, here to txtCla.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCla.Focus()
        End If
    End Sub
#End Region
#Region " Puesto   ......................................................................................."
    Private Sub txtPue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        ' Validates the puesto code with Leer_Pue at full length; a valid code moves focus on to
        ' txtGpo.
        If Len(txtPue.Text) = txtPue.MaxLength Then
            strCvePue = txtPue.Text
            Me.cnnBDNomPue.ConnectionString = modstrcnnBDNom
            Me.cnnBDNomPue.Open()
            Leer_Pue()                     ' solo manejo la existencia del puesto 
            Me.cnnBDNomPue.Close()
            Me.cnnBDNomPue.Dispose()
            If bolExistePue = False Then
                Beep()
                ErrorProv.SetError(txtPue, "No existe el puesto")
                txtPue.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtPue, "")
            End If
            txtGpo.Focus()
        End If
        Call Procesa_grid()
    End Sub

    Private Sub txtPue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            If Len(txtPue.Text) <> 0 Then
                txtPue.Text = StrDup(3 - Len(txtPue.Text), "0") & txtPue.Text
            Else
                txtPue.Focus()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub txtPue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        '
        ' checa si el dígito oprimido es número
        '
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            ' si es número lo deja escribir y no hace nada
        Else
            ' si es otra cosa que un número entonces ... eliminar
            e.Handled = True
        End If
    End Sub

    Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        ' Steps back to txtDep.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtDep.Focus()
        End If
    End Sub
#End Region
#Region " Grupo   ......................................................................................."
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        ' Validates the grupo code with Leer_Gpo at full length; a valid code ends the chain on
        ' txtNombre.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            strCveGpo = txtGpo.Text
            Me.cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            Me.cnnBDNomGpo.Open()
            Leer_Gpo()                     ' solo manejo la existencia del grupo 
            Me.cnnBDNomGpo.Close()
            Me.cnnBDNomGpo.Dispose()
            If bolExisteGpo = False Then
                Beep()
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                txtGpo.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtGpo, "")
            End If
            txtNombre.Focus()
        End If
        Call Procesa_grid()
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            If Len(txtGpo.Text) <> 0 Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            Else
                txtGpo.Focus()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        '
        ' checa si el dígito oprimido es número
        '
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            ' si es número lo deja escribir y no hace nada
        Else
            ' si es otra cosa que un número entonces ... eliminar
            e.Handled = True
        End If
    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        ' Steps back to txtPue.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtPue.Focus()
        End If
    End Sub
#End Region
#End Region
#Region " Nombre   ................................"
    ''' <summary>
    ''' The name filter has no bLoad guard and no length check, so every keystroke re-runs
    ''' Procesa_grid.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub
#End Region
#Region " Solo el mes seleccionado   ................................"
    Private Sub chkSolMes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSolMes.CheckedChanged
        Procesa_grid()
    End Sub
#End Region
#Region " Evento para seleccionar una fila   ................................"
    ''' <summary>
    ''' Wired to both CurrentCellChanged and Click so the whole current row stays highlighted. A
    ''' CurrentRowIndex of -1 means no row is current.
    ''' </summary>
    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.CurrentCellChanged, grdEmp.Click
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.Select(grdEmp.CurrentRowIndex)
        End If
    End Sub
#End Region
#Region " Evento para seleccionar una fila (click doble)   ..................."
    ''' <summary>
    ''' Unlike toolbar button 4, this path neither assigns modDataView nor sets modSta before
    ''' closing.
    ''' </summary>
    Private Sub grdEmp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.DoubleClick
        If grdEmp.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub
#End Region
#Region " Carga el reporte de vacaciones   ................................"
    ''' <summary>
    ''' Takes the key and name from davEmp at the grid's current row index. It then loads the
    ''' employee and vacation days, and runs the calculations in a fixed order: tables first, then
    ''' subsidy, taxable income, tax and IMSS.
    ''' </summary>
    Private Sub Carga_Reporte()
        '
        'carga el reporte
        '
        mStrCveEmp = davEmp.Item(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
        mStrNomEmp = davEmp.Item(grdEmp.CurrentRowIndex)("aNomc").ToString.Trim
        '
        'asigna datos de empleado
        '
        Call Leer_Emp()
        '
        'calcula vacaciones
        '
        Call Calcular_DiasVac()
        ' Worked example: 12 days × daily salary 500 gives mDecVac 6000, and mdecPri 0.25 gives a
        ' premium of 1500. With mdecUma 80, the exempt cap is 1200; 1500 is not below it, so
        ' decExe stays 1200. decExt is then 7500 and decTotIng is 6300. The exempt amount is the
        ' smaller of the premium and 15 × mdecUma.
        mDecDiaVac = Me.decDiaVac
        mDecVac = mDecDiaVac * mDecSueDia
        mDecPriVac = mdecPri * mDecVac
        Me.decExe = mdecUma * 15
        If mDecPriVac < Me.decExe Then
            Me.decExe = mDecPriVac
        End If
        Me.decExt = mDecVac + mDecPriVac
        Me.decTotIng = Me.decExt - Me.decExe

        mMes = modMesOpe
        ' Zero-pads the operating month to two characters, so "3" becomes "03".
        mMes = StrDup(2 - Len(mMes.Trim), "0") & mMes.Trim

        ' Carga_Tablas must run first: it picks the table code and deduction base, and it calls
        ' Leer_PrmImss, which loads the rates Calcular_Imss uses. Each result is then copied out
        ' of the field its routine fills (decSubPag, decUnit, decImss).
        Call Carga_Tablas()
        Call Calcular_SubEmp()
        mDecSubEmp = decSubPag
        Call Calcular_DecIngGrav()
        Call Calcular_Ispt()
        mDecIspt = decUnit

        Call Calcular_Imss()
        mDecImss = decImss
    End Sub
#End Region
#Region " Carga tablas   ................................"
    Private Sub Carga_Tablas()
        ' Starts with the raw index text. With no selection (-1), strTabIspt stays "-1" and
        ' decSalMinDed keeps its previous value, since no case matches.
        Me.strTabIspt = Me.cmbTab.SelectedIndex.ToString
        Select Case Me.cmbTab.SelectedIndex.ToString
            Case "0"
                Me.strTabIspt = "07"
                ' Each case sets a two-digit table code and a period deduction base in UMA units.
                ' With mdecUma 100, index 0 gives 700, index 2 gives 1500, and index 4 gives
                ' 36500. Index 3 uses the mdecFacDiaMes day factor instead of a fixed count.
                Me.decSalMinDed = 7 * mdecUma

            Case "1"
                Me.strTabIspt = "10"
                Me.decSalMinDed = 10 * mdecUma

            Case "2"
                Me.strTabIspt = "15"
                Me.decSalMinDed = 15 * mdecUma

            Case "3"
                Me.strTabIspt = "30"
                Me.decSalMinDed = mdecFacDiaMes * mdecUma

            Case "4"
                Me.strTabIspt = "12"
                Me.decSalMinDed = 365 * mdecUma

        End Select
        Call Carga_TablaSubsidio()
        Call Carga_TablaIspt()
        Call Leer_PrmImss()
    End Sub
#End Region
#Region " Calcular Imss  "
    ''' <summary>
    ''' IMSS is 0 unless decSueDia exceeds mdecUma.
    ''' </summary>
    Private Sub Calcular_Imss()
        decImss = 0
        If decSueDia > mdecUma Then

            '
            'calcula la base a cotizar
            '

            If decSueInt > (decTopInvVej * mdecUma) Then
                decIntInvVej = (decTopInvVej * mdecUma)
            Else
                decIntInvVej = decSueInt
            End If

            If decSueInt > (decTopEnfMat * mdecUma) Then
                decIntEnfMat = (decTopEnfMat * mdecUma)
            Else
                decIntEnfMat = decSueInt
            End If

            ' The excess over 3 × mdecUma is taken from the already capped value. With mdecUma
            ' 100, decSueInt 500 and a cap of 25, decIntEnfMat is 500 and the excess is 200.
            If decSueInt > (3 * mdecUma) Then
                decExcIntEnfMat = (decIntEnfMat - (3 * mdecUma))
            Else
                decExcIntEnfMat = 0
            End If

            '
            'calcula la cuota obrera
            '
            decDias = mDecDiaVac
            ' Riesgo de trabajo, the H3 branch, guardería and retiro are multiplied by days and
            ' rate only, with no salary base.
            decTotRieTra = (decDias * (decRieTraEmp / 100))
            '
            'seguro de enfermedad y maternidad (excedente de 3 veces el salario mínimo)
            '
            decTotEnfMatH3 = (decDias * (decEnfMatH3Emp / 100))
            decTotEnfMatM3 = ((decDias * decExcIntEnfMat) * (decEnfMatM3Emp / 100))
            decTotEnfMatDin = ((decDias * decIntEnfMat) * (decEnfMatDinEmp / 100))
            decTotEnfMatPen = ((decDias * decIntEnfMat) * (decEnfMatPenEmp / 100))
            decTotInvVid = ((decDias * decIntInvVej) * (decInvVidEmp / 100))
            decTotGua = (decDias * (decGuaEmp / 100))
            decTotCesVej = ((decDias * decIntInvVej) * (decCesVejEmp / 100))
            decTotRet = (decDias * (decRetEmp / 100))
            decImss = decTotRieTra + decTotEnfMatH3 + decTotEnfMatM3 + decTotEnfMatDin + decTotEnfMatPen + decTotInvVid + decTotGua + decTotCesVej + decTotRet
        End If
    End Sub
#End Region
#Region " Lee parámetros de Imss "
    ''' <summary>
    ''' Loads the employee IMSS rates and caps for key strCvePrm; a Nothing key is sent as an empty
    ''' string. Only the first row is read.
    ''' </summary>
    Private Sub Leer_PrmImss()
        Try
            Me.cnnBDNomIms.ConnectionString = modstrcnnBDNom
            Me.cnnBDNomIms.Open()           ' abrir la conexión
            strIms = "SELECT * FROM NomIms " &
               "WHERE NomIms_Cve = @Cve"
            cmdIms = New SqlCommand(strIms, Me.cnnBDNomIms)
            cmdIms.Parameters.AddWithValue("@Cve", If(strCvePrm, String.Empty))
            Me.dapIms.SelectCommand = New SqlCommand(strPrm, Me.cnnBDNomIms)
            darIms = cmdIms.ExecuteReader()
            ' Columns are read by ordinal: every third one from 2 to 26 for rates, then 28 to 31
            ' for caps. Each read has its own Try, so a NULL or non-decimal column sets only that
            ' field to 0 without stopping the rest.
            If darIms.HasRows Then
                If darIms.Read Then
                    Try
                        Me.decRieTraEmp = darIms.GetDecimal(2)
                    Catch ex As Exception
                        Me.decRieTraEmp = 0
                    End Try
                    Try
                        Me.decEnfMatH3Emp = darIms.GetDecimal(5)
                    Catch ex As Exception
                        Me.decEnfMatH3Emp = 0
                    End Try
                    Try
                        Me.decEnfMatM3Emp = darIms.GetDecimal(8)
                    Catch ex As Exception
                        Me.decEnfMatM3Emp = 0
                    End Try
                    Try
                        Me.decEnfMatDinEmp = darIms.GetDecimal(11)
                    Catch ex As Exception
                        Me.decEnfMatDinEmp = 0
                    End Try
                    Try
                        Me.decEnfMatPenEmp = darIms.GetDecimal(14)
                    Catch ex As Exception
                        Me.decEnfMatPenEmp = 0
                    End Try
                    Try
                        Me.decInvVidEmp = darIms.GetDecimal(17)
                    Catch ex As Exception
                        Me.decInvVidEmp = 0
                    End Try
                    Try
                        Me.decGuaEmp = darIms.GetDecimal(20)
                    Catch ex As Exception
                        Me.decGuaEmp = 0
                    End Try
                    Try
                        Me.decCesVejEmp = darIms.GetDecimal(23)
                    Catch ex As Exception
                        Me.decCesVejEmp = 0
                    End Try
                    Try
                        Me.decRetEmp = darIms.GetDecimal(26)
                    Catch ex As Exception
                        Me.decRetEmp = 0
                    End Try
                    Try
                        Me.decTopEnfMat = darIms.GetDecimal(28)
                    Catch ex As Exception
                        Me.decTopEnfMat = 0
                    End Try
                    Try
                        Me.decTopInvVej = darIms.GetDecimal(29)
                    Catch ex As Exception
                        Me.decTopInvVej = 0
                    End Try
                    Try
                        Me.decTopInf = darIms.GetDecimal(30)
                    Catch ex As Exception
                        Me.decTopInf = 0
                    End Try
                    Try
                        Me.decTopSar = darIms.GetDecimal(31)
                    Catch ex As Exception
                        Me.decTopSar = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdIms IsNot Nothing Then cmdIms.Dispose()
            Me.dapIms.Dispose()
            If darIms IsNot Nothing Then darIms.Close()
            Me.cnnBDNomIms.Close()
            Me.cnnBDNomIms.Dispose()
        End Try
    End Sub
#End Region
End Class
