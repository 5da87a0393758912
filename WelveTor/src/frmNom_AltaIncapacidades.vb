''' <summary>
''' Windows form for creating, editing and deleting rows of the NomInc table, each identified by the
''' key in txtCve and linking an employee, a start and end date, a day count and a type index.
''' Entering a key runs Proceso_claveInc, which unlocks the fields and calls Leer_Incapacidad; that
''' loads any matching row, sets bolExisteInc, and calls Leer_Emp to check the employee and show the
''' name. Saving goes through ValidaCampos, then builds an UPDATE or INSERT depending on
''' bolExisteInc and hands it to Actualiza_datos through strDatos. Only when bolError stays False
''' does it set strTipo and strActividad and call Registra_seguridad. Save, delete and cancel all
''' end in Proceso_cancelar, which clears the form and returns focus to the key field.
''' </summary>
Public Class frmNom_AltaIncapacidades
    Inherits System.Windows.Forms.Form

    'Constantes para la tabla Incapacidades
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Connection used for NomInc reads and for every write through Actualiza_datos.
    ''' </summary>
    Private cnnBDNom As New SqlClient.SqlConnection
    ''' <summary>
    ''' Separate connection for employee lookups, because Leer_Emp runs while Leer_Incapacidad still
    ''' has a reader open on cnnBDNom, and one SqlConnection cannot serve two open readers at once.
    ''' </summary>
    Private cnnBDNomEmp As New SqlClient.SqlConnection
    Private dapInc As New SqlClient.SqlDataAdapter
    Private cmdInc As New SqlClient.SqlCommand
    Private darInc As SqlClient.SqlDataReader
    Private dasInc As New DataSet
    Private strInc As String
    'Constantes para la tabla de empleados
    Private dapEmp As New SqlClient.SqlDataAdapter
    Private darEmp As SqlClient.SqlDataReader
    Private dasEmp As New DataSet
    Private cmdEmp As New SqlClient.SqlCommand
    Private strEmp As String
    Private davEmp As New DataView
    Private datEmp As New DataTable
    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' bolExisteInc chooses UPDATE over INSERT on save; bolExisteEmp is the result of the most
    ''' recent Leer_Emp.
    ''' </summary>
    Private bolExisteInc, bolExisteEmp As Boolean
    Private intMensaje As Integer
    ''' <summary>
    ''' Holds the button chosen in the last Exhibe_mensaje prompt; it is compared with
    ''' MsgBoxResult.Yes, which has the same numeric value as DialogResult.Yes.
    ''' </summary>
    Private Respuesta As Object
    Private bolError As Boolean
    Private strTemporal As String
    Private MsgErr(10) As String
    Private intI, intJ, intDias, intDiasPer As Integer
    Private strClaveIns As String = ""
    Private decCan As Decimal = 0.0
    'Variables para el nombre del empleado
    Private decPrima, decSalInt As Decimal
    Private strZon, strNom, strPat, strMat, strNomC As String
    'Variables para los querys y seguridad
    Dim strFechaI, strFechaF As String
    Dim strPer As String
    Private claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Only the key field starts out enabled, and the rest stay locked until a key is entered.
    ''' modClaveInc is cleared so an earlier lookup result is not picked up.
    ''' </summary>
    Private Sub frmNom_AltaIncapacidades_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveInc = ""
        strInc = ""
        Msg_Error()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub frmNom_AltaIncapacidades_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        txtCve.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons 2, 8, 10 and 12 are lookup, save, cancel and delete, the same indexes that
        ' ActivarInactivar_campos enables. Exceptions thrown inside each branch are caught and
        ' dropped without a message.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Try
                    Dim forma As New frmNom_ConsultarIncapacidades
                    forma.ShowDialog()
                    ' The lookup dialog passes its choice back in modClaveInc; an empty value
                    ' means nothing was chosen.
                    If modClaveInc = "" Then
                        txtCve.Focus()
                        Exit Sub
                    End If
                    txtCve.Text = modClaveInc
                    Proceso_claveInc()
                    txtEmp.Focus()
                Catch ex As Exception
                End Try
            Case 8
                Try
                    Proceso_grabar()
                Catch ex As Exception
                End Try

            Case 10
                Try
                    Proceso_cancelar()
                Catch ex As Exception
                End Try
            Case 12
                Try
                    Proceso_borrar()
                Catch ex As Exception
                End Try
                txtCve.Enabled = True
                Proceso_cancelar()
                txtCve.Focus()
        End Select
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Any key typed, whether it exists or not, unlocks the form. An unknown key leaves the
        ' fields empty and bolExisteInc False, so the next save inserts it.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_claveInc()
            txtCve.Enabled = False
            txtEmp.Focus()
        End If
    End Sub

    Private Sub txtEmp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        ' Once the field is full it is left-padded to five digits with zeros and looked up at
        ' once. An unknown employee keeps focus here with an error mark.
        If Len(txtEmp.Text) = txtEmp.MaxLength Then
            txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            Leer_Emp()
            If bolExisteEmp = True Then
                ErrorProv.SetError(txtEmp, "")
                dtpFecIni.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtEmp, "No existe el empleado")
                txtEmp.Focus()
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) = 0 Then
                txtEmp.Focus()
            Else
                ' Pads a short number to five digits, for example 42 becomes 00042; the StrDup
                ' count assumes the text has at most five characters.
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        ' Swallows Enter, Tab and Escape, since navigation is handled in KeyDown and KeyUp. Other
        ' keys pass only if they are digits or control characters.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else : e.Handled = True
        End If
    End Sub

    Private Sub txtEmp_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyUp
        ' Up arrow or Escape here abandons the whole entry, not just this field.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub

    Private Sub dtpFecIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecIni.ValueChanged
        If dtpFecIni.Value > dtpFecFin.Value Then
            Beep()
            ErrorProv.SetError(dtpFecIni, "La fecha inicial debe ser menor a la fecha final")
            dtpFecIni.Focus()
        Else
            ErrorProv.SetError(dtpFecIni, "")
            Try
                ' The count includes both end dates, so an end date two days after the start gives
                ' DateDiff 2 plus 1, that is 3 days.
                intDias = CInt(DateDiff(DateInterval.Day, dtpFecIni.Value, dtpFecFin.Value, FirstDayOfWeek.Sunday)) + 1
            Catch ex As Exception
                intDias = 0
            End Try
            txtDias.Text = intDias.ToString
            txtDias.Focus()
        End If
    End Sub

    Private Sub dtpFecFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecFin.ValueChanged
        If dtpFecFin.Value < dtpFecIni.Value Then
            Beep()
            ErrorProv.SetError(dtpFecIni, "La fecha final debe ser mayor a la fecha inicial")
            dtpFecIni.Focus()
        End If
        ' Recomputed even when the end date is before the start; in that case the result is zero
        ' or negative.
        Try
            intDias = CInt(DateDiff(DateInterval.Day, dtpFecIni.Value, dtpFecFin.Value, FirstDayOfWeek.Sunday)) + 1
        Catch ex As Exception
            intDias = 0
        End Try
        txtDias.Text = intDias.ToString
        txtDias.Focus()
    End Sub

    Private Sub txtDias_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                intDias = CInt(txtDias.Text)
            Catch ex As Exception
                intDias = 0
            End Try
            If intDias > 0 Then
                ' mDiasInc is the upper bound on days, and the same check is repeated in
                ' ValidaCampos.
                If intDias > mDiasInc Then
                    Beep()
                    ErrorProv.SetError(txtDias, "Los dias exceden el máximo permitido")
                    txtDias.Focus()
                Else
                    If intDias > 0 Then
                        intDias = intDias - 1
                    End If
                    ErrorProv.SetError(txtDias, "")
                    ' The typed day count drives the end date: 3 days sets the end to the start
                    ' plus 2, since the range is inclusive.
                    dtpFecFin.Value = dtpFecIni.Value.AddDays(intDias)
                End If
            Else
                Beep()
                ErrorProv.SetError(txtDias, "Debe ser mayor de cero")
                txtDias.Focus()
            End If
            cmbTip.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtEmp_KeyPress, so only digits and control characters reach the field.
    ''' </summary>
    Private Sub txtDias_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDias.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else : e.Handled = True
        End If
    End Sub
    Private Sub txtDias_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            dtpFecFin.Focus()
        End If
    End Sub

    Private Sub mnuConEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConEmp.Click
        Dim forma As New frmNom_ConsultarEmps
        forma.ShowDialog()
        ' The employee lookup returns its choice in modClaveEmp. Assigning txtEmp.Text can fire
        ' txtEmp_TextChanged, which looks the employee up.
        If modClaveEmp = "" Then
            txtEmp.Focus()
            Exit Sub
        End If
        txtEmp.Text = modClaveEmp
        dtpFecIni.Focus()
    End Sub

    Private Sub mnuConIncap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIncap.Click
        ' modStaRep is reset before the lookup dialog opens, unlike the toolbar lookup path.
        modStaRep = 0
        Dim forma As New frmNom_ConsultarIncapacidades
        forma.ShowDialog()
        If modClaveInc = "" Then
            txtCve.Focus()
            Exit Sub
        End If
        txtCve.Text = modClaveInc
        Proceso_claveInc()
        txtEmp.Focus()
    End Sub


