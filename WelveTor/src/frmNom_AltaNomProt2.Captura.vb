' Captures a prototype payroll in two stages: first a payroll key, then employees with up to four
' concept and amount pairs each. Typing a full-length key in txtCve loads and shows the payroll,
' locks the key and the payroll-type combo, and opens employee entry. Finding an employee unlocks
' the concept boxes. Focus then moves through txtCon0/txtCan0 to txtCon3/txtCan3, and the last
' pair ends with Asigna_Valores followed by Proceso_Registrar. The handlers exchange data through
' shared fields rather than parameters: strCveCon, strConEsp, decCan0 to decCan3, bolExisteCon and
' bLoad. The toolbar saves, cancels, prints through frmImp, or adds a batch of employees chosen in
' another dialog.
Imports System.Data.SqlClient

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports ClaseLogo

Partial Public Class frmNom_AltaNomProt2

    ''' <summary>
    ''' Sets up the logo, messages and fields before setting bLoad to False. From then on the
    ''' TextChanged handlers, which return at once while bLoad is True, run their database lookups.
    ''' Focus is left on txtCve because every other capture step depends on a payroll being loaded
    ''' first.
    ''' </summary>
    Private Sub frmNom_AltaNomProt2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        clase_ExhibeLogo()
        PicLogo.Image = clase_imgLogo
        modClaveIns = ""
        Msg_Error()
        Inicializar_Campos()
        bLoad = False

        Carga_FormatoCdx()  'para el catalogo de empleados
        Carga_FormatoEmp()  'para la nomina prototipo
        Botones_ImprimeModifica()
        lblNomMes.Text = modNomMes

        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub frmNom_AltaNomProt2_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Buttons are chosen by their position in the toolbar's Buttons collection, not by name or
        ' tag. Adding, removing or reordering toolbar buttons changes which branch runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                ' Saving is followed by Proceso_cancelar so the form returns to its empty state.
                ' It is then ready for another payroll key.
                Grabar_NomProt()
                Proceso_cancelar()
                txtCve.Enabled = True
                txtCve.Focus()
            Case 4
                Proceso_cancelar()
                txtCve.Enabled = True
                txtCve.Focus()
            Case 6
                ' Saves before printing so the report shows what was just captured.
                Cursor.Current = Cursors.WaitCursor
                Grabar_NomProt()

                ' frmImp takes its report number and data source from the module fields modStaRei,
                ' modRep and modDataView. These must be set before ShowDialog is called.
                modStaRei = ""
                modRep = 29
                modDataView = davCdx
                frmImp.ShowDialog()
                Cursor.Current = Cursors.Default
                'REGISTRA SEGURIDAD________________________________________________________
                strTipo = "R"
                strActividad = "Reporte: Nomina Prototipo " + txtCve.Text + "  " + lblDescNom.Text.Trim
                Registra_seguridad()
                '__________________________________________________________________________
                Proceso_cancelar()
                txtCve.Enabled = True
                txtCve.Focus()
            Case 8
                Try
                    ' The selection dialog reports back through module fields: modSta = 1 means
                    ' employees were chosen, and modDataView holds them. The grid is rebound to
                    ' that view, so the loop below reads the selected rows.
                    Dim frmNom_ConsultarEmps_A As New frmNom_ConsultarEmps()
                    frmNom_ConsultarEmps_A.ShowDialog()

                    'Agregar los empleados a la nomina PROTOTIPO
                    If modSta = 1 Then
                        davEmp = modDataView

                        grdEmp.DataSource = davEmp
                        ' Maps the payroll-type index to the days of the ordinary concept: 0→7,
                        ' 1→10, 2→15, 3→30, 4→30. Any other index leaves decDias at whatever value
                        ' it already had.
                        Select Case cmbTab.SelectedIndex
                            Case 0  '7    SEMANAL
                                decDias = 7

                            Case 1  '10
                                decDias = 10

                            Case 2  '15    QUINCENAL
                                decDias = 15

                            Case 3  '30    MENSUAL
                                decDias = 30

                            Case 4  '30    FINAN
                                decDias = 30

                        End Select

                        ' Walks the rows through the grid's CurrentRowIndex rather than through
                        ' intEmp, and moves the current row forward at the end of each pass. Each
                        ' employee gets concept 0 = modCveOrd with quantity decDias, and concepts
                        ' 1 to 4 blank and zero. For example, with index 2 (quincenal) every added
                        ' employee is registered with modCveOrd for 15 days.
                        grdEmp.CurrentRowIndex = 0
                        For intEmp = 0 To davEmp.Count - 1
                            strCve = davEmp.Item(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
                            strNomEmp = davEmp.Item(grdEmp.CurrentRowIndex)("aNomc").ToString.Trim
                            strCveCla = davEmp.Item(grdEmp.CurrentRowIndex)("aClac").ToString.Trim
                            strCveDep = davEmp.Item(grdEmp.CurrentRowIndex)("aDep").ToString.Trim
                            strCvePue = davEmp.Item(grdEmp.CurrentRowIndex)("aPue").ToString.Trim
                            strCveGpo = davEmp.Item(grdEmp.CurrentRowIndex)("aGpo").ToString.Trim
                            strCon0 = modCveOrd
                            strCon1 = ""
                            strCon2 = ""
                            strCon3 = ""
                            strCon4 = ""
                            decCan0 = decDias
                            decCan1 = 0
                            decCan2 = 0
                            decCan3 = 0
                            decCan4 = 0

                            ' Flags the row as new before Registra_EnGrid is called, which passes
                            ' the values through the shared str/dec fields just filled in.
                            bolNuevoCdx = True
                            Registra_EnGrid()

                            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
                            ' Moves the current row to the next employee for the next pass of the
                            ' loop.
                            grdEmp.CurrentRowIndex = intEmp + 1     'Seguir con los empleados

                        Next intEmp

                    End If
                Catch expError As Exception
                    ' Any error from the dialog or the loop is only shown to the user.
                    ' Botones_ImprimeModifica still runs afterwards, so the button states match
                    ' what was added up to that point.
                    MessageBox.Show(expError.Message)
                End Try
                Botones_ImprimeModifica()
        End Select
    End Sub


#Region "CLAVE DE LA NOMINA PROTOTIPO"
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' Stops the lookup while bLoad is True, so text set by code during setup does not trigger
        ' a database read.
        If bLoad = True Then Exit Sub
        ' The lookup only runs once the key reaches MaxLength. Shorter input waits until
        ' txtCve_KeyDown pads it with zeros.
        If Len(txtCve.Text) = txtCve.MaxLength Then

            'Lee la Nomina Prototipo (N)
            Leer_Nomina()
            If bolExisteNom = True Then

                ' Once a payroll is found, the key box and the payroll-type combo are locked, so
                ' the loaded payroll cannot be switched mid-capture. In this file the key box is
                ' enabled again only after the toolbar runs Proceso_cancelar.
                txtCve.Enabled = False
                ErrorProv.SetError(txtCve, "")
                cmbTab.Enabled = False
                Boton_RegistraEmp()


                'Exhibir la Nomina Prototipo
                Exhibe_NomProt()
                carga_Vista()
                Botones_ImprimeModifica()

                ' Payroll type 4 gets an extra notice: there is no annual employment-subsidy
                ' table, so the ISPT is computed without the subsidy.
                If cmbTab.SelectedIndex = 4 Then
                    MessageBox.Show("AVISO IMPORTANTE:" & vbCr & vbCr &
                                    "El SAT no publica una tabla anual de Subsidio para el Empleo." & vbCr &
                                    "El sistema calculará el ISPT sin considerar el subsidio.", "Aviso importante...", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If

                txtEmp.Enabled = True
                txtEmp.Focus()
            Else    'NO Existe la Nomina Prototipo
                ' On an unknown key, focus stays on txtCve with the error icon, and the type combo
                ' and employee box are not unlocked.
                Beep()
                ErrorProv.SetError(txtCve, "No existe la nómina prototipo")
                txtCve.Focus()
            End If
        End If

    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                ' Pads the key on the left with zeros to three characters, e.g. "7" becomes "007".
                ' Setting Text fires txtCve_TextChanged, which runs the lookup.
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are marked handled so the box does not process them as characters.
        ' Digits and control keys such as Backspace pass through, and every other character is
        ' dropped. The same filter is used by the employee and concept boxes below.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'No hace nada
        Else
            e.Handled = True
        End If
    End Sub

#End Region


#Region "EMPLEADO y CONCEPTO"

    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If bLoad = True Then Exit Sub
        ' The employee is looked up only at full length, which the zero padding in txtEmp_KeyDown
        ' guarantees after Enter or Down.
        If Len(txtEmp.Text) = txtEmp.MaxLength Then

            Leer_Emp()
            If bolExisteEmp = True Then
                ErrorProv.SetError(txtEmp, "")
                ActivarInactivar_Grabar(False)  'Habilita el boton de grabar
                ' Verifica_CamposEmp is called here and again whenever a concept is accepted. It
                ' decides which amount and concept boxes may be edited for the current employee.
                Verifica_CamposEmp()  'Para habilitar la captura del importe o del concepto
                ' Locks the employee box so the concepts captured next stay attached to this
                ' employee until the row is registered.
                txtEmp.Enabled = False

                txtCon0.Enabled = True
                txtCon0.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtEmp, "No existe el empleado")
                txtEmp.Focus()
            End If

        End If
    End Sub

    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) <> 0 Then
                ' Pads the employee number to five digits, e.g. "42" becomes "00042", which
                ' triggers the lookup in txtEmp_TextChanged. Focus then goes to the first concept.
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text

                txtCon0.Focus()
            Else
                txtEmp.Focus()
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'No hace nada
        Else
            e.Handled = True
        End If
    End Sub

