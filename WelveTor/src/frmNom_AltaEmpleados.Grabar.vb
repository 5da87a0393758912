Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmNom_AltaEmpleados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves, deletes and checks employee records in the NomEmp table and writes their status
    ''' movements to NomAbm; it also keeps the salary-base fields in step and loads employee photos.
    ''' Proceso_grabar builds a parameterized INSERT or UPDATE from the form controls. After it,
    ''' Grabar_Abm adds at most one movement row, and the audit text goes to Registra_seguridad.
    ''' Each write puts its SQL in the shared strDatos before calling Actualiza_datos, which reports
    ''' failure through bolError. The form must be loaded first with the earlier state
    ''' (bolExisteEmp, strStaBajAnt, decSueIntAnt, datFecIngAnt), and Leer_UltimaFecNom and
    ''' Leer_UltimaFecAbm must run before ValidaAbm or Proceso_borrar read datUltFecNom and
    ''' datUltFecAbm.
    ''' </summary>
    Private Sub cmbBasSue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBasSue.SelectedIndexChanged
        Proceso_BaseSueldo()
    End Sub

    ' Base de sueldo: 0 Puesto toma unidad, cantidad y sueldo del puesto (sin edición); 1 Personal los deja capturar.
    Private Sub Proceso_BaseSueldo()
        ' The position's values are copied only when the position key is complete (its length
        ' equals MaxLength) and was found. Otherwise the fields keep what they hold.
        If cmbBasSue.SelectedIndex = 0 Then
            If Len(txtPue.Text) = txtPue.MaxLength AndAlso bolExistePue Then
                strUniBas = strUniBasPue
                decCanBas = decCanBasPue
                decSueDia = decSuePue
                Try
                    ' A non-numeric or out-of-range strUniBas makes this assignment throw, and the
                    ' empty Catch leaves the combo's selection unchanged.
                    cmbUniBas.SelectedIndex = CInt(strUniBas)
                Catch ex As Exception
                End Try
                txtCanBas.Text = Format(decCanBas, "#0")
                txtSuePer.Text = Format(decSueDia, "#,##0.00")
            End If
        End If
        ' The three fields are editable only for base 1 while the combo itself is enabled. If the
        ' combo is disabled, they stay locked even at index 1.
        Dim bolPersonal As Boolean = cmbBasSue.SelectedIndex = 1 And cmbBasSue.Enabled
        cmbUniBas.Enabled = bolPersonal
        txtCanBas.Enabled = bolPersonal
        txtSuePer.Enabled = bolPersonal
    End Sub

#Region " Grabar "

    Private Sub Proceso_grabar()
        ' strVecEmp is a ten-character flag string, and any other length is reset to ten zeros.
        ' Positions 1 and 2 hold the checkboxes, positions 3 to 7 keep their earlier content, and
        ' positions 8 to 10 take the first three characters of cmbRegFis. The literal is appended
        ' so there are always three: text "AB" gives "AB6", and empty text writes the literal
        ' itself.
        strVecEmp = If(Len(strVecEmp) = 10, strVecEmp, StrDup(10, "0"))
        Mid(strVecEmp, 1, 1) = If(chkAplPre.Checked, "1", "0")
        Mid(strVecEmp, 2, 1) = If(chkNoSub.Checked, "1", "0")
        Mid(strVecEmp, 8, 3) = Mid(cmbRegFis.Text & "605", 1, 3)
        strStaBaj = If(chkBaj.Checked, "1", "0")
        ' Val stops at the first character that is not a number, so "1,500" gives 1 here. For
        ' txtComp the commas are removed first, so "1,500.50" gives 1500.5.
        decCanBas = CDec(Val(txtCanBas.Text))
        decComp = CDec(Val(Replace(txtComp.Text, ",", "")))
        ' The unit is stored as the index text, so "-1" when nothing is selected.
        strUniBas = cmbUniBas.SelectedIndex.ToString

        ' Columnas de NomEmp en el orden que leen los lectores por ordinal (Leer_Emp).
        Dim arrCol() As String = {"Cve", "Rfc", "Nom", "ApePat", "ApeMat", "Dom", "Ext", "Int", "Col", "Ciu", "Cp", "CmbImg", _
            "Tel", "Ema", "Imss", "Curp", "Pue", "Dep", "Gpo", "FecNac", "CiuNac", "CtaBan", "CmbTra", "CmbPla", "CmbTip", _
            "CmbTur", "CmbEmp", "CmbClaIms", "CmbSex", "CmbEdoCiv", "CmbUniBas", "Can", "CmbBasSue", "SuePer", "SueInt", _
            "FecIng", "StaBaj", "FecBaj", "FecMod", "TipSan", "CasEme", "TelEme", "ClaCon", "Padre", "FenPad", "Madre", _
            "FenMad", "EntFed", "Umf", "SatRegCon", "Clabe", "NoPtu", "Comp", "CtaBcoDesp", "TipCto", "SatEntFed", "VecEmp"}
        ' This array must line up with arrCol entry by entry (57 in each), because the loop pairs
        ' arrCol(i) with arrVal(i). A column is added by inserting at the same position in both
        ' arrays. SuePer takes decSueDia, and the combos are stored as index strings.
        Dim arrVal() As Object = {txtEmp.Text, txtRfc.Text, txtNom.Text, txtPat.Text, txtMat.Text, txtDom.Text, txtExt.Text, _
            txtInt.Text, txtCol.Text, txtCiu.Text, txtCp.Text, cmbEmpImg.Text, txtTel.Text, txtEma.Text, txtIms.Text, txtCur.Text, _
            txtPue.Text, txtDep.Text, txtGpo.Text, dtpFecNac.Value.Date, txtCiuNac.Text, txtCta.Text, _
            cmbTra.SelectedIndex.ToString, cmbPla.SelectedIndex.ToString, cmbTip.SelectedIndex.ToString, _
            cmbTur.SelectedIndex.ToString, cmbEmp.SelectedIndex.ToString, cmbIms.SelectedIndex.ToString, _
            cmbSex.SelectedIndex.ToString, cmbEdoCiv.SelectedIndex.ToString, strUniBas, decCanBas, _
            cmbBasSue.SelectedIndex.ToString, decSueDia, decSueInt, dtpFecIng.Value.Date, strStaBaj, dtpFecBaj.Value.Date, _
            dtpFecMod.Value.Date, cmbTipSan.SelectedIndex.ToString, txtCasoEmerg.Text, txtTelCasoEmerg.Text, txtClaCon.Text, _
            txtNomPad.Text, dtpFenPad.Value.Date, txtNomMad.Text, dtpFenMad.Value.Date, cmbEntFed.SelectedIndex.ToString, _
            txtUmf.Text, txtTipReg.Text, txtClabe.Text, If(chkNoPtu.Checked, "1", "0"), decComp, txtCtaBcoDesp.Text, _
            txtTipCto.Text, cstrNombreEstado.Text, strVecEmp}

        Dim parValores As New List(Of SqlParameter)
        Dim strCols As String = "", strVals As String = "", strSets As String = ""
        ' A single pass builds the column list, the parameter list and the SET list. Index 0 (Cve)
        ' is left out of SET because the WHERE clause uses the same @Cve parameter. For the first
        ' three columns this gives "NomEmp_Cve,NomEmp_Rfc,NomEmp_Nom" and "NomEmp_Rfc =
        ' @Rfc,NomEmp_Nom = @Nom".
        For intI = 0 To arrCol.Length - 1
            ' ValorParam turns blank text into DBNull and trims other text; dates and decimals
            ' pass through unchanged.
            parValores.Add(New SqlParameter("@" & arrCol(intI), ValorParam(arrVal(intI))))
            strCols &= If(intI = 0, "", ",") & "NomEmp_" & arrCol(intI)
            strVals &= If(intI = 0, "", ",") & "@" & arrCol(intI)
            If intI > 0 Then strSets &= If(intI = 1, "", ",") & "NomEmp_" & arrCol(intI) & " = @" & arrCol(intI)
        Next
        strNomCom = txtNom.Text.Trim & " " & txtPat.Text.Trim & " " & txtMat.Text.Trim

        Try
            If bolExisteEmp Then
                strDatos = "UPDATE NomEmp SET " & strSets & " WHERE NomEmp_Cve = @Cve"
                strTipo = "M"
                strActividad = "Modificación: Empleado, "
            Else
                ' Los acumulados de ISPT y PTU nacen en cero; sólo el alta los escribe.
                strDatos = "INSERT INTO NomEmp (" & strCols & ",NomEmp_IsptFavor,NomEmp_IsptSaldo,NomEmp_DiasTrab," & _
                    "NomEmp_IngAnual,NomEmp_ImpPtuDia,NomEmp_ImpPtuPer,NomEmp_ImpPtuTot) VALUES (" & strVals & ",0,0,0,0,0,0,0)"
                strTipo = "A"
                strActividad = "Alta: Empleado, "
            End If
            ' If the statement fails, Actualiza_datos has already shown the message. Returning
            ' skips the movement, the audit and Proceso_cancelar, so the captured data stays on
            ' screen for correction.
            Actualiza_datos(parValores.ToArray)
            If bolError Then Return

            ' Movimientos de NomAbm: 0 alta o reingreso, 1 baja, 2 modificación de salario.
            If Not bolExisteEmp Then
                ' Only the first matching branch writes, so each save adds at most one movement. A
                ' new employee gets a "0" row with the hire date and cause 0.
                Grabar_Abm("0", dtpFecIng.Value.Date, 0)
            ElseIf chkBaj.Checked And strStaBajAnt <> "1" Then
                ' Comparing with strStaBajAnt writes a termination only on the transition to
                ' terminated. Its cause is the cmbCauBaj index, which is -1 if nothing is
                ' selected.
                Grabar_Abm("1", dtpFecBaj.Value.Date, cmbCauBaj.SelectedIndex)
            ElseIf Not chkBaj.Checked And strStaBajAnt = "1" Then
                ' A reinstatement uses code "0" again, dated with the hire date and carrying the
                ' current salaries. A salary change made at the same time gets no separate "2"
                ' row.
                Grabar_Abm("0", dtpFecIng.Value.Date, 0)
            ElseIf decSueInt <> decSueIntAnt Then
                ' Any difference from the loaded integrated salary, up or down, writes a "2" dated
                ' dtpFecMod.
                Grabar_Abm("2", dtpFecMod.Value.Date, 0)
            End If

            ' strActividad already holds the prefix for insert or update; the key, name, position
            ' and both salaries are appended.
            strActividad &= txtEmp.Text & ", " & strNomCom & ", Pue:" & txtPue.Text & ", SueDia:" & _
                Format(decSueDia, "#,##0.00") & ", SueInt:" & Format(decSueInt, "#,##0.00")
            ' A text of 230 characters keeps only its first 200.
            If Len(strActividad) > 200 Then strActividad = Mid(strActividad, 1, 200)
            Registra_seguridad()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This runs after success and after an exception caught above, but not after the early
        ' return on bolError.
        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Takes the employee, position and salaries from the current form state, and FecAct from
    ''' today's date. A blank position is saved as NULL through ValorParam, while the employee key
    ''' is only trimmed. The cause is boxed as Object so that the value overload of the SqlParameter
    ''' constructor is chosen rather than the one that takes a SqlDbType.
    ''' </summary>
    Private Sub Grabar_Abm(ByVal strSta As String, ByVal datFecMov As Date, ByVal intCauBaj As Integer)
        strDatos = "INSERT INTO NomAbm (NomAbm_Emp,NomAbm_Sta,NomAbm_Pue,NomAbm_FecMov,NomAbm_FecAct,NomAbm_SueDia," & _
            "NomAbm_SueInt,NomAbm_CauBaj) VALUES (@Emp,@Sta,@Pue,@FecMov,@FecAct,@SueDia,@SueInt,@CauBaj)"
        Actualiza_datos(New SqlParameter("@Emp", txtEmp.Text.Trim), New SqlParameter("@Sta", strSta), _
            New SqlParameter("@Pue", ValorParam(txtPue.Text)), New SqlParameter("@FecMov", datFecMov), _
            New SqlParameter("@FecAct", Today), New SqlParameter("@SueDia", decSueDia), _
            New SqlParameter("@SueInt", decSueInt), New SqlParameter("@CauBaj", CObj(intCauBaj)))
    End Sub

    ''' <summary>
    ''' Clears the fields, locks them and leaves only the key field enabled with focus, ready for
    ''' the next capture.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtEmp.Enabled = True
        txtEmp.Focus()
    End Sub

