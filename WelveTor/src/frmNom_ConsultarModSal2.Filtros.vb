#Region "Imports"
Imports System.Data.SqlClient
Imports System.IO.StreamReader
Imports System.IO.StreamWriter
Imports System.Security
Imports System.Security.Cryptography
#End Region

Partial Public Class frmNom_ConsultarModSal2
    Inherits System.Windows.Forms.Form

    Private Sub frmNom_ConsultarModSal2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Exhibimos la imagen del logotipo.
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        'Definimos si es Intel o AMD
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' On a 64-bit processor the x86 Program Files folder is used. The notepad path built from
        ' strPF depends on this.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        'Inicializamos la variable de clave de departamento.
        modClaveDep = ""

        'Desabilitamos el contro dtpFecMod ya que tiene valor predeterminado.
        bLoad = True

        'Inicializar los filtros
        Inicializar_filtros()
        ' The movement date stays disabled because it keeps its default value.
        dtpFecMod.Enabled = False

        'Identificamos el mes actual y posisionamos el bimestre correspondiente.
        intMes = Today.Month
        ' Maps the current month to its two-month period, so the index is (month - 1) \ 2. For
        ' example, August (8) gives index 3.
        Select Case intMes
            Case 1, 2
                cmbBim.SelectedIndex = 0
            Case 3, 4
                cmbBim.SelectedIndex = 1
            Case 5, 6
                cmbBim.SelectedIndex = 2
            Case 7, 8
                cmbBim.SelectedIndex = 3
            Case 9, 10
                cmbBim.SelectedIndex = 4
            Case 11, 12
                cmbBim.SelectedIndex = 5
        End Select
        ' bLoad stays True while the filters and the period are set, so the TextChanged and
        ' ValueChanged handlers skip the key lookups and grid refreshes. Clearing it before this
        ' point would run a query for every control that gets initialized.
        bLoad = False

        'Llamamos al procedimiento que define los tooltips a cada uno de los objetos del formulario.
        Tool_tips()

        'Vaciamos la variable de ordenamiento.
        modStrSort = ""

        'Si es un reporte en excel solo se podrá exhibir en pantalla.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If

        'Presentamos el formulario
        Select Case mStaOpc
            Case 0
                Me.Text = "Sistema de Nómina  -  Comunicación de Inscripción de trabajadores al IMSS"
            Case 1
                Me.Text = "Sistema de Nómina  -  Comunicación de baja de trabajadores al IMSS"
            Case 2
                Me.Text = "Sistema de Nómina  -  Comunicación de Modificación de Salarios al IMSS"
            Case 3
                Me.Text = "Sistema de Nómina  -  Comunicación al SUA en dispositivos magneticos"
                fraMov.Visible = True
        End Select

        'Exhibe los datos en el grid
        Exhibe_grid()

        'Cargamos el vector segun el número de empleados que se visualizan en el grid.
        carga_Vista()

        'Visualizamos el grid de acuerdo al filtro seleccionado.
        Procesa_grid()
        ' Focus starts on the name filter.
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        'Ver que botón se presiono
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                'Si el botón presionado fue limpiar los filtros, entonces asignar 
                'la condición de 'todos' a los controles de filtros.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Inicializar_filtros()

                'Exhibe los datos en el grid
                Exhibe_grid()

                'Cargamos el vector segun el número de empleados que se visualizan en el grid.
                carga_Vista()

                'Visualizamos el grid de acuerdo al filtro seleccionado.
                Procesa_grid()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 4
                'Salir
                Try
                    ' Any failure while assigning the fields or closing is shown, and the screen
                    ' stays open.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 6
                'preliminar
                Proceso_Imprimir()

            Case 8
                'txt
                'Desplegamos el explorador de archivos
                opfExplorador.Reset()
                opfExplorador.InitialDirectory = mPathImss
                opfExplorador.Filter = "key files (*.*)|*.*"
                opfExplorador.FilterIndex = 2
                opfExplorador.RestoreDirectory = True
                If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The stream is opened only to confirm that the chosen file can be opened. It
                    ' is closed before the editor starts, so the editor can open the file itself.
                    stmRuta = opfExplorador.OpenFile()
                    If (Not (stmRuta Is Nothing)) Then
                        strTxt = opfExplorador.FileName.Trim()
                        stmRuta.Close()
                        Try
                            proProc = New System.Diagnostics.Process()
                            ' The editor path is strPF followed by strDirUti, so strDirUti must
                            ' begin with a backslash.
                            proProc.StartInfo.FileName = strPF + strDirUti + "\notepad.exe"
                            proProc.StartInfo.Arguments = strTxt
                            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                            proProc.Start()
                            ' WaitForExit blocks this screen until the editor is closed.
                            proProc.WaitForExit()
                            proProc.Close()

                        Catch err As Exception
                            MessageBox.Show(err.Message)
                        End Try
                    End If
                End If

            Case 10
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' Opens the IMSS portal in the default browser.
                System.Diagnostics.Process.Start("http://idse.imss.gob.mx/imss/")
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Select
    End Sub

    Private Sub Proceso_Imprimir()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Limpiamos la variable donde se almacena el total de registros.
        strMsg = ""

        'Carga la variable que almacena los nombres de los filtros que se seleccionaron
        modFiltros = ""
        ' yyyyMMdd puts the year first with zero-padded month and day, so comparing the strings
        ' gives the same order as comparing the dates. Both ends of the range are inclusive.
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        'Armamos el filtro de fechas
        strFilFecha = "(NomAbm_FecMov >= " + PreparaStr(strFec1) + " AND NomAbm_FecMov <= " + PreparaStr(strFec2) + ")"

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

        ' The filter names are limited to 200 characters. Each name is preceded by a comma and
        ' spaces, so the text starts with ", ".
        modMsg = Mid(modFiltros, 1, 200)

        'Actualizamos las fechas de los bimestres para querys.
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        mRegPat = "REGISTRO PATRONAL  " & modImss & "          NUMERO DE GUIA  01400"
        ' modFiltros is overwritten here with the date range, after its filter names were copied
        ' into modMsg. Moving this line above that copy would lose the filter names.
        modFiltros = "Del " & dtpFechaIni.Value.Date.ToShortDateString & " al " & dtpFechaFin.Value.Date.ToShortDateString

        'Drogamos el grid y lo alimentamos de acuerdo a los filtros
        Procesa_grid()

        'Si es un reporte en excel no se envia directamente a imprimir 
        'solamente se exporta, por lo que no se emiten datos a excel.
        Select Case mStaOpc
            ' Each mode prints a different report number. A mode outside 0 to 3 keeps the previous
            ' modRep and activity text.
            Case 0
                modRep = 67
                strActividad = "Reporte: Insripción del trabajador " & strMsg & "."
            Case 1
                modRep = 68
                strActividad = "Reporte: Baja del trabajador " & strMsg & "."
            Case 2
                modRep = 66
                strActividad = "Reporte: Modificación de salario integrado " & strMsg & "."
            Case 3
                modRep = 70
                strActividad = "Reporte: Archivo para SUA " & strMsg & "."
        End Select

        'vaciamos el dataview alimentado con la informacvion que se va envio a imprimir al crystal
        modDataView = davEmp

        ' The print form is modal. The text file is only written after it closes, and only when at
        ' least one row matched.
        frmImp.ShowDialog()

        'Crear el archivo txt
        If davEmp.Count > 0 Then
            Crear_ArchivoTxt()
        End If

        'registramos en la bitacora de seguridad la impresion del reporte
        strTipo = "R"
        ' The activity text is cut to 200 characters before it is written to the security log. Mid
        ' keeps shorter texts unchanged.
        strActividad = Mid(strActividad, 1, 200)

        Module1.Registra_seguridad()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub txtCla_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If bLoad = False Then

            ' The key is only looked up once it reaches MaxLength. Shorter entries still refresh
            ' the grid, but they are not validated.
            If Len(txtCla.Text) = txtCla.MaxLength Then
                strCveCla = txtCla.Text
                cnnBDNomCla.ConnectionString = modstrcnnBDNom
                cnnBDNomCla.Open()

                'Llamamos al procedimiento que verifica si la clave existe.
                Leer_Cla()
                cnnBDNomCla.Close()
                ' The connection is disposed after every lookup. Its connection string is set
                ' again before the next Open.
                cnnBDNomCla.Dispose()

                ' An unknown key returns before Procesa_grid, so the grid keeps the results of the
                ' last valid filter.
                If bolExisteCla = False Then
                    Beep()
                    ErrorProv.SetError(txtCla, "No existe la clasificación")
                    txtCla.Focus()
                    Return
                Else
                    ErrorProv.SetError(txtCla, "")
                    txtDep.Focus()
                End If
            End If
            Procesa_grid()
        End If
    End Sub

    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            'Verificamos que la longitud este completa, y si no agregamos los ceros necesarios por la izquierda
            If Len(txtCla.Text) <> 0 Then
                ' Pads the key with zeros on the left up to three characters, so "7" becomes
                ' "007". Changing Text fires TextChanged again, and that runs the lookup if the
                ' key now has full length.
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            Else
                txtCla.Focus()
            End If
        End If
    End Sub

    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress

        'determinamos que solo se pueda ingresar numeros en la caja de texto de las claves de cla
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            ' Enter, Tab and Escape are swallowed here. Moving between fields is done in KeyDown
            ' and KeyUp instead.
            e.Handled = True
            Exit Sub
        End If
        ' Char.IsNumber also accepts numeric characters outside 0 to 9. Control characters such as
        ' Backspace pass through.
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            'nos permite insertar numeros o puntos
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If bLoad = False Then
            If Len(txtDep.Text) = txtDep.MaxLength Then
                strCveDep = txtDep.Text
                cnnBDNomDep.ConnectionString = modstrcnnBDNom
                cnnBDNomDep.Open()

                'Llamamos al procedimiento que verifica si la clave existe.
                Leer_Dep()
                cnnBDNomDep.Close()
                cnnBDNomDep.Dispose()

                If bolExisteDep = False Then
                    Beep()
                    ErrorProv.SetError(txtDep, "No existe el departamento")
                    txtDep.Focus()
                    Return
                Else
                    ErrorProv.SetError(txtDep, "")
                    txtPue.Focus()
                End If
            End If
            Procesa_grid()
        End If
    End Sub

    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            'Verificamos que la longitud este completa, y si no agregamos los ceros necesarios por la izquierda
            If Len(txtDep.Text) <> 0 Then
                txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
            Else
                txtDep.Focus()
            End If
        End If
    End Sub

    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress

        'determinamos que solo se pueda ingresar numeros en la caja de texto de las claves de dep
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            'nos permite insertar numeros o puntos
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        ' Escape or Up goes back to the previous field. The order is classification, department,
        ' position, group, name.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCla.Focus()
        End If

    End Sub

    Private Sub txtPue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
        If bLoad = False Then

            If Len(txtPue.Text) = txtPue.MaxLength Then
                strCvePue = txtPue.Text
                cnnBDNomPue.ConnectionString = modstrcnnBDNom
                cnnBDNomPue.Open()

                'Llamamos al procedimiento que verifica si la clave existe.
                Leer_Pue()
                cnnBDNomPue.Close()
                cnnBDNomPue.Dispose()

                If bolExistePue = False Then
                    Beep()
                    ErrorProv.SetError(txtPue, "No existe el puesto")
                    txtPue.Focus()
                    Return
                Else
                    ErrorProv.SetError(txtPue, "")
                    txtGpo.Focus()
                End If
            End If
            Procesa_grid()
        End If
    End Sub

    Private Sub txtPue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            'Verificamos que la longitud este completa, y si no agregamos los ceros necesarios por la izquierda
            If Len(txtPue.Text) <> 0 Then
                txtPue.Text = StrDup(3 - Len(txtPue.Text), "0") & txtPue.Text
            Else
                txtPue.Focus()
            End If
        End If
    End Sub

    Private Sub txtPue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress

        'determinamos que solo se pueda ingresar numeros en la caja de texto de las claves de pue
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            'nos permite insertar numeros o puntos
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtDep.Focus()
        End If
    End Sub

    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If Not bLoad Then
            If Len(txtGpo.Text) = txtGpo.MaxLength Then
                strCveGpo = txtGpo.Text
                cnnBDNomGpo.ConnectionString = modstrcnnBDNom
                cnnBDNomGpo.Open()

                'Llamamos al procedimiento que verifica si la clave existe.
                Leer_Gpo()
                cnnBDNomGpo.Close()
                cnnBDNomGpo.Dispose()

                If bolExisteGpo = False Then
                    Beep()
                    ErrorProv.SetError(txtGpo, "No existe el grupo")
                    txtGpo.Focus()
                    Return
                Else
                    ErrorProv.SetError(txtGpo, "")
                    txtNombre.Focus()
                End If
            End If
            Procesa_grid()
        End If
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            'Verificamos que la longitud este completa, y si no agregamos los ceros necesarios por la izquierda
            If Len(txtGpo.Text) <> 0 Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            Else
                txtGpo.Focus()
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress

        'determinamos que solo se pueda ingresar numeros en la caja de texto de las claves de gpo   
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            'nos permite insertar numeros o puntos
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp

        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtPue.Focus()
        End If

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.CurrentCellChanged, grdEmp.Click
        ' CurrentRowIndex is -1 when the grid has no rows.
        If Not grdEmp.CurrentRowIndex = -1 Then
            grdEmp.Select(grdEmp.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdEmp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.DoubleClick
        If Not grdEmp.CurrentRowIndex = -1 Then
            ' Double-clicking a row hands its fields back through Asigna_campos and then closes
            ' the screen.
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub mnuConCla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmNewClasif As New frmNom_ConsultarClasif
        frmNewClasif.ShowDialog()
        ' The lookup form leaves its choice in modClaveCla, and an empty value means nothing was
        ' chosen. Setting Text starts the same validation as typing the key.
        If modClaveCla = "" Then
            txtCla.Focus()
        Else
            txtCla.Text = modClaveCla
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub mnuConDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmNewDeptos As New frmNom_ConsultarDeptos
        frmNewDeptos.ShowDialog()
        ' modClaveDep is cleared on Load so that an earlier choice is not reused when nothing is
        ' picked.
        If modClaveDep = "" Then
            txtDep.Focus()
        Else
            txtDep.Text = modClaveDep
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub mnuConPue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmNewPuestos As New frmNom_ConsultarPuestos
        frmNewPuestos.ShowDialog()
        If modClavePue = "" Then
            txtPue.Focus()
        Else
            txtPue.Text = modClavePue
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmNewGpos As New frmNom_ConsultarGrupos
        frmNewGpos.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub Actualiza_datos2()
        '----------------------------------------------------------------------------------------------->  Inicio - Actualizamos la digestion de datos
        Try

            ' cnnBDNom2 must already be open, and strDatos must already hold the statement. Errors
            ' are shown and not rethrown.
            cmdDatos = New SqlCommand(strDatos, cnnBDNom2)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
        '----------------------------------------------------------------------------------------------->  FIN - Actualizamos la digestion de datos

    End Sub

    Private Sub Definir_Fechas()
        Select Case cmbBim.SelectedIndex
            Case 0
                ' Each period runs from the 2nd of its first month to the 1st of the month after
                ' it. The last period ends on January 1 of the next year.
                datFec1 = DateSerial(modAno, 1, 2)
                datFec2 = DateSerial(modAno, 3, 1)
            Case 1
                datFec1 = DateSerial(modAno, 3, 2)
                datFec2 = DateSerial(modAno, 5, 1)
            Case 2
                datFec1 = DateSerial(modAno, 5, 2)
                datFec2 = DateSerial(modAno, 7, 1)
            Case 3
                datFec1 = DateSerial(modAno, 7, 2)
                datFec2 = DateSerial(modAno, 9, 1)
            Case 4
                datFec1 = DateSerial(modAno, 9, 2)
                datFec2 = DateSerial(modAno, 11, 1)
            Case 5
                datFec1 = DateSerial(modAno, 11, 2)
                datFec2 = DateSerial(modAno + 1, 1, 1)
        End Select
    End Sub

    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
            'Inicializamos los parametros del progres bar
            intMax = davEmp.Count
            ' intMax must be set before the progress bar is configured, so that one PerformStep
            ' per row fills it exactly.
            Parametros_ProgressBar()

            'Abrimos la conexion y comando para el despliegue de informacion en el grid
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            cnnBDNomAbm.ConnectionString = modstrcnnBDNom
            cnnBDNomAbm.Open()

            strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
            strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

            'Armamos el filtro de fechas
            strFilFecha = "(NomAbm_FecMov >= " + PreparaStr(strFec1) + " AND NomAbm_FecMov <= " + PreparaStr(strFec2) + ")"

            ' The loop moves the grid's current row to each row in turn and reads davEmp through
            ' CurrentRowIndex. This relies on the grid showing davEmp's rows in the same order.
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                'Limpiamos el grid y pre-seleccionamos el primer registro.
                grdEmp.CurrentRowIndex = intI
                grdEmp.UnSelect(intI)

                'Seleccionamos el numero de empleado del grid
                strCveEmp = davEmp.Item(grdEmp.CurrentRowIndex).Item("aEmp").ToString

                'Seleccionamos el nombre,  paterno y materno del grid
                Try
                    ' Trim fails on a null value, and the catch turns that into an empty name.
                    strNom = davEmp.Item(grdEmp.CurrentRowIndex).Item("aNom").Trim
                Catch ex As Exception
                    strNom = ""
                End Try

                Try
                    strPat = davEmp.Item(grdEmp.CurrentRowIndex).Item("aPat").Trim
                Catch ex As Exception
                    strPat = ""
                End Try

                Try
                    strMat = davEmp.Item(grdEmp.CurrentRowIndex).Item("aMat").Trim
                Catch ex As Exception
                    strMat = ""
                End Try
                'Verificar la forma en que se exhiben los nombres
                If Mid(modVecNom, 1, 1) = "1" Then
                    strNomCom = strPat + " " + strMat + " " + strNom
                Else
                    strNomCom = strNom + " " + strPat + " " + strMat
                End If
                davEmp.Item(grdEmp.CurrentRowIndex).Item("aNomC") = strNomCom
                'Seleccionamos el  numero de IMSS
                Try
                    strIms = davEmp.Item(grdEmp.CurrentRowIndex).Item("aIms").Trim
                Catch ex As Exception
                    strIms = ""
                End Try
                ' Eliminar_Caracteres works on the shared strTemp, so the value has to be copied
                ' in before the call and read back after it.
                strTemp = strIms
                Eliminar_Caracteres()
                strIms = strTemp

                Try
                    ' The IMSS number is split after its characters have been cleaned. The first
                    ' 10 characters go to aIms1 and the 11th goes to aIms2. Mid returns an empty
                    ' string rather than failing when the number is shorter.
                    strIms1 = Mid(strIms, 1, 10)
                Catch ex As Exception
                    strIms1 = ""
                End Try

                Try
                    strIms2 = Mid(strIms, 11, 1)
                Catch ex As Exception
                    strIms2 = ""
                End Try
                davEmp.Item(grdEmp.CurrentRowIndex).Item("aIms1") = strIms1
                davEmp.Item(grdEmp.CurrentRowIndex).Item("aIms2") = strIms2

                'Asignar Placa de evento
                Try
                    strPla = CStr(davEmp.Item(grdEmp.CurrentRowIndex).Item("aPlaEve"))
                Catch ex As Exception
                    strPla = "0"
                End Try

                ' Raises the event plate one step: 0 becomes 1, 1 becomes 2 and 2 becomes 3. Any
                ' other value is left as it is. A value that cannot be read as text counts as "0"
                ' and so becomes "1".
                Select Case strPla
                    Case "0"
                        davEmp.Item(grdEmp.CurrentRowIndex).Item("aPlaEve") = "1"
                    Case "1"
                        davEmp.Item(grdEmp.CurrentRowIndex).Item("aPlaEve") = "2"
                    Case "2"
                        davEmp.Item(grdEmp.CurrentRowIndex).Item("aPlaEve") = "3"
                End Select

                'Colocamos el tipo de jornada
                davEmp.Item(grdEmp.CurrentRowIndex).Item("aJor") = 0

            Next

            'Cerramos la conexion y comando del despliegue en el grid
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomAbm.Close()
            cnnBDNomAbm.Dispose()

            'Ocultamos el PBar
            PBar1.Visible = False
        End If
    End Sub

End Class