#End Region


    Private Sub txtCon0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCon0.LostFocus
        ' Concept 0 is required. Leaving it with text pads it to two digits ("5" becomes "05") and
        ' moves on to its amount. Leaving it empty clears the amount and pulls focus back, so the
        ' first concept cannot be skipped.
        If Len(txtCon0.Text) <> 0 Then
            txtCon0.Text = StrDup(2 - Len(txtCon0.Text), "0") & txtCon0.Text

            txtCan0.Focus()
        Else    'Borrar el importe
            decCan0 = 0
            txtCan0.Text = ""
            txtCon0.Focus()
        End If

    End Sub

#Region "CONCEPTO"
    Private Sub txtCon0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCon0.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtCon0.Text) = txtCon0.MaxLength Then
            ' Valida_ConceptoEsp reads the key from strConEsp. It returns True for an ordinary
            ' concept, and False for one the system calculates by itself, which may not be typed
            ' in.
            strConEsp = txtCon0.Text    'este sería la clave 0
            If Valida_ConceptoEsp() = True Then 'retorna un concepto 0 normal
                strCveCon = txtCon0.Text.Trim

                ' Leer_Con reads the key from strCveCon and reports back through strConcepto,
                ' strUnidad and bolExisteCon. The name and unit labels are filled from those
                ' fields before the existence check.
                Leer_Con()
                lblConcepto.Text = strConcepto.Trim
                lblUni.Text = strUnidad.Trim

                If bolExisteCon = True Then
                    ErrorProv.SetError(txtCon0, "")
                    Verifica_CamposEmp() 'Para habilitar la captura del importe o del concepto

                    'Ahora las validaciones para capturar
                    txtCan0.Focus()
                Else
                    If txtCon0.Text = "" Then
                    Else
                        Beep()
                        ErrorProv.SetError(txtCon0, "No existe el concepto de ingreso")
                    End If

                    txtCon0.Focus()
                End If
            Else    'No permite capturar el concepto especial
                Beep()
                ErrorProv.SetError(txtCon0, "Concepto no permitido.  Se calcula automáticamente.")
                ' Clearing the box fires TextChanged again, but that call stops at the length
                ' check because an empty box is shorter than MaxLength.
                txtCon0.Text = ""
                txtCon0.Focus()
            End If


        End If

    End Sub

    Private Sub txtCon0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCon0.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCon0.Text) <> 0 Then
                ' Enter or Down pads the concept to two digits, which fires the TextChanged
                ' validation. An empty concept 0 only clears its amount here, and focus does not
                ' move.
                txtCon0.Text = StrDup(2 - Len(txtCon0.Text), "0") & txtCon0.Text
            Else
                decCan0 = 0
                txtCan0.Text = ""
            End If
        End If
    End Sub

    Private Sub txtCon0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCon0.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'No hace nada
        Else
            e.Handled = True
        End If
    End Sub

