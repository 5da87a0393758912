' Lets the user review and edit, for the key typed in txtCve, a set of rows that pair each
' employee with up to four concept codes and amounts (slots 0 to 3). Exhibe_NomProt loads those
' rows from the vwPro view into davCdx, which backs grdCdx. carga_Vista then fills each row's
' employee name through Leer_Emp2. Clicking a row copies it into the edit fields, btnGrabar sends
' the fields back through Proceso_Registrar, and btnConX writes one concept and amount into the
' same slot of every row. Lookup dialogs hand their picks back through shared module variables,
' and each Leer_* routine opens and closes its own connection on every call.
Option Strict Off
Option Explicit On

Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Data.SqlClient

Partial Public Class frmNom_AltaNomProt2
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Declaraciones "

    '   _____________________________
    '  |                             |
    '  |      VARIABLES COMUNES      |
    '  |_____________________________|


    '   _____________________________
    '  |                             |
    '  |      VARIABLES DEL GRID     |
    '  |_____________________________|


#End Region

#Region " Menu "
    ''' <summary>
    ''' Opens the folio dialog modally and then returns focus to the key box, so the user can type
    ''' or confirm the key that Exhibe_NomProt and Leer_Nomina read.
    ''' </summary>
    Private Sub mnuAltNomPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltNomPro.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmAltaFolNomProt As New frmNom_AltaFolNomProt
        frmAltaFolNomProt.ShowDialog()
        Me.txtCve.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The employee lookup returns its choice in the shared modClaveEmp. An empty value means
    ''' nothing was picked, so focus stays on txtEmp and the box is left unchanged.
    ''' </summary>
    Private Sub mnuConEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConEmp.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConEmp As New frmNom_ConsultarEmps
        frmConEmp.ShowDialog()
        If modClaveEmp = "" Then
            Me.txtEmp.Focus()
        Else
            Me.txtEmp.Text = modClaveEmp
        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' All five concept-lookup handlers share one pattern. They zero the shared modStaRep, modSort
    ''' and modStaPre before showing the dialog, then copy the returned modCvePos into their own
    ''' text box. Only the target box differs; this one fills txtConX, which btnConX uses for bulk
    ''' replacement.
    ''' </summary>
    Private Sub mnuConCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCon.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        modSort = 0
        modStaPre = 0
        Dim frmConCon As New frmNom_ConsultarConIngDed
        frmConCon.ShowDialog()
        If modCvePos = "" Then
            Me.txtConX.Focus()
        Else
            Me.txtConX.Text = modCvePos
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same lookup as mnuConCon_Click, but the chosen concept lands in slot 0's box.
    ''' </summary>
    Private Sub mnuConCon0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCon0.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        modSort = 0
        modStaPre = 0
        Dim frmConCon As New frmNom_ConsultarConIngDed
        frmConCon.ShowDialog()
        If modCvePos = "" Then
            Me.txtCon0.Focus()
        Else
            Me.txtCon0.Text = modCvePos
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same lookup, but the result fills slot 1's concept box.
    ''' </summary>
    Private Sub mnuConCon1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCon1.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        modSort = 0
        modStaPre = 0
        Dim frmConCon As New frmNom_ConsultarConIngDed
        frmConCon.ShowDialog()
        If modCvePos = "" Then
            Me.txtCon1.Focus()
        Else
            Me.txtCon1.Text = modCvePos
        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same lookup, but the result fills slot 2's concept box.
    ''' </summary>
    Private Sub mnuConCon2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCon2.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        modSort = 0
        modStaPre = 0
        Dim frmConCon As New frmNom_ConsultarConIngDed
        frmConCon.ShowDialog()
        If modCvePos = "" Then
            Me.txtCon2.Focus()
        Else
            Me.txtCon2.Text = modCvePos
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same lookup, but the result fills slot 3's concept box.
    ''' </summary>
    Private Sub mnuConCon3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCon3.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        modSort = 0
        modStaPre = 0
        Dim frmConCon As New frmNom_ConsultarConIngDed
        frmConCon.ShowDialog()
        If modCvePos = "" Then
            Me.txtCon3.Focus()
        Else
            Me.txtCon3.Text = modCvePos
        End If
        Cursor.Current = Cursors.Default
    End Sub