#End Region

#Region " Borrar "

    ''' <summary>
    ''' Depends on bolExisteEmp and on datUltFecNom having been read; Date.MinValue there means no
    ''' applied payroll.
    ''' </summary>
    Private Sub Proceso_borrar()
        If bolExisteEmp = False Then Exit Sub
        ' Con nómina aplicada el alta ya no puede borrarse.
        If datUltFecNom <> Date.MinValue Then
            Beep()
            MessageBox.Show("El empleado " & txtEmp.Text & " tiene nómina aplicada al " & datUltFecNom.ToShortDateString & _
                Chr(13) & "No puede borrarse, registre su baja.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        strNomCom = txtNom.Text.Trim & " " & txtPat.Text.Trim & " " & txtMat.Text.Trim
        Respuesta = MessageBox.Show("Desea borrar el empleado " & txtEmp.Text & " " & strNomCom & " ?", "Aviso!", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        ' DialogResult.Yes and MsgBoxResult.Yes share the same underlying value, so this
        ' comparison holds.
        If Respuesta = MsgBoxResult.Yes Then
            Try
                ' Each DELETE runs through Actualiza_datos on its own connection. A failure there
                ' shows a message and sets bolError instead of throwing, so the later steps still
                ' run.
                strDatos = "DELETE NomEmp WHERE NomEmp_Cve = @Cve"
                Actualiza_datos(New SqlParameter("@Cve", txtEmp.Text.Trim))
                strDatos = "DELETE NomAbm WHERE NomAbm_Emp = @Cve"
                Actualiza_datos(New SqlParameter("@Cve", txtEmp.Text.Trim))
                strTipo = "B"
                strActividad = "Baja: Empleado, " & txtEmp.Text & ", " & strNomCom
                If Len(strActividad) > 200 Then strActividad = Mid(strActividad, 1, 200)
                Registra_seguridad()
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

#End Region

#Region " Leer "

    ''' <summary>
    ''' Reads the latest NomNom_Fec2 among status '1' rows for the key in txtEmp; ValidaAbm and
    ''' Proceso_borrar compare against it.
    ''' </summary>
    Private Sub Leer_UltimaFecNom()
        datUltFecNom = Leer_Fecha("SELECT MAX(NomNom_Fec2) FROM NomNom WHERE NomNom_Emp = @Emp AND NomNom_Sta = '1'")
    End Sub

    ''' <summary>
    ''' Reads the latest movement date, which ValidaAbm uses as the lower limit for terminations and
    ''' changes.
    ''' </summary>
    Private Sub Leer_UltimaFecAbm()
        datUltFecAbm = Leer_Fecha("SELECT MAX(NomAbm_FecMov) FROM NomAbm WHERE NomAbm_Emp = @Emp")
    End Sub

    ' Date.MinValue cuando no hay registro.
    Private Function Leer_Fecha(ByVal strSql As String) As Date
        ' Uses its own connection, cnnBDNomFec, separate from the one Actualiza_datos uses. MAX
        ' returns DBNull when there are no rows. An error shows a message and leaves objFec as
        ' Nothing, so both cases return Date.MinValue and the caller cannot tell them apart.
        Dim objFec As Object = Nothing
        Try
            cnnBDNomFec.ConnectionString = modstrcnnBDNom
            cnnBDNomFec.Open()
            cmdNom = New SqlCommand(strSql, cnnBDNomFec)
            cmdNom.Parameters.AddWithValue("@Emp", txtEmp.Text.Trim)
            objFec = cmdNom.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If cmdNom IsNot Nothing Then cmdNom.Dispose()
            cnnBDNomFec.Close()
            cnnBDNomFec.Dispose()
        End Try
        If objFec Is Nothing OrElse IsDBNull(objFec) Then Return Date.MinValue
        ' .Date drops the time, so comparisons with the pickers' .Value.Date are made by day.
        Return CDate(objFec).Date
    End Function

#End Region

#Region " Imágen del empleado "

    ''' <summary>
    ''' Lists only file names, not paths, and compares extensions in lower case, so "FOTO.JPG" is
    ''' accepted. Any error, such as a missing folder, is swallowed and leaves the list as it was
    ''' cleared. Setting the text to empty leaves nothing selected.
    ''' </summary>
    Private Sub Proceso_CargarImagenes()
        Try
            cmbEmpImg.Items.Clear()
            For Each strImg In System.IO.Directory.GetFiles(modPathEmpleados)
                Select Case System.IO.Path.GetExtension(strImg).ToLower
                    Case ".jpg", ".jpeg", ".bmp", ".png", ".gif"
                        cmbEmpImg.Items.Add(System.IO.Path.GetFileName(strImg))
                End Select
            Next
            cmbEmpImg.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    ' Muestra la foto elegida en cmbEmpImg; en blanco si no hay o no existe el archivo.
    Private Sub Exhibe_Imagen()
        ' The previous bitmap is released before it is replaced. modPathEmpleados is joined to the
        ' name directly, so it must end with a path separator.
        Dispose_Imagen()
        strEmpImg = If(cmbEmpImg.SelectedItem Is Nothing, "", cmbEmpImg.SelectedItem.ToString.Trim)
        Try
            If strEmpImg <> "" AndAlso System.IO.File.Exists(modPathEmpleados & strEmpImg) Then
                ' Copia en memoria para no dejar bloqueado el archivo (la cámara puede reescribirlo).
                Using imgArchivo As Image = Image.FromFile(modPathEmpleados & strEmpImg)
                    ' The new Bitmap copies the pixels, so the Using block can release the file
                    ' straight away.
                    imgImagen = New Bitmap(imgArchivo)
                End Using
                picEmp.Image = imgImagen
            End If
        Catch ex As Exception
            ' An unreadable file leaves the picture box blank instead of showing an error.
            picEmp.Image = Nothing
        End Try
        picEmp.Show()
    End Sub

    Private Sub Dispose_Imagen()
        Try
            ' The control is detached from the bitmap before disposal so it never paints a
            ' disposed image.
            picEmp.Image = Nothing
            If imgImagen IsNot Nothing Then
                imgImagen.Dispose()
                imgImagen = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Grabar_IntSel()
        Try
            ' ChDir changes the process working directory, so the relative name in strTip2
            ' resolves inside strPathDocs. strTipDat is written as record 1, with the record
            ' length taken from Len(RegCarpeta).
            ChDir(strPathDocs)
            FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))
            RegCarpeta.Linea = strTipDat
            FilePut(1, RegCarpeta, 1)
            FileClose(1)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

#Region " Validar datos "

    Private Sub Msg_Error()
        ' Index 0 is also used as a marker: ValidaDesc compares the error text with it to know
        ' which errors it may clear.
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
    ''' Fields are checked in array order, and checking stops at the first failure. A blank field
    ''' gets the "required" error. A field whose only error is that one is cleared once filled. Any
    ''' other error left by another validator blocks saving.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        For Each ctlCampo As Control In New Control() {txtNom, txtPat, txtRfc, txtTipReg, txtTipCto, cstrNombreEstado}
            If ctlCampo.Text.Trim = "" Then
                Beep()
                ErrorProv.SetError(ctlCampo, MsgErr(0))
                ctlCampo.Focus()
                Return False
            ElseIf ErrorProv.GetError(ctlCampo) = MsgErr(0) Then
                ErrorProv.SetError(ctlCampo, "")
            ElseIf ErrorProv.GetError(ctlCampo) <> "" Then
                Beep()
                ctlCampo.Focus()
                Return False
            End If
        Next
        ' Las claves se vuelven a leer de la base, no se toma el resultado del TextChanged.
        Leer_Pue()
        If Not bolExistePue Then ErrorProv.SetError(txtPue, "No existe el puesto") : txtPue.Focus() : Return False
        Leer_Dep()
        If Not bolExisteDep Then ErrorProv.SetError(txtDep, "No existe el departamento") : txtDep.Focus() : Return False
        Leer_ClaCon()
        If Not bolExisteClaCon Then ErrorProv.SetError(txtClaCon, "No existe la clasificación contable") : txtClaCon.Focus() : Return False
        Leer_Gpo()
        If Not bolExisteGpo Then ErrorProv.SetError(txtGpo, "No existe el grupo") : txtGpo.Focus() : Return False
        Return True
    End Function

    ' Sólo para empleados existentes: los movimientos no pueden quedar antes del último movimiento o nómina.
    Private Function ValidaAbm() As Boolean
        ' Only one case is checked, in this priority: termination, then a change to the hire date,
        ' then a salary change. With datUltFecAbm on 15 March, a termination dated 15 March passes
        ' (<), but a modification dated 15 March fails (<=). A new hire date is rejected if it
        ' falls after the last applied payroll.
        Dim strMsg As String = ""
        Dim ctlFec As Control = Nothing
        If chkBaj.Checked And strStaBajAnt <> "1" Then
            ctlFec = dtpFecBaj
            If dtpFecBaj.Value.Date < dtpFecIng.Value.Date Then
                strMsg = "La fecha de baja es anterior a la fecha de ingreso"
            ElseIf dtpFecBaj.Value.Date < datUltFecAbm Then
                strMsg = "La fecha de baja es anterior al último movimiento (" & datUltFecAbm.ToShortDateString & ")"
            End If
        ElseIf strStaBajAnt <> "1" And dtpFecIng.Value.Date <> datFecIngAnt And datUltFecNom <> Date.MinValue And dtpFecIng.Value.Date > datUltFecNom Then
            ctlFec = dtpFecIng
            strMsg = "El empleado tiene nómina aplicada al " & datUltFecNom.ToShortDateString
        ElseIf decSueInt <> decSueIntAnt Then
            ctlFec = dtpFecMod
            If dtpFecMod.Value.Date < dtpFecIng.Value.Date Then
                strMsg = "La fecha de modificación es anterior a la fecha de ingreso"
            ElseIf dtpFecMod.Value.Date <= datUltFecAbm Then
                strMsg = "La fecha de modificación debe ser posterior al último movimiento (" & datUltFecAbm.ToShortDateString & ")"
            End If
        End If
        If ctlFec Is Nothing Then Return True
        ' The error is set even when strMsg is empty, which clears an earlier message on that
        ' control.
        ErrorProv.SetError(ctlFec, strMsg)
        If strMsg = "" Then Return True
        Beep()
        ctlFec.Enabled = True
        ctlFec.Focus()
        Return False
    End Function

    ''' <summary>
    ''' Builds a quoted SQL literal: blank text gives the keyword NULL, apostrophes are doubled and
    ''' the result is trimmed, so " O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" + strValor.Trim + "'"
        End If
    End Function

    ' Texto en blanco se guarda como NULL; el resto recortado.
    Private Function ValorParam(ByVal objValor As Object) As Object
        ' "  " gives DBNull.Value and " 123 " gives "123"; dates, decimals and other non-text
        ' values are returned as they are.
        If TypeOf objValor Is String Then
            If CStr(objValor).Trim = "" Then Return DBNull.Value
            Return CStr(objValor).Trim
        End If
        Return objValor
    End Function

#End Region

    ' bolError queda en True si la sentencia falló.
    Private Sub Actualiza_datos(ByVal ParamArray parValores() As SqlParameter)
        ' Runs whatever is in strDatos, so the caller must set it first. bolError is reset on
        ' every call, so it reflects only the latest statement.
        bolError = False
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.Parameters.AddRange(parValores)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The command and connection are released even when the statement fails, and each call
            ' opens a fresh connection.
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

End Class