#End Region

#Region "CANTIDAD"
    Private Sub txtCan0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan0.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' A blank or non-numeric amount fails the conversion and is taken as 0, so it
                ' fails the check below.
                decCan0 = CType(txtCan0.Text, Decimal)
            Catch expError As Exception
                decCan0 = 0
            End Try

            ' Amounts must be greater than zero. The KeyPress filter lets "-" through, so negative
            ' values are rejected here instead. A valid value is shown with thousands separators
            ' and two decimals, e.g. 1234.5 becomes "1,234.50". The concept labels are then
            ' cleared for the next pair.
            If decCan0 > 0 Then
                txtCan0.Text = Format(decCan0, "#,##0.00")
                lblConcepto.Text = ""
                lblUni.Text = ""
                txtCon1.Focus()
                ErrorProv.SetError(txtCan0, "")
            Else
                Beep()
                ErrorProv.SetError(txtCan0, "Debe ser mayor de cero")
                txtCan0.Focus()
            End If
        End If
    End Sub

    Private Sub txtCan0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCan0.LostFocus

        ' Repeats the KeyDown validation, so leaving the box by mouse or Tab is checked the same
        ' way as pressing Enter. An invalid amount pulls focus back.
        Try
            decCan0 = CType(txtCan0.Text, Decimal)
        Catch expError As Exception
            decCan0 = 0
        End Try

        If decCan0 > 0 Then
            txtCan0.Text = Format(decCan0, "#,##0.00")
            lblConcepto.Text = ""
            lblUni.Text = ""
            txtCon1.Focus()
            ErrorProv.SetError(txtCan0, "")
        Else
            Beep()
            ErrorProv.SetError(txtCan0, "Debe ser mayor de cero")
            txtCan0.Focus()
        End If

    End Sub

    Private Sub txtCan0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan0.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            'No hace nada
        Else
            e.Handled = True
        End If
    End Sub

