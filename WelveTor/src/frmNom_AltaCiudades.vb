' Maintains the NomCiu city table from a Windows form. A city key, typed (looked up at three
' characters or on Enter/Down) or picked in a lookup dialog, is read by Leer_Ciudad, which fills
' name, state and country and sets bolExisteRegistro. Saving then issues an UPDATE when that flag
' is set and an INSERT otherwise. Deleting is refused while any NomEmp row references the key.
' Each change puts its SQL in strDatos, runs it through Actualiza_datos, and calls
' Registra_seguridad only if bolError stayed False. The state code is checked against NomSatEntFed
' through Proceso_Estado and Leer_CatSat, which rely on strCveSat and intSel being set first.
Option Strict Off
Option Explicit On
Imports System.Data.sqlclient

Public Class frmNom_AltaCiudades
    Inherits System.Windows.Forms.Form
    Dim claExhibeLogo As New WelveTor.claseExhibeLogo

    ''' <summary>
    ''' Each query path has its own connection, so the state lookup made while a city reader is
    ''' still open on cnnBDNom runs on cnnBDNomCatSat instead.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomTrans As New SqlConnection
    Dim cnnBDNomCatSat As New SqlConnection

    Dim dapCatSat As New SqlDataAdapter
    Dim cmdCatSat As New SqlCommand
    Dim darCatSat As SqlDataReader
    Dim dasCatSat As New DataSet
    Dim strCatSat As String

    Dim dapCiudades As New SqlDataAdapter
    Dim darCiudades As SqlDataReader
    Dim cmdCiudades As New SqlCommand
    Dim strCiudades As String

    Dim dapTrans As New System.Data.SqlClient.SqlDataAdapter
    Dim darTrans As System.Data.SqlClient.SqlDataReader
    Dim cmdTrans As New System.Data.SqlClient.SqlCommand
    Dim strTrans As String
    ''' <summary>
    ''' Set by Leer_Trans: True when an employee references the city, or when the check itself
    ''' failed. Either case blocks deletion.
    ''' </summary>
    Dim bolExiste As Boolean

    Dim cmdDatos As New System.Data.SqlClient.SqlCommand
    Dim strDatos As String

    Dim claRegSeg As New WelveTor.claseRegistraSeguridad
    ''' <summary>
    ''' Set by Leer_Ciudad. It decides whether Proceso_grabar sends an UPDATE (row found) or an
    ''' INSERT.
    ''' </summary>
    Dim bolExisteRegistro As Boolean
    Dim bolExisteCatSat As Boolean

    Dim intMensaje As Integer
    Dim Respuesta As Object

    ''' <summary>
    ''' Reset and set by Actualiza_datos, and read right after it by each caller to skip the audit
    ''' step.
    ''' </summary>
    Dim bolError As Boolean
    Dim intI As Integer
    Dim strTemporal As String
    ''' <summary>
    ''' Holds eleven slots. Msg_Error fills only indexes 0 to 7.
    ''' </summary>
    Dim MsgErr(10) As String

    Dim strCveSat As String
    Dim strDesSat As String
    Dim intSel As Integer

    Private Sub frmNom_AltaCiudades_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Clears the shared key so a dialog closed without a choice is not mistaken for a
        ' selection made earlier.
        modClaveCiudad = ""
        Msg_Error()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClaveCiudad.Focus()
    End Sub
	Private Sub frmNom_AltaCiudades_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		Inicializar_camposTxt()
		txtClaveCiudad.Focus()
	End Sub
	Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
		' Buttons are matched by position: 1 opens the lookup, 9 saves, 11 cancels and 13 deletes.
		' Only 9, 11 and 13 are switched by ActivarInactivar_controles.
		Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
			Case 1
				Try
					Proceso_consultarCiudades()
				Catch exc As Exception
				End Try
			Case 9
				Try
					Proceso_grabar()
				Catch exc As Exception
				End Try
			Case 11
				Try
					Proceso_cancelar()
				Catch exc As Exception
				End Try
			Case 13
				' The reference check runs first. Because Leer_Trans sets bolExiste on a query
				' error as well, a failed check also prevents the delete.
				Leer_Trans()
				If bolExiste = True Then
					MessageBox.Show("No se permite la baja de este registro " & Chr(13) & txtClaveCiudad.Text & " " & cstrNombreCiudad.Text & Chr(13) & "Está asignada a un empleado. ", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Else
					Try
						Proceso_borrar()
					Catch exc As Exception
					End Try
				End If
		End Select
	End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Proceso_consultarCiudades()
    End Sub

    Private Sub txtClaveCiudad_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClaveCiudad.TextChanged
        ' Three characters trigger the lookup automatically. The box is then disabled, so the key
        ' cannot change while its record is being edited.
        If Len(txtClaveCiudad.Text) = 3 Then
            Proceso_claveCiudad()
            txtClaveCiudad.Enabled = False
        End If
    End Sub

    Private Sub txtClaveCiudad_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClaveCiudad.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Proceso_claveCiudad()
            ' Proceso_claveCiudad returns early on an empty key, so the box stays enabled for
            ' input in that case.
            If txtClaveCiudad.Text <> "" Then txtClaveCiudad.Enabled = False
        End If
    End Sub

    Private Sub cstrNombreCiudad_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cstrNombreCiudad.KeyUp
        ' Up or Escape abandons the record and returns to an empty, enabled key box.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Inicializar_camposTxt()
            ActivarInactivar_controles(False)
            txtClaveCiudad.Enabled = True
            txtClaveCiudad.Focus()
        End If
    End Sub

    Private Sub Proceso_consultarCiudades()
        Dim forCiudades As New WelveTor.frmNom_ConsultarCiudades
        forCiudades.ShowDialog()

        ' The dialog reports its choice through modClaveCiudad, and an empty value means nothing
        ' was chosen.
        If modClaveCiudad = "" Then
            txtClaveCiudad.Focus()
        Else
            ' Assigning the text can also raise txtClaveCiudad_TextChanged. For a three-character
            ' key, that handler performs its own lookup.
            txtClaveCiudad.Text = modClaveCiudad
            ActivarInactivar_controles(True)
            Leer_Ciudad()
            txtClaveCiudad.Enabled = False
            cstrNombreCiudad.Focus()
            cstrNombreCiudad.Text = cstrNombreCiudad.Text.Trim
            cstrNombreCiudad.SelectAll()
        End If
    End Sub

    Private Sub Proceso_grabar()
        ' Checa la entrada de datos
        If ValidaCampos() = False Then Exit Sub
        ' Elimina espacios en blanco de los campos alfanumericos
        Try
            txtClaveCiudad.Text = txtClaveCiudad.Text.Trim
        Catch exc As Exception
            txtClaveCiudad.Text = ""
        End Try
		Try
			cstrNombreCiudad.Text = cstrNombreCiudad.Text.Trim
		Catch exc As Exception
			cstrNombreCiudad.Text = ""
		End Try
		Try
			' Keeps at most the first three characters of the state code, for example "1234"
			' becomes "123". The same cut is applied when the value is read back in Leer_Ciudad.
			cstrNombreEstado.Text = Mid(cstrNombreEstado.Text, 1, 3)
		Catch exc As Exception
			cstrNombreEstado.Text = ""
		End Try
		Try
			cstrNombrePais.Text = cstrNombrePais.Text.Trim
		Catch exc As Exception
			cstrNombrePais.Text = ""
		End Try
        ' Inserta o Modifica la ciudad
        If bolExisteRegistro = True Then
            Try
                ' The update touches every column except the key, which identifies the row and
                ' cannot be edited while the key box is disabled.
                strCiudades = "UPDATE NomCiu SET NomCiu_Ciu = " & PreparaStr(cstrNombreCiudad.Text) & " ,NomCiu_Edo = " & PreparaStr(cstrNombreEstado.Text) & " ,NomCiu_Pai = " & PreparaStr(cstrNombrePais.Text) & " WHERE NomCiu_Cve = " & PreparaStr(txtClaveCiudad.Text)
                dapCiudades.UpdateCommand = New System.Data.SqlClient.SqlCommand(strCiudades, cnnBDNom)

                strDatos = strCiudades
                ' Actualiza_datos catches and shows its own errors and sets bolError, so the audit
                ' entry below is skipped when the statement fails.
                Actualiza_datos()
                If bolError = True Then Exit Try

                modClaveCiudad = txtClaveCiudad.Text
                strTipo = "M"
                strActividad = "Modificación: Ciudad, " & txtClaveCiudad.Text & ", " & cstrNombreCiudad.Text
                Registra_seguridad()
                Beep()
            Catch exc As Exception
                MessageBox.Show("Error al modificar ciudades:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCiudades.Dispose()
            End Try
        Else
			Try
				' The insert lists no column names, so the values depend on the table's column
				' order: key, city, state, country.
				strCiudades = "INSERT INTO NomCiu VALUES (" & PreparaStr(txtClaveCiudad.Text) & "," & PreparaStr(cstrNombreCiudad.Text) & "," & PreparaStr(cstrNombreEstado.Text) & "," & PreparaStr(cstrNombrePais.Text) & ")"
				dapCiudades.InsertCommand = New System.Data.SqlClient.SqlCommand(strCiudades, cnnBDNom)

				strDatos = strCiudades
				Actualiza_datos()
				If bolError = True Then Exit Try

				modClaveCiudad = txtClaveCiudad.Text
				strTipo = "A"
				strActividad = "Alta: Ciudad, " & txtClaveCiudad.Text & ", " & cstrNombreCiudad.Text
				Registra_seguridad()
				Beep()
			Catch exc As Exception
				MessageBox.Show("Error al insertar ciudad: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Finally
				dapCiudades.Dispose()
			End Try
		End If
        ' The form is reset whether or not the statement succeeded. After a failed save, the
        ' entered values are not kept.
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClaveCiudad.Enabled = True
        txtClaveCiudad.Focus()
    End Sub

    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClaveCiudad.Enabled = True
        txtClaveCiudad.Focus()
    End Sub

    Private Sub Proceso_borrar()
        intMensaje = 1
        Exhibe_mensaje()
        ' Option Strict Off lets the Object Respuesta be compared with vbYes. DialogResult.Yes and
        ' vbYes share the value 6.
        If Respuesta = vbYes Then
            Try
                ' The key is trimmed here as well, so the row is matched the same way Leer_Ciudad
                ' found it.
                strCiudades = "DELETE NomCiu WHERE NomCiu_Cve = " & PreparaStr(txtClaveCiudad.Text.Trim)
                dapCiudades.DeleteCommand = New System.Data.SqlClient.SqlCommand(strCiudades, cnnBDNom)

                strDatos = strCiudades
                Actualiza_datos()
                If bolError = True Then Exit Try
				' The audit entry is written only after the delete statement succeeded. strTipo
				' marks the action, which is "A", "M" or "B" across the three paths.
				strTipo = "B"
                strActividad = "Baja: Ciudad, " & txtClaveCiudad.Text & ", " & cstrNombreCiudad.Text
                Registra_seguridad()
                Beep()
            Catch exc As Exception
                MessageBox.Show("Error al borrar ciudad:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCiudades.Dispose()
            End Try
        End If
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClaveCiudad.Enabled = True
        txtClaveCiudad.Focus()
    End Sub
    Private Sub Proceso_claveCiudad()
        ' An empty key gets the required-field error and leaves the detail fields disabled.
        If Valida_ClaveCiudad() = False Then Exit Sub
        ActivarInactivar_controles(True)
        Leer_Ciudad()
    End Sub


    ''' <summary>
    ''' Reads the row for the current key. It leaves bolExisteRegistro False when no row matches, so
    ''' a later save inserts. Columns are read by position (1 city, 2 state, 3 country), and a value
    ''' GetString cannot return, such as NULL, becomes an empty field.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            bolExisteRegistro = False
            ' The connection string is assigned on every call because the same connection object
            ' is closed and disposed at the end of each use.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strCiudades = "SELECT * FROM NomCiu WHERE NomCiu_Cve = " & PreparaStr(txtClaveCiudad.Text.Trim)
            cmdCiudades = New System.Data.SqlClient.SqlCommand(strCiudades, cnnBDNom)
            dapCiudades.SelectCommand = New System.Data.SqlClient.SqlCommand(strCiudades, cnnBDNom)

            darCiudades = cmdCiudades.ExecuteReader()
            If darCiudades.HasRows Then
                If darCiudades.Read() Then
                    Try
                        cstrNombreCiudad.Text = darCiudades.GetString(1).Trim
                    Catch exc As Exception
                        cstrNombreCiudad.Text = ""
                    End Try
                    Try
                        cstrNombreEstado.Text = Mid(darCiudades.GetString(2), 1, 3)
                    Catch exc As Exception
                        cstrNombreEstado.Text = ""
                    End Try
                    ' Validates the loaded state code and fills lblEdo. It uses its own connection
                    ' because this reader still holds cnnBDNom.
                    Proceso_Estado()
                    Try
                        cstrNombrePais.Text = darCiudades.GetString(3).Trim
                    Catch exc As Exception
                        cstrNombrePais.Text = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch Excep As System.Exception
            MessageBox.Show(Excep.Message)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes whatever SQL is in strDatos, so callers must set it first. Any failure is shown
    ''' here and reported only through bolError, never rethrown.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolError = False
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            cmdDatos = New System.Data.SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()

        Catch exc As Exception
            bolError = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Enables the detail boxes and the save, cancel and delete buttons together, so saving or
    ''' deleting is possible only after a key has been looked up.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        cstrNombreCiudad.Enabled = bolValor
        cstrNombreEstado.Enabled = bolValor
        cstrNombrePais.Enabled = bolValor

        tbaPrincipal.Buttons(9).Enabled = bolValor
        tbaPrincipal.Buttons(11).Enabled = bolValor
        tbaPrincipal.Buttons(13).Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Clears lblEdo too, so a state description from the previous record is not left on screen.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtClaveCiudad.Clear()
        cstrNombreCiudad.Clear()
        cstrNombreEstado.Clear()
        lblEdo.Text = ""
        cstrNombrePais.Clear()
    End Sub

    ' Esta funcion duplica las comillas sencillas del string, si existen.
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
        End If
        Return "'" & strValor.Trim & "'"
    End Function

    ' Esta funcion valida la entrada de textos en las cajas de textos 
    ' de la pantalla
    Private Function ValidaCampos() As Boolean
        ' Checks stop at the first empty required box, so only one error icon is shown at a time.
        ' The state box is not checked here.
        If cstrNombreCiudad.Text = "" Then
            Beep()
            ErrorProv.SetError(cstrNombreCiudad, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(cstrNombreCiudad, "")
        End If
        If cstrNombrePais.Text = "" Then
            Beep()
            ErrorProv.SetError(cstrNombrePais, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(cstrNombrePais, "")
        End If

        Return True
    End Function

    Private Function Valida_ClaveCiudad() As Boolean
        If txtClaveCiudad.Text = "" Then
            Beep()
            ErrorProv.SetError(txtClaveCiudad, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtClaveCiudad, "")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Marks the key box, not the name box, with the "no such city" message when the name is empty.
    ''' </summary>
    Private Function Valida_RegistroCiudad() As Boolean
        If cstrNombreCiudad.Text = "" Then
            Beep()
            ErrorProv.SetError(txtClaveCiudad, MsgErr(6))
            Return False
        Else
            ErrorProv.SetError(txtClaveCiudad, "")
        End If
        Return True
    End Function

    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
    Private Sub Exhibe_mensaje()
        ' Only message 1 sets Respuesta. Message 2 shows an OK-only notice.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    ''' <summary>
    ''' Looks for any employee whose NomEmp_Ciu or NomEmp_CiuNac equals the key. Having any row at
    ''' all is enough, since no data is read.
    ''' </summary>
    Private Sub Leer_Trans()
        bolExiste = False

        Try
            cnnBDNomTrans.ConnectionString = modstrcnnBDNom
            cnnBDNomTrans.Open()

            strTrans = "SELECT * FROM NomEmp WHERE NomEmp_Ciu = " & PreparaStr(txtClaveCiudad.Text.Trim) & " OR NomEmp_CiuNac = " & PreparaStr(txtClaveCiudad.Text.Trim)
            cmdTrans = New System.Data.SqlClient.SqlCommand(strTrans, cnnBDNomTrans)
            dapTrans.SelectCommand = New System.Data.SqlClient.SqlCommand(strTrans, cnnBDNomTrans)

            darTrans = cmdTrans.ExecuteReader()
            If darTrans.HasRows Then
                bolExiste = True
            End If
        Catch excSQL As System.Exception
            bolExiste = True
            MessageBox.Show(excSQL.Message)
        Finally
            cmdTrans.Dispose()
            dapTrans.Dispose()
            If darTrans IsNot Nothing Then darTrans.Close()
            cnnBDNomTrans.Close()
            cnnBDNomTrans.Dispose()
        End Try
    End Sub

    Private Sub ConsultarEstadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarEstadosToolStripMenuItem.Click
        Dim forEstados As New WelveTor.frmNom_ConsultarCatalogosSat2
        ' Selector 2 is set before the dialog opens. The chosen code comes back in mCveCatSat, and
        ' an empty value means no choice.
        mSelCatSat = 2
        forEstados.ShowDialog()

        If mCveCatSat = "" Then
            cstrNombreEstado.Focus()
        Else
            cstrNombreEstado.Text = mCveCatSat
            Proceso_Estado()
        End If
    End Sub

	Private Sub cstrNombreEstado_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cstrNombreEstado.KeyDown
		If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
			Proceso_Estado()
		End If
	End Sub

	Private Sub cstrNombreEstado_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cstrNombreEstado.KeyPress
		' Enter, Tab and Escape are suppressed here, since KeyDown and KeyUp already act on them.
		' Any other character other than a digit or a control key is blocked, so the state code
		' takes digits only.
		If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
			e.Handled = True
		Else
			If (Char.IsNumber(e.KeyChar)) Or (Char.IsControl(e.KeyChar)) Then

			Else
				e.Handled = True
			End If
		End If
	End Sub

	Private Sub cstrNombreEstado_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cstrNombreEstado.KeyUp
		If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
			cstrNombreCiudad.Focus()
		End If
	End Sub

	Private Sub cstrNombreEstado_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cstrNombreEstado.TextChanged
		' Reaching the box's MaxLength triggers validation without needing Enter.
		If Len(cstrNombreEstado.Text) = cstrNombreEstado.MaxLength Then
			Proceso_Estado()
		End If
	End Sub

	''' <summary>
	''' Sets the catalog key and selector that Leer_CatSat reads through Asignar_strCatSat. It then
	''' shows the description, or flags the code and keeps focus on the state box when no row is
	''' found.
	''' </summary>
	Private Sub Proceso_Estado()
		strCveSat = cstrNombreEstado.Text.Trim
		' Selector 2 picks the NomSatEntFed table in Asignar_strCatSat.
		intSel = 2

		Leer_CatSat()

		If bolExisteCatSat = True Then
			lblEdo.Text = strDesSat
			ErrorProv.SetError(cstrNombreEstado, "")
			cstrNombrePais.Focus()
		Else
			lblEdo.Text = ""
			Beep()
			ErrorProv.SetError(cstrNombreEstado, "No existe el estado")
			cstrNombreEstado.Focus()
		End If
	End Sub

	''' <summary>
	''' Looks up strCveSat in the catalog chosen by intSel. It returns the row's second column,
	''' trimmed, in strDesSat and sets bolExisteCatSat. An empty code becomes NULL in the WHERE
	''' clause, so it matches no row.
	''' </summary>
	Private Sub Leer_CatSat()
		Try
			bolExisteCatSat = False
			cnnBDNomCatSat.ConnectionString = modstrcnnBDNom
			cnnBDNomCatSat.Open()

			Asignar_strCatSat()

			cmdCatSat = New System.Data.SqlClient.SqlCommand(strCatSat, cnnBDNomCatSat)
			dapCatSat.SelectCommand = New System.Data.SqlClient.SqlCommand(strCatSat, cnnBDNomCatSat)

			darCatSat = cmdCatSat.ExecuteReader()
			If darCatSat.HasRows Then
				If darCatSat.Read() Then
					Try
						' When column 1 cannot be read as a string, the description is blank but
						' the code still counts as existing.
						strDesSat = darCatSat.GetString(1).Trim
					Catch exc As Exception
						strDesSat = ""
					End Try
					bolExisteCatSat = True
				End If
			End If
		Catch Excep As System.Exception
			MessageBox.Show(Excep.Message)
		Finally
			cmdCatSat.Dispose()
			dapCatSat.Dispose()
			If darCatSat IsNot Nothing Then darCatSat.Close()
			cnnBDNomCatSat.Close()
			cnnBDNomCatSat.Dispose()
		End Try
	End Sub

	Private Sub Asignar_strCatSat()
		' Maps the selector to a catalog table: 1 NomSatTipReg, 2 NomSatEntFed, 3 NomSatRegFis, 4
		' NomSatTipCto. Any other value leaves strCatSat holding the previous query.
		Select Case intSel
			Case 1 'nomsattipreg
				strCatSat = "SELECT * FROM NomSatTipReg WHERE NomSatTipReg_Cve = " & PreparaStr(strCveSat)
			Case 2 'nomsatentfed
				strCatSat = "SELECT * FROM NomSatEntFed WHERE NomSatEntFed_Cve = " & PreparaStr(strCveSat)
			Case 3 'nomsatregfis
				strCatSat = "SELECT * FROM NomSatRegFis WHERE NomSatRegFis_Cve = " & PreparaStr(strCveSat)
			Case 4 'nomsattipcto
				strCatSat = "SELECT * FROM NomSatTipCto WHERE NomSatTipCto_Cve = " & PreparaStr(strCveSat)
		End Select
	End Sub

End Class
