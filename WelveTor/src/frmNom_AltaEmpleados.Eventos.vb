' Runs the employee registration screen of the payroll system. On load it finds the Program Files
' folder, shows the logo, fills the combos and leaves the fields disabled until a full employee
' key is typed. The coded fields (key, city, classification, department, job, group) follow one
' pattern. KeyPress accepts only digits, KeyDown zero-pads on Enter or Down, and TextChanged runs
' the matching Leer_ lookup once the text reaches its fixed length. After each lookup the handler
' reads module-level results such as bolExisteEmp or bolExisteCiu straight away. Loading an
' employee saves the loaded dates, wages and job into the *Ant fields, which the wage validation
' later compares against. The toolbar dispatches on button position.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class frmNom_AltaEmpleados
	Inherits System.Windows.Forms.Form
	
	
	Private Sub frmNom_AltaEmpleados_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		' When processor_architecture reports AMD64 the x86 Program Files folder is used. strPF
		' later prefixes the path of the external tool launched by toolbar button 2.
		strPF = Environment.GetEnvironmentVariable("processor_architecture")
		If strPF = "AMD64" Then
			strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
		Else
			strPF = Environment.GetEnvironmentVariable("programfiles")
		End If
		
		' Muestra el logotipo en la parte inferior derecha de la pantalla
		claExhibeLogo.clase_ExhibeLogo()
		PicLogo.Image = claExhibeLogo.clase_imgLogo
		
		modClaveIns = ""
		strIns = ""
		
		Msg_Error()
		Carga_Combos()
		Inicializar_camposTxt()
		' Carga_Combos must run first, because selecting index 2 throws if the regime combo has
		' fewer than three items.
		cmbRegFis.SelectedIndex = 2
		
		Proceso_CargarImagenes()
		
		' All editing fields start disabled. txtEmp is then enabled explicitly so the key can
		' still be typed, whatever the call above left it as.
		ActivarInactivar_campos(False)
		strTablaIva = ""
		
		txtEmp.Enabled = True

		' Mid is 1-based, so this tests the 14th character of modVecNom as a flag. Only "1" shows
		' toolbar button 12, which deletes the integrated-wage change records.
		If Mid(modVecNom, 14, 1) = "1" Then
			tbaPrincipal.Buttons.Item(12).Visible = True
		Else
			tbaPrincipal.Buttons.Item(12).Visible = False
		End If
		
		' Leer porcentajes Imss
		Leer_PorcImss()
		
		' En ésta pantalla sólo se activa el check para aplicar prestaciones
		' contra el sueldo menos vacaciones.
		If mMetCal = 5 Then
			chkAplPre.Visible = True
		Else
			chkAplPre.Visible = False
		End If

		txtEmp.Focus()
	End Sub
	
	
	
	Private Sub frmNom_AltaEmpleados_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
		
		' Dispose_Imagen runs on close to release the employee image.
		Dispose_Imagen()
		
	End Sub
	
	Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
		
		' Cases match fixed positions in the Buttons collection, so reordering toolbar buttons
		' changes which branch runs.
		Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
			
            Case 2 ' Imagen
                ' Grabar_IntSel runs before the external tool is started.
                Grabar_IntSel()

                Try
                    ' WaitForExit blocks the form until the tool closes, so the image list is
                    ' reloaded only after the tool has finished. strEmpImg is saved before the
                    ' reload and restored after it, so the combo reselects the image that was
                    ' showing.
                    proProc = New Diagnostics.Process
                    proProc.StartInfo.FileName = strPF & modPathDirUti & "\SieWcm"
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proProc.Start()
                    proProc.WaitForExit()
                    proProc.Close()
                    strEmpImgAnt = strEmpImg
                    Proceso_CargarImagenes()
                    strEmpImg = strEmpImgAnt
                    cmbEmpImg.SelectedItem = strEmpImg
                Catch excepcion As Exception
                    ' Any failure to start the process, such as a missing executable, is reported
                    ' with the exception text and an "application not installed" note.
                    MessageBox.Show(excepcion.Message & Chr(13) & "Aplicación no instalada ", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try

            Case 4 ' Borrar imagen
                ' Clears only the on-screen selection and picture. Nothing is saved until the
                ' record is written.
                cmbEmpImg.Text = Nothing
                picEmp.Image = Nothing

            Case 6 ' Borrar
                ' After deleting, the form returns to key-entry state: fields cleared and
                ' disabled, key box enabled and focused.
                Proceso_borrar()  ' Proceso para borrar.
                Inicializar_camposTxt()
                ActivarInactivar_campos(False)
                txtEmp.Enabled = True
                txtEmp.Focus()

            Case 8 ' Cancelar
                Try
                    ' Exceptions from Proceso_cancelar are swallowed with no message.
                    Proceso_cancelar()
                Catch excepcion As Exception
				End Try
			
            Case 10 ' Grabar
                Cursor.Current = Cursors.WaitCursor

                ' ValidaDesc is always checked. ValidaAbm is checked only for an employee that
                ' already existed when the key was read, because bolExisteEmp is set by Leer_Emp.
                If ValidaDesc() = False Then
                    Exit Sub '-------------------------------------------------------->
                End If

                If bolExisteEmp = True Then
                    If ValidaAbm() = False Then
                        Exit Sub '-------------------------------------------------------->
                    End If
                End If

                Try
                    ' Exceptions from Proceso_grabar are swallowed, so a failed save shows no
                    ' message from this handler.
                    Proceso_grabar()
                Catch excepcion As Exception
                End Try

                Cursor.Current = Cursors.Default

            Case 12 ' Borra registros de variables integradas
                ' Verifica_Registros leaves in intKont the number of change records tested below.
                Verifica_Registros()

                Try
                    ' The first character of modVecNom sets the name order. "1" builds paternal,
                    ' maternal, first name; for example P, M and N give "P M N". Any other value
                    ' gives "N P M".
                    If Mid(modVecNom, 1, 1) = "1" Then
                        strNomCom = txtPat.Text.Trim & " " & txtMat.Text.Trim & " " & txtNom.Text.Trim
                    Else
                        strNomCom = txtNom.Text.Trim & " " & txtPat.Text.Trim & " " & txtMat.Text.Trim
                    End If
                Catch excepcion As Exception
                    strNomCom = ""
                End Try

                If intKont > 0 Then
                    Beep()
                    ' Button2 (No) is the default, so pressing Enter on the prompt does not
                    ' delete.
                    Respuesta = MessageBox.Show("Se localizaron " & intKont.ToString & " registros." & Chr(13) & txtEmp.Text & "  " & strNomCom & Chr(13) & Chr(13) & "Desea borrar los registros de modificación de " & Chr(13) & "salarios integrados de este empleado ?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

                    ' MessageBox returns a DialogResult. The comparison with MsgBoxResult.Yes
                    ' works because both enums use the value 6 and Option Strict is Off.
                    If Respuesta = MsgBoxResult.Yes Then
                        Borrar_Registros()
                    Else
                    End If
                Else
                    Beep()
                    Respuesta = MessageBox.Show("No se localizaron registros para el empleado" & Chr(13) & txtEmp.Text & "  " & strNomCom & Chr(13) & Chr(13) & "No existen registros de modificación de salario integrado." & Chr(13), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If


        End Select
		

	End Sub
	
	Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
		
		' The lookup runs only when the key reaches MaxLength. KeyDown zero-padding gets it there:
		' typing 42 and pressing Enter gives "00042", which fires this handler and reads the
		' employee.
		If Len(txtEmp.Text) = txtEmp.MaxLength Then ' Si es la longitud preestablecida Lee al empleado.
			ActivarInactivar_campos(True)
			
			' Leer el empleado....
			Leer_Emp()
			
			' Leer última fecha en que se le aplicó la nómina, si se le aplicó, no puede borrarse el alta
			' el ss de la semana donde haya una nómina cerrada con prenómina no se le manda el mov de alt al ss.
			If bolExisteEmp = True Then
				Leer_UltimaFecNom()
				Leer_UltimaFecAbm()
				
				' The termination checkbox is offered only for an existing employee, and its date
				' follows the checkbox. The modification date stays disabled until the integrated
				' wage is changed in txtSueInt_LostFocus.
				chkBaj.Enabled = True
				If chkBaj.Checked = True Then
					dtpFecBaj.Enabled = True
				Else
					dtpFecBaj.Enabled = False
				End If
				dtpFecMod.Enabled = False
			Else
				chkBaj.Enabled = False
				dtpFecBaj.Enabled = False
				dtpFecMod.Enabled = False
			End If
			
			' Saves the values as loaded. txtSueInt_LostFocus compares against decSueDiaAnt and
			' decSueIntAnt to decide whether a wage changed. Both datFecAltAnt and datFecIngAnt
			' take the entry date.
			datFecAltAnt = dtpFecIng.Value.Date
			datFecBajAnt = dtpFecBaj.Value.Date
			datFecModAnt = dtpFecMod.Value.Date
			datFecIngAnt = dtpFecIng.Value.Date
			strStaBajAnt = strStaBaj
			decSueDiaAnt = decSueDia
			decSueIntAnt = decSueInt
			strPueAnt = txtPue.Text.Trim
			
			' The key is locked after loading so later edits cannot start another lookup. In this
			' file only the delete branch re-enables it.
			txtEmp.Enabled = False
			txtTipReg.Focus()
		End If
		
	End Sub
	
	Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
		If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then ' Cuando presione ENTER.
			If Len(txtEmp.Text) = 0 Then
				txtEmp.Focus()
			Else
				' Pads to 5 characters, so TextChanged looks up the employee only if
				' txtEmp.MaxLength is also 5. Text that is already 5 long gets an empty prefix.
				txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
			End If
		End If
		
	End Sub
	
	Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
		Select Case e.KeyChar
			' Enter, Tab and Escape are marked handled so they insert nothing. Other keys pass
			' only if Char.IsNumber (which also accepts non-ASCII digits) or Char.IsControl, such
			' as Backspace, is true.
			Case Chr(13), Chr(9), Chr(27)
				e.Handled = True
			Case Else
				If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
				Else
					e.Handled = True
				End If
		End Select
		
	End Sub
	
	Private Sub txtCiu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCiu.TextChanged
		
		' Unlike the other coded fields, the city lookup fires at a fixed length of 3, not
		' MaxLength. On failure the label is blanked and focus stays on the box.
		If Len(txtCiu.Text) = 3 Then
			' strCveCiu is the shared input to Leer_Ciudad and is also used by the birth-city
			' handlers. Its outputs bolExisteCiu, strNomCiu and strNomEdo must be read right after
			' the call.
			strCveCiu = txtCiu.Text.Trim
			Leer_Ciudad()
			' Chequear que el código de ciudad exista.
			If bolExisteCiu = True Then
				lblCiu.Text = strNomCiu & " " & strNomEdo
				ErrorProv.SetError(txtCiu, "")
				txtCp.Focus()
			Else
				lblCiu.Text = ""
				Beep()
				ErrorProv.SetError(txtCiu, "No existe la ciudad")
				txtCiu.Focus()
			End If
		End If
		
	End Sub
	
	Private Sub txtCiu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCiu.KeyDown
		
		If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then ' Cuando presione ENTER.
			' Enter or Down repeats the lookup without padding, so a code shorter than 3 is looked
			' up as typed.
			strCveCiu = txtCiu.Text.Trim
			Leer_Ciudad()
			' Chequear que el código de ciudad exista.
			If bolExisteCiu = True Then
				lblCiu.Text = strNomCiu & " " & strNomEdo
				ErrorProv.SetError(txtCiu, "")
				txtCp.Focus()
			Else
				lblCiu.Text = ""
				Beep()
				ErrorProv.SetError(txtCiu, "No existe la ciudad")
				txtCiu.Focus()
			End If
		End If
		
	End Sub
	
	Private Sub txtCiu_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCiu.KeyUp
		
		' Up or Escape walks the entry order backwards: txtCiu to txtCol, txtClaCon to txtCur,
		' txtDep to txtClaCon, txtPue to txtDep, txtGpo to txtPue, and txtCiuNac to dtpFecNac.
		If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then ' Cuando presione flecha Up.
			txtCol.Focus()
		End If
		
	End Sub
	
	Private Sub txtClaCon_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClaCon.TextChanged
		
		' A successful lookup moves forward along txtClaCon, txtDep, txtPue, txtGpo, dtpFecNac. A
		' failed one keeps focus and sets an ErrorProvider message.
		If Len(txtClaCon.Text) = txtClaCon.MaxLength Then
			Leer_ClaCon()
			' Chequear que el código de Clasif_Imss exista.
			If bolExisteClaCon = True Then
				ErrorProv.SetError(txtClaCon, "")
				txtDep.Focus()
			Else
				Beep()
				ErrorProv.SetError(txtClaCon, "No existe la clasificación contable")
				txtClaCon.Focus()
			End If
		End If
		
	End Sub
	
	Private Sub txtClaCon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClaCon.KeyDown
		
		If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then ' Cuando presione ENTER.
			' Pads to 3 characters, for example "7" becomes "007", so the MaxLength check in
			' TextChanged can fire.
			txtClaCon.Text = StrDup(3 - Len(txtClaCon.Text), "0") & txtClaCon.Text
		End If
		
	End Sub
	
	Private Sub txtClaCon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtClaCon.KeyPress
		
		Select Case e.KeyChar
			Case Chr(13), Chr(9), Chr(27)
				e.Handled = True
			Case Else
				If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
				Else
					e.Handled = True
				End If
		End Select
		
	End Sub
	
	Private Sub txtClaCon_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClaCon.KeyUp
		
		If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then ' Cuando presione flecha Up.
			txtCur.Focus()
		End If
		
	End Sub
	
	Private Sub txtDep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
		
		If Len(txtDep.Text) = txtDep.MaxLength Then
			Leer_Dep()
			' Chequear que el código de departamento exista.
			If bolExisteDep = True Then
				ErrorProv.SetError(txtDep, "")
				txtPue.Focus()
			Else
				Beep()
				ErrorProv.SetError(txtDep, "No existe el departamento")
				txtDep.Focus()
			End If
		End If
		
	End Sub
	
	Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
		
		If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then ' Cuando presione ENTER.
			txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
		End If
		
	End Sub
	
	Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
		
		Select Case e.KeyChar
			Case Chr(13), Chr(9), Chr(27)
				e.Handled = True
			Case Else
				If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
				Else
					e.Handled = True
				End If
		End Select
		
	End Sub
	
	Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
		
		If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then ' Cuando presione flecha Up.
			txtClaCon.Focus()
		End If
		
	End Sub
	
	Private Sub txtPue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
		
        If Len(txtPue.Text) = txtPue.MaxLength Then
            Leer_Pue()
            ' Chequear que el código de puesto exista.
            If bolExistePue Then
                ErrorProv.SetError(txtPue, "")

                ' Index 0 of cmbBasSue takes the wage base from the job: the job's unit, quantity
                ' and daily wage overwrite the current ones. With any other index the current
                ' values are kept but still shown below.
                If cmbBasSue.SelectedIndex = 0 Then
                    strUniBas = strUniBasPue
                    decCanBas = decCanBasPue
                    decSueDia = decSuePue
                End If

                Try  ' Llena datos del sueldo y la base de sueldo.
                    ' strUniBas holds a numeric string used as the combo index. A failed
                    ' conversion or out-of-range index is ignored and the previous selection
                    ' stays.
                    cmbUniBas.SelectedIndex = CInt(strUniBas)
                Catch excepcion As Exception

                End Try

                txtCanBas.Text = Format(decCanBas, "#0")
                txtSuePer.Text = Format(decSueDia, "#,##0.00")

                txtGpo.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtPue, "No existe el puesto")
                txtPue.Focus()
            End If
        End If
				
	End Sub
	
	Private Sub txtPue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
		
		If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then ' Cuando presione ENTER.
			txtPue.Text = StrDup(3 - Len(txtPue.Text), "0") & txtPue.Text
		End If
		
	End Sub
	
	Private Sub txtPue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress
		
		Select Case e.KeyChar
			Case Chr(13), Chr(9), Chr(27)
				e.Handled = True
			Case Else
				If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
				Else
					e.Handled = True
				End If
		End Select
		
	End Sub
	
	Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
		
		If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then ' Cuando presione flecha Up.
			txtDep.Focus()
		End If
		
	End Sub
	
	Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
		
		If Len(txtGpo.Text) = txtGpo.MaxLength Then
			Leer_Gpo()
			' Chequear que el código de Grupo exista.
			If bolExisteGpo = True Then
				ErrorProv.SetError(txtGpo, "")
				dtpFecNac.Focus()
			Else
				Beep()
				ErrorProv.SetError(txtGpo, "No existe el grupo")
				txtGpo.Focus()
			End If
		End If
		
	End Sub
	
	Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
		If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then ' Cuando presione ENTER flecha abajo
			txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
		End If
	End Sub
	
	Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
		
		Select Case e.KeyChar
			Case Chr(13), Chr(9), Chr(27)
				e.Handled = True
			Case Else
				If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
				Else
					e.Handled = True
				End If
		End Select
		
	End Sub
	
	Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
		If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then ' Cuando presione flecha Up.
			txtPue.Focus()
		End If
	End Sub
	
	Private Sub txtCiuNac_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCiuNac.TextChanged
		
		If Len(txtCiuNac.Text) = 3 Then
			strCveCiu = txtCiuNac.Text.Trim
			Leer_Ciudad()
			' Chequear que el código de ciudad exista.
			If bolExisteCiu = True Then
				lblCiuNac.Text = strNomCiu & " " & strNomEdo
				ErrorProv.SetError(txtCiuNac, "")
				txtCta.Focus()
			Else
				lblCiuNac.Text = ""
				Beep()
				ErrorProv.SetError(txtCiuNac, "No existe la ciudad")
				txtCiuNac.Focus()
			End If
		End If
		
	End Sub
	
	Private Sub txtCiuNac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCiuNac.KeyDown
		
		If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then ' Cuando presione ENTER flecha abajo
			strCveCiu = txtCiuNac.Text.Trim
			Leer_Ciudad()
			' Chequear que el código de ciudad exista.
			If bolExisteCiu = True Then
				lblCiuNac.Text = strNomCiu & " " & strNomEdo
				ErrorProv.SetError(txtCiuNac, "")
				txtCta.Focus()
			Else
				lblCiuNac.Text = ""
				Beep()
				ErrorProv.SetError(txtCiuNac, "No existe la ciudad")
				txtCiuNac.Focus()
			End If
		End If
		
	End Sub
	
	Private Sub txtCiuNac_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCiuNac.KeyUp
		If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then ' Cuando presione flecha Up.
			dtpFecNac.Focus()
		End If
	End Sub
	
	Private Sub txtSuePer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSuePer.LostFocus
		
		Try ' Algun caracter no válido..
			' Parses the text, then rounds to two decimals by formatting and parsing back. For
			' example "1234.567" becomes "1,234.57" and then 1234.57. Any invalid text makes the
			' wage 0.
			decSueDia = CDec(Format(CDec(txtSuePer.Text), "#,##0.00"))
		Catch excepcion As Exception
			decSueDia = 0 ' Inválido
		End Try
		
		txtSuePer.Text = Format(decSueDia, "#,##0.00")
		
	End Sub
	
	Private Sub txtSueInt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSueInt.LostFocus
		Try ' Algun caracter no válido..
			decSueInt = CDec(Format(CDec(txtSueInt.Text), "#,##0.00"))
		Catch excepcion As Exception
			decSueInt = 0 ' Inválido
		End Try
		
		txtSueInt.Text = Format(decSueInt, "#,##0.00")
		
		' Activar o desactivar la fecha de modificación
		If decSueInt = decSueIntAnt Then
			dtpFecMod.Enabled = False
		Else
			dtpFecMod.Enabled = True
		End If
		
		' Chequear el salario integrado.
        ErrorProv.SetError(txtSueInt, "")

        ' Only checked when the daily wage changed against the value loaded with the employee and
        ' the integrated wage is below the cap. The error is set if the integrated wage is also unchanged,
        ' or if it does not exceed a daily wage that is below the cap.
        If decSueDia <> 0 And decSueInt < mdecToEm * mdecUma AndAlso decSueDiaAnt <> decSueDia Then
            ' Worked case with a cap of 100 and loaded wages of 50 daily and 52 integrated. Daily
            ' changed to 60 with integrated left at 52 raises the first error. Integrated 58
            ' raises the second, since 58 <= 60. Integrated 63 passes.
            If decSueIntAnt = decSueInt Then
                Beep()
                ErrorProv.SetError(txtSueInt, "Si modificó el salario diario, debe modificar el salario integrado")
                txtSueInt.Focus()
            ElseIf decSueDia < mdecToEm * mdecUma AndAlso decSueInt <= decSueDia Then
                Beep()
                ErrorProv.SetError(txtSueInt, "El sueldo integrado, debe ser mayor al sueldo diario")
                txtSueInt.Focus()
            End If
        End If
		
		' Si el sueldo diario alcanza el tope, el sueldo integrado se pone
		' automáticamente al tope
		If decSueDia >= mdecToEm * mdecUma Then
			decSueInt = mdecToEm * mdecUma
			txtSueInt.Text = Format(decSueInt, "#,##0.00")
		End If
	End Sub
	
	Private Sub dtpFecNac_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecNac.ValueChanged
		
		Try
			' claseCalcularEdad works through shared fields. mdatFecIni and mdatFecFin must be set
			' before Calcular_Edad, and the result is read from mintAnos.
			mdatFecIni = dtpFecNac.Value.Date
			mdatFecFin = Now
			Dim objEdad As New claseCalcularEdad
			objEdad.Calcular_Edad() ' Cálculo de según la fecha proporcionada.
			lblEdad.Text = mintAnos.ToString
		Catch excepcion As Exception
			lblEdad.Text = ""
		End Try
		
	End Sub
	
	Private Sub dtpFecIng_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecIng.ValueChanged
		
		Try
			' Seniority is the anniversaries already reached, so a year counts only from the
			' actual anniversary date.
			Dim lngAnt As Long = DateDiff(Microsoft.VisualBasic.DateInterval.Year, dtpFecIng.Value.Date, Today.Date)
			' DateDiff by Year counts calendar-year boundaries only. Entry in June with today in
			' March three years later gives 3, and since that anniversary is still ahead it drops
			' to 2.
			If DateAdd(Microsoft.VisualBasic.DateInterval.Year, lngAnt, dtpFecIng.Value.Date) > Today.Date Then lngAnt = lngAnt - 1
			lblAnt.Text = CStr(lngAnt)
		Catch excepcion As Exception
			lblAnt.Text = ""
		End Try
		
	End Sub
	
	Private Sub chkBaj_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBaj.CheckedChanged
		
		If chkBaj.Checked = True Then ' Activar la fecha de baja si el check está marcado.	
			dtpFecBaj.Enabled = True
			lblCauBaj.Visible = True
			cmbCauBaj.Visible = True
			' Cause index 1 is selected whether the box is checked or unchecked, so a hidden
			' default cause is always set.
			cmbCauBaj.SelectedIndex = 1
		Else ' Desactiva la fecha de baja si el check está desmarcado.
			dtpFecBaj.Enabled = False
			lblCauBaj.Visible = False
			cmbCauBaj.Visible = False
			cmbCauBaj.SelectedIndex = 1
		End If
	End Sub
	
	Private Sub dtpFenPad_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFenPad.ValueChanged
		
		Try
			mdatFecIni = dtpFenPad.Value.Date
			mdatFecFin = Now
			Dim objEdad As New claseCalcularEdad
			objEdad.Calcular_Edad() ' Cálculo de según la fecha proporcionada.
			lblEdaPad.Text = mintAnos.ToString
		Catch excepcion As Exception
			lblEdaPad.Text = "" ' Inválido
		End Try
		
	End Sub
	
	Private Sub dtpFenMad_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFenMad.ValueChanged
		
		Try
			' The mother's age is days divided by 365, truncated, rather than going through
			' claseCalcularEdad as the father's age does.
			lblEdaMad.Text = Fix(DateDiff(Microsoft.VisualBasic.DateInterval.Day, dtpFenMad.Value.Date, Now) / 365).ToString
		Catch excepcion As Exception
			lblEdaMad.Text = ""
		End Try
		
	End Sub
	
	Private Sub picEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picEmp.Click
		
		' The image and its name reach frmNom_MaxImg through the module fields modImagen and
		' modstrImagen.
		modImagen = picEmp.Image
		modstrImagen = cmbEmpImg.Text
		
		Dim forMaxImg As frmNom_MaxImg = New frmNom_MaxImg
		forMaxImg.ShowDialog()
		
	End Sub
	
	Private Sub mnuConEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConEmp.Click
		
		Dim forConEmps As frmNom_ConsultarEmps = New frmNom_ConsultarEmps
		forConEmps.ShowDialog()
		
		' An empty modClaveEmp means nothing was chosen. Otherwise assigning the key to txtEmp
		' fires TextChanged, which loads the employee when the key is full length.
		If modClaveEmp = "" Then
			txtEmp.Focus()
		Else
			txtEmp.Text = modClaveEmp
		    txtRfc.Focus()
		End If
		
	End Sub
	
	Private Sub mnuAsigEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAsigEmp.Click
		
		' Scans keys 00001 to 99999 for the first unused one. Existe_Emp2 checks strClave over the
		' connection opened here and sets bolExisteEmp.
		cnnBDNomEmp2.ConnectionString = modstrcnnBDNom
		cnnBDNomEmp2.Open()
		
		For intI = 1 To 99999
			
			' Zero-pads the counter to five digits, so 42 becomes "00042".
			strClave = StrDup(5 - Len(intI.ToString.Trim), "0") & intI.ToString.Trim ' Toma la clave y la formatea
			
			Existe_Emp2() ' Checa si la clave existe.
			
			If bolExisteEmp = False Then ' Cuando ya no encuentra al empleado..
				' Setting the key fires txtEmp_TextChanged and its lookup. The wage base is then
				' reset to a per-day unit with zero amounts before Proceso_BaseSueldo runs.
				txtEmp.Text = strClave
				strUniBas = "0" ' Por día.
				decCanBas = 0 ' Hay base de sueldo.
				decSueDia = 0 ' Alguna base de sueldo.
				decSuePue = 0
				decCanBasPue = 0
				Proceso_BaseSueldo()
				txtRfc.Focus()
				cnnBDNomEmp2.Close()
				cnnBDNomEmp2.Dispose()
				Exit Sub
			End If
		Next intI
		
		' Reached only when all 99999 keys are taken. The connection is closed here as on the
		' success path.
		MessageBox.Show("No hay espacio disponible", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		txtNom.Focus()
		cnnBDNomEmp2.Close()
		cnnBDNomEmp2.Dispose()
	End Sub
	
	Private Sub mnuConCla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
		
		Dim forConClas As frmNom_ConsultarClasif = New frmNom_ConsultarClasif
		forConClas.ShowDialog()
		
		' As with employees, an empty modClaveCla means no choice. Assigning the code fires
		' txtClaCon_TextChanged and its lookup.
		If modClaveCla = "" Then
			txtClaCon.Focus()
		Else
			txtClaCon.Text = modClaveCla
			txtDep.Focus()
		End If
		
	End Sub
	
	Private Sub mnuAltClaCon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltClaCon.Click
		
		Dim forClaCon As frmNom_AltaClasif = New frmNom_AltaClasif
		' After a classification is created, focus returns to the field, but the new code is not
		' copied into it.
		forClaCon.ShowDialog()
		txtClaCon.Focus()
		
	End Sub
	
	Private Sub mnuConDep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
		
		Dim forConDeps As frmNom_ConsultarDeptos = New frmNom_ConsultarDeptos
		forConDeps.ShowDialog()
		
		If modClaveDep = "" Then
			txtDep.Focus()
		Else
			' Assigning the chosen department fires txtDep_TextChanged, whose lookup moves focus
			' to txtPue on success.
			txtDep.Text = modClaveDep
			txtPue.Focus()
		End If
		
	End Sub
	
	Private Sub mnuAltDep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltDep.Click
		
		Dim forDepto As frmNom_AltaDeptos = New frmNom_AltaDeptos
		forDepto.ShowDialog()
		txtDep.Focus()
		
	End Sub
End Class