#End Region


    Private Sub txtCon1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCon1.LostFocus
        ' Unlike concept 0, an empty concept 1 lets focus leave. It only clears its amount, which
        ' makes this pair optional.
        If Len(txtCon1.Text) <> 0 Then
            txtCon1.Text = StrDup(2 - Len(txtCon1.Text), "0") & txtCon1.Text
        Else    'Borrar el importe
            decCan1 = 0
            txtCan1.Text = ""
        End If

    End Sub

#Region "CONCEPTO"
    Private Sub txtCon1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCon1.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtCon1.Text) = txtCon1.MaxLength Then
            ' Same validation chain as concept 0: first the calculated-concept check, then the
            ' lookup, then Verifica_CamposEmp, before focus moves to the amount.
            strConEsp = txtCon1.Text
            If Valida_ConceptoEsp() = True Then 'Devuelve el concepto normal
                strCveCon = txtCon1.Text.Trim

                Leer_Con()
                lblConcepto.Text = strConcepto.Trim
                lblUni.Text = strUnidad.Trim

                If bolExisteCon = True Then
                    ErrorProv.SetError(txtCon1, "")
                    Verifica_CamposEmp() 'Para habilitar la captura del importe o del concepto

                    'Ahora las validaciones para capturar
                    txtCan1.Focus()
                Else
                    If txtCon1.Text = "" Then
                    Else
                        Beep()
                        ErrorProv.SetError(txtCon1, "No existe el concepto de ingreso")
                    End If

                    txtCon1.Focus()
                End If
            Else    'No permite capturar el concepto especial
                Beep()
                ErrorProv.SetError(txtCon1, "Concepto no permitido.  Se calcula automáticamente.")
                txtCon1.Text = ""
                txtCon1.Focus()
            End If
        End If

    End Sub

    Private Sub txtCon1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCon1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' An empty concept 1 on Enter or Down skips its amount and goes straight to concept 2.
            If Len(txtCon1.Text) <> 0 Then
                txtCon1.Text = StrDup(2 - Len(txtCon1.Text), "0") & txtCon1.Text
                txtCan1.Focus()
            Else
                decCan1 = 0
                txtCan1.Text = ""
                txtCon2.Focus()
            End If
        End If
    End Sub

    Private Sub txtCon1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCon1.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'No hace nada
        Else
            e.Handled = True
        End If
    End Sub