#End Region

    ''' <summary>
    ''' Writes the concept in txtConX and the amount in txtCanX into the slot chosen by nudCon, on
    ''' every row of davCdx. It does this by stepping the grid's current row rather than indexing
    ''' the view directly.
    ''' </summary>
    Private Sub btnConX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConX.Click

        ' With Option Strict Off the text converts implicitly. Any text that cannot convert falls
        ' back to 0, and the check below then rejects it as not greater than zero.
        Try
            decCanx = txtCanX.Text
        Catch exc As Exception
            decCanx = 0
        End Try

        If Len(Me.txtConX.Text.Trim) > 0 Then
            If decCanx > 0 Then
                ErrorProv.SetError(Me.txtCanX, "")
                If Len(Me.txtConX.Text.Trim) = 0 Then
                    strConX = ""
                Else
                    strConX = Me.txtConX.Text.Trim

                End If
                ' Worked trace with 3 rows: pass 0 writes row 0 and moves to row 1, pass 1 writes
                ' row 1 and moves to row 2, and pass 2 writes row 2. Each pass therefore writes
                ' the row that the previous pass selected.
                Me.grdCdx.CurrentRowIndex = 0
                For Me.intI = 0 To Me.davCdx.Count - 1
                    ' Values 0 to 3 pick the column pair aConN/aCanN. Any other nudCon value
                    ' writes nothing, although the loop still walks every row.
                    Select Case Me.nudCon.Value
                        Case 0
                            davCdx(Me.grdCdx.CurrentRowIndex)("aCon0") = strConX.Trim
                            davCdx(Me.grdCdx.CurrentRowIndex)("aCan0") = Me.decCanx
                        Case 1
                            davCdx(Me.grdCdx.CurrentRowIndex)("aCon1") = strConX.Trim
                            davCdx(Me.grdCdx.CurrentRowIndex)("aCan1") = Me.decCanx
                        Case 2
                            davCdx(Me.grdCdx.CurrentRowIndex)("aCon2") = strConX.Trim
                            davCdx(Me.grdCdx.CurrentRowIndex)("aCan2") = Me.decCanx
                        Case 3
                            davCdx(Me.grdCdx.CurrentRowIndex)("aCon3") = strConX.Trim
                            davCdx(Me.grdCdx.CurrentRowIndex)("aCan3") = Me.decCanx
                    End Select
                    Me.grdCdx.UnSelect(Me.grdCdx.CurrentRowIndex)
                    Me.grdCdx.CurrentRowIndex = Me.intI + 1
                Next
                ' After the loop, the selection goes back to the first row, so the grid does not
                ' stay on the row the loop left it on.
                If Me.grdCdx.CurrentRowIndex <> -1 Then
                    Me.grdCdx.CurrentRowIndex = 0
                    Me.grdCdx.Select(0)
                End If
                ' The amount is echoed with format "#0.00", so an input of 5 shows as "5.00".
                ' Afterwards, the replacement inputs and the slot selector are reset for the next
                ' bulk change.
                MessageBox.Show("Reemplazo " + Me.nudCon.Value.ToString + ",  " + Me.txtConX.Text.Trim + ",  " + Format(CDec(Me.txtCanX.Text), "#0.00") + ",  APLICADO...", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.lblConcepto.Text = ""
                Me.lblUni.Text = ""
                Me.txtConX.Text = ""
                Me.txtCanX.Text = ""
                Me.nudCon.Value = 0
            Else
                Beep()
                ErrorProv.SetError(Me.txtCanX, "Debe ser mayor de cero")
                Me.txtCanX.Focus()
            End If
        Else
            Beep()
            ErrorProv.SetError(Me.txtConX, "Debe indicar un concepto")
            Me.txtConX.Focus()
        End If
    End Sub
 

    ''' <summary>
    ''' Copies the on-screen employee header and the four concept codes into the form fields that
    ''' Proceso_Registrar works from. Slot 4 is always emptied, with a zero amount.
    ''' </summary>
    Private Sub Asigna_Valores()

        strCve = Me.txtEmp.Text.Trim
        strNomEmp = Me.lblEmp.Text.Trim

        ' The classification, department, position and group keys come from the labels filled by
        ' Leer_Emp or grdCdx_Click, not from editable boxes.
        strCveCla = Me.lblCla.Text.Trim
        strCveDep = Me.lblDep.Text.Trim
        strCvePue = Me.lblPue.Text.Trim
        strCveGpo = Me.lblGpo.Text.Trim

        strCon0 = Me.txtCon0.Text.Trim
        strCon1 = Me.txtCon1.Text.Trim
        strCon2 = Me.txtCon2.Text.Trim
        strCon3 = Me.txtCon3.Text.Trim
        strCon4 = ""

        ' The amounts are not read from txtCan0 to txtCan3 here. decCan0 to decCan3 keep whatever
        ' value was last stored in them, for example by grdCdx_Click.
        decCan0 = decCan0
        decCan1 = decCan1
        decCan2 = decCan2
        decCan3 = decCan3
        decCan4 = 0

        ' Clears any error marks on the concept boxes before registering.
        ErrorProv.SetError(Me.txtCon0, "")
        ErrorProv.SetError(Me.txtCon1, "")
        ErrorProv.SetError(Me.txtCon2, "")
        ErrorProv.SetError(Me.txtCon3, "")

    End Sub


#Region " Leer Tablas "
    ''' <summary>
    ''' Reloads davCdx with every vwPro row whose aCve equals txtCve, binds it to grdCdx, and
    ''' selects the first row when the grid has one.
    ''' </summary>
    Private Sub Exhibe_NomProt()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strCdx = "SELECT * FROM vwPro WHERE aCve = @aCve"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)
            dapCdx.SelectCommand.Parameters.AddWithValue("@aCve", Me.txtCve.Text)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                ' The view is the default view of the filled table. Edits made through davCdx
                ' therefore change rows of tblCdx, and carga_Vista later reads those rows by
                ' position.
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = Me.davCdx
                If Me.grdCdx.CurrentRowIndex <> -1 Then
                    Me.grdCdx.CurrentRowIndex = 0
                    Me.grdCdx.Select(0)
                End If


            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' The connection is closed whether or not the query succeeded. The button state and
            ' the record count are refreshed afterwards from whatever davCdx now holds.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        Botones_ImprimeModifica()
        Me.lblReg.Text = Me.davCdx.Count.ToString

    End Sub

    ''' <summary>
    ''' Puts an employee name into aNemp for each loaded row by calling Leer_Emp2 once per row. This
    ''' is one database round trip per row.
    ''' </summary>
    Private Sub carga_Vista()
        If davCdx.Count > 0 Then
            'Variables de conexión
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' Rows are taken from tblCdx by the same index used to count the view, so table
            ' position and view position are treated as matching.
            For intI = 0 To Me.davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    ' A key with no match leaves aNemp empty. An error reading the key or storing
                    ' the name is ignored, and the row keeps its previous aNemp.
                    Try
                        strClave = dr1.Item("aEmp")
                        Me.strNomEmp = ""
                        Leer_Emp2()
                        dr1.Item("aNemp") = Me.strNomEmp.Trim
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the employee typed in txtEmp and fills the name, classification, position,
    ''' department and group labels. It sets bolExisteEmp only when a row was read.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @NomEmp_Cve"
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            cmdEmp.Parameters.AddWithValue("@NomEmp_Cve", Me.txtEmp.Text.Trim)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand.Parameters.AddWithValue("@NomEmp_Cve", Me.txtEmp.Text.Trim)
            darEmp = cmdEmp.ExecuteReader
            ' Only the first matching row is used.
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        ' The first character of modVecNom picks the name order. "1" puts columns
                        ' 4 and 5 before column 3; any other value uses the order 3, 4, 5.
                        If Mid(modVecNom, 1, 1) = "1" Then
                            Me.lblEmp.Text = darEmp.GetString(4).Trim + " " + darEmp.GetString(5).Trim + " " + darEmp.GetString(3).Trim
                        Else
                            Me.lblEmp.Text = darEmp.GetString(3).Trim + " " + darEmp.GetString(4).Trim + " " + darEmp.GetString(5).Trim
                        End If
                    Catch exAp1 As Exception
                        Me.lblEmp.Text = ""
                    End Try
                    ' Each field is read in its own Try, so a null or non-string column blanks
                    ' only that label. Of the keys, only strCvePue is also cleared on failure; the
                    ' other keys keep their earlier values.
                    Try
                        Me.lblCla.Text = darEmp.GetString(43).Trim
                        strCveCla = Me.lblCla.Text
                    Catch exAp2 As Exception
                        Me.lblCla.Text = ""
                    End Try
                    Try
                        Me.lblPue.Text = darEmp.GetString(17).Trim
                        strCvePue = Me.lblPue.Text
                    Catch exAp3 As Exception
                        Me.lblPue.Text = ""
                        strCvePue = ""
                    End Try
                    Try
                        Me.lblDep.Text = darEmp.GetString(18).Trim
                        strCveDep = Me.lblDep.Text
                    Catch exAp4 As Exception
                        Me.lblDep.Text = ""
                    End Try
                    Try
                        Me.lblGpo.Text = darEmp.GetString(19).Trim
                        strCveGpo = Me.lblGpo.Text
                    Catch exAp5 As Exception
                        Me.lblGpo.Text = ""
                    End Try
                    bolExisteEmp = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            ' The reader may be Nothing if opening or executing failed, hence the guard before
            ' closing it.
            If darEmp IsNot Nothing Then darEmp.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup as Leer_Emp, but the key comes from strClave and only the composed name is
    ''' produced, in strNomEmp. No labels are touched, which lets carga_Vista call it for rows that
    ''' are not on screen.
    ''' </summary>
    Private Sub Leer_Emp2()
        Try
            bolExisteEmp = False
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @NomEmp_Cve"
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            ' A Nothing key is sent as an empty string, so the query still runs and simply finds
            ' no row.
            cmdEmp.Parameters.AddWithValue("@NomEmp_Cve", If(strClave, ""))
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand.Parameters.AddWithValue("@NomEmp_Cve", If(strClave, ""))
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        If Mid(modVecNom, 1, 1) = "1" Then
                            Me.strNomEmp = darEmp.GetString(4).Trim + " " + darEmp.GetString(5).Trim + " " + darEmp.GetString(3).Trim
                        Else
                            Me.strNomEmp = darEmp.GetString(3).Trim + " " + darEmp.GetString(4).Trim + " " + darEmp.GetString(5).Trim
                        End If
                    Catch exAp1 As Exception
                        strNomEmp = ""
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
    End Sub
    ''' <summary>
    ''' Looks up the concept whose position matches strCveCon, with the NomCon_Cve value fixed to
    ''' the result of PreparaStr("0"). It returns the description in strConcepto, the unit in
    ''' strUnidad, and a found flag in bolExisteCon.
    ''' </summary>
    Private Sub Leer_Con()
        ' Outputs are cleared first, so a missing concept leaves both empty.
        strConcepto = ""
        strUnidad = ""
        Try
            bolExisteCon = False
            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("0") & " AND NomCon_Pos = @NomCon_Pos"
            cmdCon = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            cmdCon.Parameters.AddWithValue("@NomCon_Pos", If(strCveCon, ""))
            dapCon.SelectCommand = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand.Parameters.AddWithValue("@NomCon_Pos", If(strCveCon, ""))
            darCon = cmdCon.ExecuteReader
            If darCon.HasRows Then
                If darCon.Read Then
                    Try
                        strConcepto = darCon.GetString(4)
                    Catch exCon1 As Exception
                        strConcepto = ""
                    End Try
                    Try
                        strUnidad = darCon.GetString(5)
                    Catch exCon2 As Exception
                        strUnidad = ""
                    End Try
                    ' Unit codes "0", "1" and "2" become "Dias", "Horas" and "Unidad". Any other
                    ' code is kept as its raw text.
                    Select Case strUnidad
                        Case "0"
                            strUnidad = "Dias"
                        Case "1"
                            strUnidad = "Horas"
                        Case "2"
                            strUnidad = "Unidad"
                    End Select
                    bolExisteCon = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
            cnnBDNomCon.Close()
            cnnBDNomCon.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the NomPrc record for the key in txtCve. It sets the cmbTab selection and the
    ''' description label, and sets bolExisteNom only when a row was read.
    ''' </summary>
    Private Sub Leer_Nomina()
        Try
            bolExisteNom = False
            cnnBDNomFol.ConnectionString = modstrcnnBDNom
            cnnBDNomFol.Open()
            strFol = "SELECT * FROM NomPrc WHERE NomPrc_Cve = @NomPrc_Cve"
            cmdFol = New SqlClient.SqlCommand(strFol, cnnBDNomFol)
            cmdFol.Parameters.AddWithValue("@NomPrc_Cve", Me.txtCve.Text)
            dapFol.SelectCommand = New SqlClient.SqlCommand(strFol, cnnBDNomFol)
            dapFol.SelectCommand.Parameters.AddWithValue("@NomPrc_Cve", Me.txtCve.Text)
            darFol = cmdFol.ExecuteReader
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        ' Column 2 holds the combo index as text. If it cannot be read or
                        ' converted, index 2 is selected instead.
                        Me.cmbTab.SelectedIndex = CInt(darFol.GetString(2))
                    Catch exFol1 As Exception
                        Me.cmbTab.SelectedIndex = 2
                    End Try
                    Try
                        Me.lblDescNom.Text = darFol.GetString(3)
                    Catch exFol2 As Exception
                        Me.lblDescNom.Text = ""
                    End Try
                    bolExisteNom = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            darFol.Close()
            cnnBDNomFol.Close()
            cnnBDNomFol.Dispose()
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Removes the selected row from the view and puts the edit area back into new-entry mode.
    ''' Nothing happens when no row is selected (index -1).
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If Me.grdCdx.CurrentRowIndex <> -1 Then
            Me.davCdx.Delete(Me.grdCdx.CurrentRowIndex)
            Inicializar_CamposEmp()
            Boton_RegistraEmp()
            ActivarInactivar_CamposEmp(False)
            ActivarInactivar_btnEmp(False)
            Inicializa_Registro()
            ' New-entry mode means bolNuevoCdx is True and the employee key box is editable again.
            Me.bolNuevoCdx = True
            Me.txtEmp.Enabled = True
            Me.txtEmp.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Saves the edit fields into the grid, then reselects the row recorded by the last grid click.
    ''' Because the test is &gt;= 1, a recorded index of 0 or -1 leaves the selection as
    ''' Proceso_Registrar left it.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Asigna_Valores()
        Proceso_Registrar()
        If Me.intCRI >= 1 Then
            Me.grdCdx.CurrentRowIndex = Me.intCRI
            Me.grdCdx.Select(Me.grdCdx.CurrentRowIndex)
        End If
    End Sub


    ''' <summary>
    ''' Handles both click and double click. It records the clicked row in intCRI for btnGrabar and
    ''' copies the row's columns into the edit fields.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        Me.intCRI = Me.grdCdx.CurrentRowIndex
        Me.grdCdx.CurrentRowIndex = Me.intCRI
        If Me.davCdx.Count > 0 Then
            Me.txtEmp.Text = Me.davCdx.Item(Me.grdCdx.CurrentRowIndex).Item("aEmp").ToString.Trim
            Me.lblEmp.Text = Me.davCdx.Item(Me.grdCdx.CurrentRowIndex).Item("aNemp").ToString.Trim

            Me.lblCla.Text = Me.davCdx.Item(Me.grdCdx.CurrentRowIndex).Item("aCla").ToString.Trim
            Me.lblDep.Text = Me.davCdx.Item(Me.grdCdx.CurrentRowIndex).Item("aDep").ToString.Trim
            Me.lblPue.Text = Me.davCdx.Item(Me.grdCdx.CurrentRowIndex).Item("aPue").ToString.Trim
            Me.lblGpo.Text = Me.davCdx.Item(Me.grdCdx.CurrentRowIndex).Item("aGpo").ToString.Trim

            Me.txtCon0.Text = Me.davCdx.Item(Me.grdCdx.CurrentRowIndex).Item("aCon0").ToString.Trim
            ' Amounts are held in decCan0 to decCan3, which Asigna_Valores later passes on, and
            ' shown with thousands separators: 1234.5 shows as "1,234.50".
            Me.decCan0 = Me.davCdx.Item(Me.grdCdx.CurrentRowIndex).Item("aCan0")
            Me.txtCan0.Text = Format(Me.decCan0, "#,##0.00")

            Me.txtCon1.Text = Me.davCdx.Item(Me.grdCdx.CurrentRowIndex).Item("aCon1").ToString.Trim
            Me.decCan1 = Me.davCdx.Item(Me.grdCdx.CurrentRowIndex).Item("aCan1")
            Me.txtCan1.Text = Format(Me.decCan1, "#,##0.00")

            Me.txtCon2.Text = Me.davCdx.Item(Me.grdCdx.CurrentRowIndex).Item("aCon2").ToString.Trim
            Me.decCan2 = Me.davCdx.Item(Me.grdCdx.CurrentRowIndex).Item("aCan2")
            Me.txtCan2.Text = Format(Me.decCan2, "#,##0.00")

            Me.txtCon3.Text = Me.davCdx.Item(Me.grdCdx.CurrentRowIndex).Item("aCon3").ToString.Trim
            Me.decCan3 = Me.davCdx.Item(Me.grdCdx.CurrentRowIndex).Item("aCan3")


            ' After Verifica_CamposEmp, slot 3's amount text is filled as well. bolNuevoCdx False
            ' marks the form as editing an existing row, and the employee key is locked so it
            ' cannot change during the edit.
            ActivarInactivar_btnEmp(True)
            ActivarInactivar_Grabar(False)
            Verifica_CamposEmp()
            Me.txtCan3.Text = Format(Me.decCan3, "#,##0.00")
            Me.bolNuevoCdx = False
            Me.txtEmp.Enabled = False
            Me.txtEmp.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Resets all fields and reapplies the grid formats and button states.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_Campos()
        Carga_FormatoCdx()
        Carga_FormatoEmp()
        Botones_ImprimeModifica()

    End Sub

    ''' <summary>
    ''' New rows must pass Valida_AltaEmp before Registra_EnGrid runs, while edits of an existing
    ''' row go straight to it. In both cases the edit area is reset to new-entry mode afterwards,
    ''' even when validation failed.
    ''' </summary>
    Private Sub Proceso_Registrar()
        If Me.bolNuevoCdx = True Then
            If Valida_AltaEmp() = True Then
                Registra_EnGrid()
            End If
        Else
            Registra_EnGrid()
        End If
        Inicializar_CamposEmp()
        Boton_RegistraEmp()
        ActivarInactivar_CamposEmp(False)
        ActivarInactivar_btnEmp(False)
        Botones_ImprimeModifica()
        Me.bolNuevoCdx = True
        Me.txtEmp.Enabled = True
        Me.txtEmp.Focus()
    End Sub

End Class