#Region "Codigo.Incapacidades"
    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""
        txtEmp.Text = ""
        lblEmp.Text = ""
        intDias = 0
        ' Assigning the dates fires both ValueChanged handlers, which recompute intDias and move
        ' focus to txtDias.
        dtpFecIni.Value = Today.ToShortDateString
        dtpFecFin.Value = Today.ToShortDateString
        txtDias.Text = ""
        ' The type is stored in NomInc as the combo's index in text form, and 1 is the default
        ' wherever a value is missing.
        cmbTip.SelectedIndex = "1"
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtEmp, "")
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtEmp.Enabled = bolValor
        dtpFecIni.Enabled = bolValor
        dtpFecFin.Enabled = bolValor
        txtDias.Enabled = bolValor
        cmbTip.Enabled = bolValor

        ' Toolbar buttons follow the fields, so save, delete and lookup are available only after a
        ' key has been entered.
        tbaPrincipal.Buttons(2).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
    End Sub

    Private Sub Proceso_claveInc()
        ActivarInactivar_campos(True)
        Leer_Incapacidad()
        txtEmp.Focus()
    End Sub


    ''' <summary>
    ''' Reads NomInc columns by position: 1 employee, 2 start, 3 end, 4 days, 5 type. Each read has
    ''' its own fallback, so a NULL or mismatched column resets just that field. A key with no row
    ''' leaves bolExisteInc False.
    ''' </summary>
    Private Sub Leer_Incapacidad()
        Try
            bolExisteInc = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strInc = "SELECT * FROM NomInc WHERE NomInc_Cve = " & PreparaStr(txtCve.Text)
            cmdInc = New SqlClient.SqlCommand(strInc, cnnBDNom)
            dapInc.SelectCommand = New SqlClient.SqlCommand(strInc, cnnBDNom)
            darInc = cmdInc.ExecuteReader
            If darInc.HasRows Then
                If darInc.Read() Then
                    Try
                        ' Setting txtEmp.Text here may already trigger a lookup through
                        ' txtEmp_TextChanged. The explicit Leer_Emp call below makes sure the name
                        ' and decSalInt get loaded either way.
                        txtEmp.Text = darInc.GetString(1).Trim
                    Catch ex As Exception
                        txtEmp.Text = ""
                    End Try
                    Leer_Emp()
                    Try
                        dtpFecIni.Value = darInc.GetDateTime(2)
                    Catch ex As Exception
                        dtpFecIni.Value = Today
                    End Try
                    Try
                        dtpFecFin.Value = darInc.GetDateTime(3)
                    Catch ex As Exception
                        dtpFecFin.Value = Today
                    End Try
                    Try
                        intDias = darInc.GetInt32(4)
                    Catch ex As Exception
                        intDias = 0
                    End Try
                    txtDias.Text = Format(intDias, "##0")
                    Try
                        ' The stored text is converted to an integer index; text that is not a
                        ' valid index falls back to 1.
                        cmbTip.SelectedIndex = darInc.GetString(5).Trim
                    Catch ex As Exception
                        cmbTip.SelectedIndex = 1
                    End Try
                    bolExisteInc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdInc.Dispose()
            dapInc.Dispose()
            If darInc IsNot Nothing Then darInc.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads name parts from NomEmp columns 3 to 5 and decSalInt from column 35. These are reset
    ''' first, so a missing employee leaves empty names, and decSalInt keeps its earlier value
    ''' unless the row is read.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False
            strNom = "" : strPat = "" : strMat = ""
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(txtEmp.Text.Trim)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read() Then
                    Try
                        strNom = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    Try
                        strPat = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strPat = ""
                    End Try
                    Try
                        strMat = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        strMat = ""
                    End Try
                    Try
                        decSalInt = darEmp.GetDecimal(35)
                    Catch ex As Exception
                        decSalInt = 0.0
                    End Try
                    bolExisteEmp = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            If darEmp IsNot Nothing Then darEmp.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try
        'Concatena el nombre del empleado
        Try
            ' The first character of modVecNom selects name order: with "1", paternal A, maternal
            ' B and given name C show as "A B C", otherwise as "C A B".
            If Mid(modVecNom, 1, 1) = "1" Then
                strNomC = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
            Else : strNomC = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
            End If
        Catch ex As Exception
            strNomC = ""
        End Try
        lblEmp.Text = strNomC.Trim
    End Sub

    ''' <summary>
    ''' Writes a record only when validation passes. Whether or not the write succeeds, the form is
    ''' cleared at the end.
    ''' </summary>
    Private Sub Proceso_grabar()
        If ValidaCampos() = False Then
            txtEmp.Focus()
            Exit Sub
        End If
        strFechaI = Format(dtpFecIni.Value.Date, "yyyyMMdd")
        strFechaF = Format(dtpFecFin.Value.Date, "yyyyMMdd")
        Try
            ' ValidaCampos has just set the end date to start plus txtDias minus 1, so this count
            ' equals the typed day count.
            intDias = CInt(DateDiff(DateInterval.Day, dtpFecIni.Value, dtpFecFin.Value, FirstDayOfWeek.Sunday)) + 1
        Catch ex As Exception
            intDias = 0
        End Try
        Try
            If bolExisteInc = True Then
                ' Every value, numbers included, goes through PreparaStr, so each arrives as a
                ' quoted literal or as NULL.
                strInc = "UPDATE NomInc SET NomInc_Emp = " & PreparaStr(txtEmp.Text.Trim) & _
                            " ,NomInc_Fei = " & PreparaStr(strFechaI) & _
                            " ,NomInc_Fef = " & PreparaStr(strFechaF) & _
                            " ,NomInc_Dia = " & PreparaStr(intDias) & _
                            " ,NomInc_Tip = " & PreparaStr(cmbTip.SelectedIndex.ToString) & _
                            " ,NomInc_SalInt = " & PreparaStr(decSalInt) & _
                            " WHERE NomInc_Cve = " & PreparaStr(txtCve.Text)
                dapInc.UpdateCommand = New SqlClient.SqlCommand(strInc, cnnBDNom)
                strDatos = strInc
                Actualiza_datos()
                ' When bolError is set, Actualiza_datos has already shown the error, and the
                ' activity log is skipped.
                If bolError Then Exit Try
                strTipo = "M"
                strActividad = "Modificación: Incapacidad, " & txtCve.Text & ", " & txtEmp.Text.Trim & ", " & lblEmp.Text.Trim
                Registra_seguridad()
                Beep()
            Else
                bolExisteInc = True
                ' No column list is given, so the values must follow the table's column order:
                ' key, employee, start, end, days, type, decSalInt. That matches the ordinals
                ' Leer_Incapacidad reads.
                strInc = "INSERT INTO NomInc VALUES (" & _
                            PreparaStr(txtCve.Text) & "," & _
                            PreparaStr(txtEmp.Text.Trim) & "," & _
                            PreparaStr(strFechaI) & "," & _
                            PreparaStr(strFechaF) & "," & _
                            PreparaStr(intDias) & "," & _
                            PreparaStr(cmbTip.SelectedIndex.ToString) & "," & _
                            PreparaStr(decSalInt) & ")"
                dapInc.InsertCommand = New SqlClient.SqlCommand(strInc, cnnBDNom)
                strDatos = strInc
                Actualiza_datos()
                If bolError Then Exit Try
                strTipo = "A"
                strActividad = "Alta: Incapacidad, " & txtCve.Text & ", " & txtEmp.Text.Trim & ", " & lblEmp.Text.Trim
                Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInc.Dispose()
        End Try
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Deletes only after the user answers Yes; either way the form is then reset.
    ''' </summary>
    Private Sub Proceso_borrar()
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = MsgBoxResult.Yes Then
            Try
                Try
                    strInc = "DELETE NomInc WHERE NomInc_Cve = " & PreparaStr(txtCve.Text)
                    dapInc.DeleteCommand = New SqlClient.SqlCommand(strInc, cnnBDNom)
                    strDatos = strInc
                    Actualiza_datos()
                    If bolError Then Exit Try
                    strTipo = "B"
                    strActividad = "Baja: Incapacidad, " & txtCve.Text & ", " & txtEmp.Text.Trim & ", " & lblEmp.Text.Trim
                    Registra_seguridad()
                    Beep()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Finally
                dapInc.Dispose()
            End Try
        End If
        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Runs whatever SQL is in strDatos on a freshly opened cnnBDNom. Callers must set strDatos
    ''' first and check bolError afterward, since failures are only reported through a message box.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolError = False
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub


#End Region

#Region "Codigo.Validacion"
    ''' <summary>
    ''' Fills MsgErr slots 0 to 7 with field validation texts.
    ''' </summary>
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

    ''' <summary>
    ''' Runs Leer_Emp again, so the shown name and decSalInt match the employee being saved. Days
    ''' must fall between 1 and mDiasInc. The end date is then overwritten from the day count, for
    ''' example 5 days gives the start plus 4, so txtDias overrides the chosen end date.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        Leer_Emp()
        If bolExisteEmp = False Then
            Beep()
            ErrorProv.SetError(txtEmp, "No existe el empleado")
            txtEmp.Focus()
            Return False
        End If
        ErrorProv.SetError(txtEmp, "")
        Try
            intDias = CInt(txtDias.Text)
        Catch ex As Exception
            intDias = 0
        End Try
        If intDias > mDiasInc Then
            Beep()
            ErrorProv.SetError(txtDias, "Los dias exceden el máximo permitido")
            txtDias.Focus()
            Return False
        End If
        ErrorProv.SetError(txtDias, "")
        If intDias <= 0 Then
            Beep()
            ErrorProv.SetError(txtDias, "Los dias deben ser mayor de 0")
            txtDias.Focus()
            Return False
        End If
        ErrorProv.SetError(txtDias, "")
        dtpFecFin.Value = dtpFecIni.Value.AddDays(intDias - 1)
        Return True
    End Function

    ''' <summary>
    ''' Blank or whitespace-only input becomes an unquoted NULL. Any other value has each single
    ''' quote doubled and is trimmed and wrapped in quotes, so ab'c becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Exhibe_mensaje()
        ' Code 1 asks a yes/no question and stores the answer in Respuesta. Code 2 only informs
        ' and leaves Respuesta unchanged.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

#End Region

End Class