#End Region

#Region "CANTIDAD"
    Private Sub txtCan1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' Same rules as amount 0: blank or invalid text counts as 0 and must be raised
                ' above zero. A valid value moves focus on to concept 2.
                decCan1 = CType(txtCan1.Text, Decimal)
            Catch expError As Exception
                decCan1 = 0
            End Try

            If decCan1 > 0 Then
                txtCan1.Text = Format(decCan1, "#,##0.00")
                lblConcepto.Text = ""
                lblUni.Text = ""
                txtCon2.Focus()
                ErrorProv.SetError(txtCan1, "")
            Else
                Beep()
                ErrorProv.SetError(txtCan1, "Debe ser mayor de cero")
                txtCan1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCan1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan1.KeyPress
        ' Same key filter as the other amount boxes.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            'No hace nada
        Else
            e.Handled = True
        End If
    End Sub

#End Region

    Private Sub txtCon2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCon2.LostFocus
        ' Concept 2 is optional in the same way as concept 1: leaving it empty clears its amount.
        If Len(txtCon2.Text) <> 0 Then
            txtCon2.Text = StrDup(2 - Len(txtCon2.Text), "0") & txtCon2.Text
        Else    'Borrar el importe
            decCan2 = 0
            txtCan2.Text = ""
        End If

    End Sub

#Region "CONCEPTO"
    Private Sub txtCon2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCon2.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtCon2.Text) = txtCon2.MaxLength Then
            ' Same checks as concepts 0 and 1, writing the shared strConEsp and strCveCon fields.
            strConEsp = txtCon2.Text
            If Valida_ConceptoEsp() = True Then
                strCveCon = txtCon2.Text.Trim

                Leer_Con()
                lblConcepto.Text = strConcepto.Trim
                lblUni.Text = strUnidad.Trim

                If bolExisteCon = True Then
                    ErrorProv.SetError(txtCon2, "")
                    Verifica_CamposEmp() 'Para habilitar la captura del importe o del concepto

                    'Ahora las validaciones para capturar
                    txtCan2.Focus()
                Else
                    If txtCon2.Text = "" Then
                    Else
                        Beep()
                        ErrorProv.SetError(txtCon2, "No existe el concepto de ingreso")
                    End If

                    txtCon2.Focus()
                End If
            Else
                Beep()
                ErrorProv.SetError(txtCon2, "Concepto no permitido.  Se calcula automáticamente.")
                txtCon2.Text = ""
                txtCon2.Focus()
            End If
        End If

    End Sub

    Private Sub txtCon2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCon2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' An empty concept 2 on Enter or Down skips to concept 3.
            If Len(txtCon2.Text) <> 0 Then
                txtCon2.Text = StrDup(2 - Len(txtCon2.Text), "0") & txtCon2.Text
                txtCan2.Focus()
            Else
                decCan2 = 0
                txtCan2.Text = ""
                txtCon3.Focus()
            End If
        End If
    End Sub

    Private Sub txtCon2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCon2.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'No hace nada
        Else
            e.Handled = True
        End If
    End Sub

#End Region

#Region "CANTIDAD"
    Private Sub txtCan2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' Same rules as the other amounts. A valid value moves focus on to concept 3.
                decCan2 = CType(txtCan2.Text, Decimal)
            Catch expError As Exception
                decCan2 = 0
            End Try

            If decCan2 > 0 Then
                txtCan2.Text = Format(decCan2, "#,##0.00")
                lblConcepto.Text = ""
                lblUni.Text = ""
                txtCon3.Focus()
                ErrorProv.SetError(txtCan2, "")
            Else
                Beep()
                ErrorProv.SetError(txtCan2, "Debe ser mayor de cero")
                txtCan2.Focus()
            End If
        End If
    End Sub

    Private Sub txtCan2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan2.KeyPress
        ' Same key filter as the other amount boxes.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            'No hace nada
        Else
            e.Handled = True
        End If
    End Sub

#End Region


    Private Sub txtCon3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCon3.LostFocus
        ' Concept 3 is optional: leaving it empty clears its amount.
        If Len(txtCon3.Text) <> 0 Then
            txtCon3.Text = StrDup(2 - Len(txtCon3.Text), "0") & txtCon3.Text
        Else    'Borrar el importe
            decCan3 = 0
            txtCan3.Text = ""
        End If

    End Sub

#Region "CONCEPTO"
    Private Sub txtCon3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCon3.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtCon3.Text) = txtCon3.MaxLength Then
            ' Last concept slot, validated the same way as the three before it.
            strConEsp = txtCon3.Text
            If Valida_ConceptoEsp() = True Then
                strCveCon = txtCon3.Text.Trim

                Leer_Con()
                lblConcepto.Text = strConcepto.Trim
                lblUni.Text = strUnidad.Trim

                If bolExisteCon = True Then
                    ErrorProv.SetError(txtCon3, "")
                    Verifica_CamposEmp() 'Para habilitar la captura del importe o del concepto

                    'Ahora las validaciones para capturar
                    txtCan3.Focus()
                Else
                    If txtCon3.Text = "" Then
                    Else
                        Beep()
                        ErrorProv.SetError(txtCon3, "No existe el concepto de ingreso")
                    End If

                    txtCon3.Focus()
                End If
            Else
                Beep()
                ErrorProv.SetError(txtCon3, "Concepto no permitido.  Se calcula automáticamente.")
                txtCon3.Text = ""
                txtCon3.Focus()
            End If
        End If

    End Sub

    Private Sub txtCon3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCon3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' With a concept, focus goes to its amount, and registration waits for that amount.
            If Len(txtCon3.Text) <> 0 Then
                txtCon3.Text = StrDup(2 - Len(txtCon3.Text), "0") & txtCon3.Text
                'Este es el ultimo concepto de captura, ahora se pasa a capturar la cantidad
                txtCan3.Focus()
            Else
                ' An empty last concept ends the employee's capture at once: Asigna_Valores copies
                ' the captured values, then Proceso_Registrar stores them. Calling them in the
                ' reverse order would register values that had not yet been assigned.
                decCan3 = 0
                txtCan3.Text = ""
                Asigna_Valores()
                Proceso_Registrar()
            End If
        End If
    End Sub

    Private Sub txtCon3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCon3.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'No hace nada
        Else
            e.Handled = True
        End If
    End Sub

#End Region

#Region "CANTIDAD"
    Private Sub txtCan3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decCan3 = CType(txtCan3.Text, Decimal)
            Catch expError As Exception
                decCan3 = 0
            End Try

            ' A valid final amount also ends the capture. An employee row is therefore registered
            ' either from this amount or from Enter on an empty concept 3.
            If decCan3 > 0 Then
                txtCan3.Text = Format(decCan3, "#,##0.00")
                lblConcepto.Text = ""
                lblUni.Text = ""
                'Este es el ultimo concepto de captura, si ya capturó todo grabar
                ErrorProv.SetError(txtCan3, "")
                Asigna_Valores()
                Proceso_Registrar()
            Else
                Beep()
                ErrorProv.SetError(txtCan3, "Debe ser mayor de cero")
                txtCan3.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as the other amount boxes.
    ''' </summary>
    Private Sub txtCan3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan3.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            'No hace nada
        Else
            e.Handled = True
        End If
    End Sub

#End Region


    Private Sub txtConX_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConX.LostFocus
        ' Only pads the calculated-concept key to two digits. This box has no empty-value handling
        ' and no amount reset.
        If Len(txtConX.Text) <> 0 Then
            txtConX.Text = StrDup(2 - Len(txtConX.Text), "0") & txtConX.Text
        End If

    End Sub

#Region "CONCEPTOS CALCULADOS"
    ''' <summary>
    ''' Calculated concepts skip Valida_ConceptoEsp and Verifica_CamposEmp. Only the lookup runs,
    ''' and the existing amount in txtCanX is left untouched.
    ''' </summary>
    Private Sub txtConX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConX.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtConX.Text) = txtConX.MaxLength Then
            strCveCon = txtConX.Text.Trim

            Leer_Con()
            lblConcepto.Text = strConcepto.Trim
            lblUni.Text = strUnidad.Trim

            If bolExisteCon = True Then
                ErrorProv.SetError(txtConX, "")

                'Ahora las validaciones para capturar
                'Mantener la cifra anterior
                txtCanX.Focus()
            Else
                If txtConX.Text = "" Then
                Else
                    Beep()
                    ErrorProv.SetError(txtConX, "No existe el concepto de ingreso")
                End If

                txtConX.Focus()
            End If
        End If

    End Sub

    Private Sub txtConX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConX.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' A padded key moves on to the amount, while an empty key keeps focus here.
            If Len(txtConX.Text) <> 0 Then
                txtConX.Text = StrDup(2 - Len(txtConX.Text), "0") & txtConX.Text
                txtCanX.Focus()
            Else
                txtConX.Focus()
            End If
        End If
    End Sub

    Private Sub txtConX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConX.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'No hace nada
        Else
            e.Handled = True
        End If
    End Sub

#End Region


#Region "CANTIDAD"
    Private Sub txtCanX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCanX.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Unlike the other amounts, this one is not required to be positive and does not move
            ' focus. Invalid text is stored as 0 and shown as "0.00".
            Try
                decCanx = CType(txtCanX.Text, Decimal)
            Catch expError As Exception
                decCanx = 0
            End Try
            txtCanX.Text = Format(decCanx, "#,##0.00")
        End If
    End Sub

    Private Sub txtCanX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCanX.KeyPress

        ' Same key filter as the other amount boxes.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            'No hace nada
        Else
            e.Handled = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opens the payroll search dialog, which returns its choice in modClavePro. A non-empty key is
    ''' written into txtCve, and its TextChanged handler then loads the payroll as if the key had
    ''' been typed. An empty result just returns focus to the key box.
    ''' </summary>
    Private Sub mnuConNomPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConNomPro.Click

        Cursor.Current = Cursors.WaitCursor
        Dim frmNom_ConsultarFolNomProt_A As New frmNom_ConsultarFolNomProt()
        frmNom_ConsultarFolNomProt_A.ShowDialog()

        If modClavePro = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modClavePro   'Cargar con la informacion de la Nomina Prototipo...
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
