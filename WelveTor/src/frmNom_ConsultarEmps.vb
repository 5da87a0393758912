' Lets the user find and pick an employee from a grid built from the vwEmp view. The grid narrows
' live through prefix filters on classification, department, position, group, employee key and
' name, plus a status combo. On load the whole view is read once into a DataSet, and carga_Vista
' fills computed columns for each row. Every filter change then rebuilds a DataView RowFilter in
' Ejecuta_Proceso without querying again. Code boxes that reach full length are checked against
' their catalog tables by the Leer_ methods, which share form-level connections, readers and
' result fields. The chosen key leaves through modClaveEmp, and the report button hands the
' filtered view and a report code to the report form through module-level values.
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO

Public Class frmNom_ConsultarEmps

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' One connection per catalog lookup, so each TextChanged handler can open, query and close its
    ''' own connection around a single Leer_ call. cnnBDNomCiu stays open for the whole carga_Vista
    ''' loop so Leer_Ciu can run once per row.
    ''' </summary>
    Private cnnBDNom, cnnBDNomEmp, cnnBDNomCla, cnnBDNomDep, _
            cnnBDNomPue, cnnBDNomGpo, cnnBDNomCiu As New SqlConnection
    Private dapEmp As New SqlDataAdapter
    Dim dasEmp As New DataSet
    Dim darEmp As SqlDataReader
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    ''' <summary>
    ''' Becomes the DefaultView of the tabEmp table in Exhibe_grid. The grid binding, the RowFilter,
    ''' the record-count label, Asigna_campos and the report all use this one view.
    ''' </summary>
    Dim davEmp As New DataView
    Dim datEmp As New DataTable

    Private dapTab As New SqlDataAdapter
    Dim dasTab As New DataSet
    Dim cmdTab As New SqlCommand
    Dim strTab As String
    Dim davTab As New DataView
    Dim datTab As New DataTable

    Private dapCiu As New SqlDataAdapter
    Dim darCiu As SqlDataReader
    Dim dasCiu As New DataSet
    Dim cmdCiu As New SqlCommand
    Dim strCiu As String
    Dim davCiu As New DataView
    Dim datCiu As New DataTable

    Private dapCla As New SqlDataAdapter
    Dim cmdCla As New SqlCommand
    Dim darCla As SqlDataReader
    Dim dasCla As New DataSet
    Dim strCla As String

    Private dapPue As New SqlDataAdapter
    Dim dasPue As New DataSet
    Dim cmdPue As New SqlCommand
    Dim strPue As String
    Dim davPue As New DataView
    Dim darPue As SqlDataReader
    Dim datPue As New DataTable

    Private dapDep As New SqlDataAdapter
    Dim dasDep As New DataSet
    Dim cmdDep As New SqlCommand
    Dim strDep As String
    Dim davDep As New DataView
    Dim darDep As SqlDataReader
    Dim datDep As New DataTable

    Private dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim strGpo As String
    Dim davGpo As New DataView
    Dim darGpo As SqlDataReader
    Dim datGpo As New DataTable

    ''' <summary>
    ''' Created once with the form and shown modally each time a report is requested, after
    ''' modDataView, modRep and mRep have been set.
    ''' </summary>
    Private frmImp As New frmNom_ImpReportes

    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro, strFilNombre As String
    Dim strClave, strNomCom, strCveCiu, strCvePue, strCveDep, strCveGpo As String
    Dim strTem, strTra, strPla, strTip As String
    Dim strTur, strEmp2, strSex, strEci, strUni, strBas As String
    Dim strNomCiu, strNomEdo, strCiuEdo, strCiuEdoNac As String
    Dim strNomImg, strMsg, strTipSan As String
    Dim strNomDep, strNomCla, strNomPue, strNomGpo As String
    ''' <summary>
    ''' Filled by Asigna_Combos for the current row and then written by carga_Vista into the aEda
    ''' and aAnt columns.
    ''' </summary>
    Dim intI, intEdad, intAntig As Integer
    Dim decSueDia As Decimal
    Dim bolExisteCiu, bolExisteCla, bolExisteDep, _
            bolExistePue, bolExisteGpo, bolExisteEmp As Boolean
    Dim strFilCla, strFilDep, strFilPue, strFilNom, strFilTip, _
            strFilGpo, strFilEmp As String

    Dim strCveEmp, strNombre, strPaterno, strMaterno As String
    Dim datFecNac, datFecIng As Date
    ''' <summary>
    ''' dr1 is the row being processed. carga_Vista sets it and Asigna_Combos and Cargar_Imagen read
    ''' from it and write into it, so those two must only run after dr1 is assigned.
    ''' </summary>
    Dim dr1, dr2 As DataRow

    ''' <summary>
    ''' While True, every TextChanged and SelectedIndexChanged handler exits at once. This lets
    ''' Inicializar_filtros clear the boxes during Load without triggering lookups or filtering
    ''' before the data exists.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' Shared by Cargar_Imagen so its Finally block can close whichever stream and reader were
    ''' opened.
    ''' </summary>
    Dim fs As FileStream
    Dim br As BinaryReader
    Dim strNom, strApePat, strApeMat As String

    ''' <summary>
    ''' Order matters here. The filters are reset while bLoad blocks the handlers, the data is
    ''' loaded into davEmp, derived columns are filled, and only then is the first filter applied.
    ''' With cmbTip at index 0, that first filter keeps only rows whose aSta is '0'.
    ''' </summary>
    Private Sub frmNom_ConsultarEmps_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared so that closing the form without choosing a row leaves no employee key behind.
        modClaveEmp = ""

        Inicializar_filtros()
        bLoad = False

        Exhibe_grid()
        ' Runs before Procesa_grid because davEmp has no RowFilter yet. Its Count therefore equals
        ' the table's row count, which lets carga_Vista walk every table row by index.
        carga_Vista()
        Procesa_grid()

        lblReg.Text = davEmp.Count.ToString
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()

        ' When modStaRep is 1, toolbar button 4 (return the selected employee) is disabled, so the
        ' form can only be used for browsing and reporting.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
        ' modSta stays 0 unless toolbar button 4 completes a selection.
        modSta = 0
    End Sub

    ''' <summary>
    ''' Only buttons 2, 4 and 6 have actions: clear the filters, return the selected row, and print
    ''' a report of the filtered view.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' Clearing the boxes here fires their handlers because bLoad is already False.
                ' Procesa_grid then applies the final empty-text filter, leaving only the aSta =
                ' '0' condition from cmbTip index 0.
                Inicializar_filtros()
                Procesa_grid()
                System.Windows.Forms.Cursor.Current = Cursors.Default
            Case 4
                Try
                    ' If the grid has no current row, Asigna_campos throws, the Catch swallows it,
                    ' and the form stays open with modSta unchanged.
                    Asigna_campos()
                    modDataView = davEmp
                    modSta = 1
                    Me.Close()
                Catch ex As Exception
                End Try
            Case 6
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' Builds a readable summary of the active filters for the report header and the
                ' security log. For example, department 005 with the first status selected gives "
                ' DEP:005  TIP:" followed by the combo's first item.
                modFiltros = ""
                If txtCla.Text <> "" Then
                    modFiltros = modFiltros & "  CLA:" & txtCla.Text
                End If
                If txtDep.Text <> "" Then
                    modFiltros = modFiltros & "  DEP:" & txtDep.Text
                End If
                If txtPue.Text <> "" Then
                    modFiltros = modFiltros & "  PUE:" & txtPue.Text
                End If
                If txtEmp.Text <> "" Then
                    modFiltros = modFiltros & "  EMP:" & txtEmp.Text
                End If
                modFiltros = modFiltros & "  TIP:" & cmbTip.SelectedItem
                If txtNombre.Text <> "" Then
                    modFiltros = modFiltros & ",  " & Me.txtNombre.Text.Trim()
                End If

                Try
                    ' This chain relies on the four check boxes being mutually exclusive, which
                    ' their CheckedChanged handlers enforce. With only chkSue checked, the first
                    ' test fails and the second passes, giving "Sueldos", mRep = 1 and modRep = 4.
                    ' With chkRepCla checked, the first two tests fail and the third passes.
                    If chkRepCom.Checked = False And chkRepImg.Checked = False And chkRepCla.Checked = False And chkSue.Checked = False Then
                        strMsg = ""
                        mRep = 0
                        modRep = 4
                    ElseIf chkRepCom.Checked = False And chkRepImg.Checked = False And chkRepCla.Checked = False Then
                        strMsg = "Sueldos"
                        mRep = 1
                        modRep = 4
                    ElseIf chkRepCom.Checked = False And chkRepImg.Checked = False Then
                        strMsg = "Clasificación"
                        modRep = 19
                    ElseIf chkRepCom.Checked = False Then
                        strMsg = "con foto"
                        modRep = 7
                    Else
                        strMsg = "completo"
                        modRep = 6
                    End If
                    modMsg = modFiltros.Trim
                    strMsg = strMsg + ", " + modMsg.Trim
                    ' Capped at 200 characters before being built into the activity text handed to
                    ' Registra_seguridad. The later length check repeats the same cap.
                    strMsg = Mid(strMsg, 1, 200)
                    modDataView = davEmp
                    frmImp.ShowDialog()
                    ' strTipo and strActividad are set after the report dialog closes, so the log
                    ' entry is written once per report request.
                    strTipo = "R"
                    If Len(strMsg) > 200 Then
                        strMsg = Mid(strMsg, 1, 200)
                    End If
                    strActividad = "Reporte: Empleados " + strMsg + "."
                    Call Registra_seguridad()
                Catch ex As Exception
                End Try

                System.Windows.Forms.Cursor.Current = Cursors.Default

        End Select
    End Sub

    ''' <summary>
    ''' Only a full-length key is looked up. Shorter text still refilters the grid as a prefix, so
    ''' typing "0" narrows to classifications that start with 0.
    ''' </summary>
    Private Sub txtCla_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If bLoad Then
            Exit Sub
        End If

        If Len(txtCla.Text) = txtCla.MaxLength Then
            strCveCla = txtCla.Text
            cnnBDNomCla.ConnectionString = modstrcnnBDNom
            ' The connection must be open before Leer_Cla, which only builds and runs the command
            ' on it.
            cnnBDNomCla.Open()
            Leer_Cla()
            cnnBDNomCla.Close()
            cnnBDNomCla.Dispose()

            ' An unknown key flags the box and returns before Procesa_grid, so the grid keeps the
            ' filter from the previous keystroke. A known key moves focus on to the department
            ' box.
            If Not bolExisteCla Then
                Beep()
                ErrorProv.SetError(txtCla, "No existe la clasificación")
                txtCla.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtCla, "")
                txtDep.Focus()
            End If
        End If

        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Left-pads the key with zeros to three characters on Enter or Down, so typing 7 becomes 007.
    ''' If MaxLength is 3, the resulting TextChanged treats it as complete and validates it.
    ''' </summary>
    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCla.Text) <> 0 Then
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            Else
                txtCla.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only digits and control characters get through. Enter, Tab and Escape are marked handled so
    ''' they are not processed as typed characters, while KeyDown and KeyUp still see them for
    ''' padding and navigation.
    ''' </summary>
    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like the classification box. A full-length department key is checked against NomDep,
    ''' and on success focus moves to the position box.
    ''' </summary>
    Private Sub txtDep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If bLoad Then
            Exit Sub
        End If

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
            Else
                ErrorProv.SetError(txtDep, "")
                txtPue.Focus()
            End If
        End If

        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Pads the department key with zeros to three digits in the same way as the classification
    ''' box.
    ''' </summary>
    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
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
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Escape or Up returns focus to the previous box in the sequence classification, department,
    ''' position, group.
    ''' </summary>
    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCla.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A full-length position key is checked against NomPue. Leer_Pue also loads decSueDia, but
    ''' this handler only uses the existence flag.
    ''' </summary>
    Private Sub txtPue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
        If bLoad Then
            Exit Sub
        End If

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
            Else
                ErrorProv.SetError(txtPue, "")
                txtGpo.Focus()
            End If
        End If

        Procesa_grid()
    End Sub

    Private Sub txtPue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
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
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtDep.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A full-length group key is checked against NomGpo, and on success focus moves to the name
    ''' box.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If bLoad Then
            Exit Sub
        End If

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
            Else
                ErrorProv.SetError(txtGpo, "")
                txtNombre.Focus()
            End If
        End If

        Procesa_grid()
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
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
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtPue.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The name box has no lookup. Every keystroke refilters the grid on the aNomc prefix.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad Then
            Exit Sub
        End If

        Procesa_grid()
    End Sub

    ''' <summary>
    ''' The employee key is never checked against the database here. A full-length key only clears
    ''' any error and moves focus, and the grid filters on aCve as a prefix.
    ''' </summary>
    Private Sub txtEmp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If bLoad Then
            Exit Sub
        End If

        If Len(txtEmp.Text) = txtEmp.MaxLength Then
            ErrorProv.SetError(txtEmp, "")
            txtNombre.Focus()
        End If

        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Pads to five digits instead of three, so 42 becomes 00042. An empty box just moves focus to
    ''' the name box.
    ''' </summary>
    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) <> 0 Then
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            Else
                txtNombre.Focus()
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index 2 of cmbTip removes the status condition in Ejecuta_Proceso. Any other index filters
    ''' aSta to that index as text.
    ''' </summary>
    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        If bLoad Then
            Exit Sub
        End If
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Handles both Click and CurrentCellChanged so the whole row of the current cell is
    ''' highlighted. CurrentRowIndex is -1 when the grid has no rows.
    ''' </summary>
    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.CurrentCellChanged, grdEmp.Click
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.Select(grdEmp.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row returns its key and closes the form. Unlike toolbar button 4, it does
    ''' not set modDataView or modSta.
    ''' </summary>
    Private Sub grdEmp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.DoubleClick
        If grdEmp.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Fills the computed columns of each loaded row (full name, city names, age, seniority, code
    ''' labels, salary and photo). Afterwards the grid, the filters and the reports can work from
    ''' the DataSet alone.
    ''' </summary>
    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()

            ' Indexes the table's Rows collection using the view's count. This only lines up
            ' because no filter or sort has been applied to davEmp yet.
            For intI = 0 To davEmp.Count - 1
                Try
                    ' A failure getting the row shows its message and the loop continues with the
                    ' next index.
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        strClave = CStr(dr1.Item("aCve"))

                        Try
                            strNom = CStr(dr1.Item("aNom").trim)
                        Catch ex As Exception
                            strNom = ""
                        End Try
                        Try
                            strApePat = CStr(dr1.Item("aPat").trim)
                        Catch ex As Exception
                            strApePat = ""
                        End Try
                        Try
                            strApeMat = CStr(dr1.Item("aMat").trim)
                        Catch ex As Exception
                            strApeMat = ""
                        End Try
                        Try
                            ' The first character of modVecNom picks the name order. "1" gives
                            ' paternal surname, maternal surname, given name; anything else gives
                            ' the given name first.
                            If Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strApePat + " " + strApeMat + " " + strNom
                            Else
                                strNomCom = strNom + " " + strApePat + " " + strApeMat
                            End If
                        Catch ex As Exception
                            strNomCom = ""
                        End Try

                        Try
                            ' aCiuEdo comes from the city and state already in the view row.
                            ' aCiun, aEdon and aCiuEdoNac are filled further down from the NomCiu
                            ' lookup instead.
                            strCiuEdo = CStr(dr1.Item("aNciu").trim & " " & dr1.Item("aNedo").trim)
                        Catch ex As Exception
                            strCiuEdo = ""
                        End Try
                        Try
                            strNomCiu = CStr(dr1.Item("aNciu").Trim())
                        Catch ex As Exception
                            strNomCiu = ""
                        End Try

                        Try
                            strNomEdo = CStr(dr1.Item("aNedo").Trim())
                        Catch ex As Exception
                            strNomEdo = ""
                        End Try

                        ' Leer_Ciu clears strNomCiu and strNomEdo and refills them from NomCiu
                        ' using the aCna key. If aCna cannot be read, the lookup is skipped and
                        ' those two fields keep the row's own aNciu and aNedo values.
                        Try
                            strCveCiu = CStr(dr1.Item("aCna"))
                            Leer_Ciu()
                        Catch ex As Exception
                            strCveCiu = ""
                        End Try

                        Try
                            ' A missing or invalid birth or hire date falls back to today, which
                            ' makes the age and seniority computed by Asigna_Combos come out as 0.
                            datFecNac = CDate(dr1.Item("aFna"))
                        Catch ex As Exception
                            datFecNac = Today().Date
                        End Try
                        Try
                            datFecIng = CDate(dr1.Item("aFin"))
                        Catch ex As Exception
                            datFecIng = Today().Date
                        End Try

                        ' Computes the code labels, intEdad and intAntig from dr1 and the dates
                        ' just read. It must run before the column assignments below, which use
                        ' its results.
                        Asigna_Combos()

                        dr1.Item("aNomc") = strNomCom.Trim()
                        dr1.Item("aCiuEdo") = strCiuEdo.Trim()
                        dr1.Item("aCiun") = strNomCiu.Trim()
                        dr1.Item("aEdon") = strNomEdo.Trim()
                        dr1.Item("aEda") = intEdad
                        dr1.Item("aAnt") = intAntig
                        dr1.Item("aCiuEdoNac") = strNomCiu.Trim + " " + strNomEdo.Trim

                        dr1.Item("aNtra") = strTra.Trim()
                        dr1.Item("aNpla") = strPla.Trim()
                        dr1.Item("aNtip") = strTip.Trim()
                        dr1.Item("aNtur") = strTur.Trim()
                        dr1.Item("aNemp") = strEmp2.Trim()
                        dr1.Item("aNcla") = strCla.Trim()
                        dr1.Item("aNsex") = strSex.Trim()
                        dr1.Item("aNeci") = strEci.Trim()
                        dr1.Item("aNuni") = strUni.Trim()
                        dr1.Item("aNbas") = strBas.Trim()
                        dr1.Item("aNtipSan") = strTipSan.Trim()

                        ' For a personal salary basis the daily salary shown is replaced by the
                        ' aSpe value. For a position basis the view's aSueDia is left as it is.
                        Select Case strBas
                            Case "PUESTO"
                            Case "PERSONAL"
                                dr1.Item("aSueDia") = dr1.Item("aSpe")
                        End Select
                        ' Cargar_Imagen stores the photo bytes in dr1's aJpg column. That is why
                        ' dr1 must still point at this row when it is called.
                        strNomImg = CStr(dr1.Item("aImg")).Trim
                        Call Cargar_Imagen()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    ' Any failure inside the inner Try is swallowed, so that row keeps whatever
                    ' columns were already written before the failure.
                    MessageBox.Show(ex.Message)
                End Try
            Next
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the city key in strCveCiu on the already open cnnBDNomCiu. It leaves the city name
    ''' in strNomCiu, the state in strNomEdo, and bolExisteCiu True when a row was found.
    ''' </summary>
    Private Sub Leer_Ciu()
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False

        Try
            strCiu = "SELECT * FROM NomCiu WHERE NomCiu_Cve = @Cve"
            cmdCiu = New SqlCommand(strCiu, cnnBDNomCiu)
            ' A blank key is sent as DBNull. Under SQL Server's default null handling, an equality
            ' test against it matches no row, so the lookup reports not found.
            cmdCiu.Parameters.AddWithValue("@Cve", PreparaParam(strCveCiu))
            dapCiu.SelectCommand = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            darCiu = cmdCiu.ExecuteReader

            If darCiu.HasRows Then
                If darCiu.Read Then
                    Try
                        ' Column ordinals follow the table's column order under SELECT *, with
                        ' ordinal 1 taken as the name and ordinal 2 as the state. A null in either
                        ' column makes GetString throw, which is caught and treated as empty.
                        strNomCiu = darCiu.GetString(1).Trim
                    Catch ex As Exception
                        strNomCiu = ""
                    End Try
                    Try
                        strNomEdo = darCiu.GetString(2).Trim
                    Catch ex As Exception
                        strNomEdo = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            darCiu.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens and closes its own connection, unlike the other Leer_ methods. It leaves the given
    ''' name and both surnames of the employee in strCveEmp in strNombre, strPaterno and strMaterno.
    ''' </summary>
    Private Sub Leer_Emp()
        strNombre = ""
        strPaterno = ""
        strMaterno = ""
        Try
            bolExisteEmp = False

            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", PreparaParam(strCveEmp))
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader

            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        ' Reads ordinals 3, 4 and 5 of NomEmp as the given name and the two
                        ' surnames. A null in any of them becomes an empty string.
                        strNombre = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        strNombre = ""
                    End Try
                    Try
                        strPaterno = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strPaterno = ""
                    End Try
                    Try
                        strMaterno = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        strMaterno = ""
                    End Try
                    bolExisteEmp = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Expects cnnBDNomDep to be open. It sets bolExisteDep and strNomDep for the department key in
    ''' strCveDep.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False

        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = @Cve"
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            cmdDep.Parameters.AddWithValue("@Cve", PreparaParam(strCveDep))
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader

            If darDep.HasRows Then
                If darDep.Read Then
                    Try
                        strNomDep = darDep.GetString(1).Trim
                    Catch ex As Exception
                        strNomDep = ""
                    End Try
                    bolExisteDep = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Expects cnnBDNomCla to be open. It sets bolExisteCla and strNomCla for the classification
    ''' key in strCveCla.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = @Cve"
            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            cmdCla.Parameters.AddWithValue("@Cve", PreparaParam(strCveCla))
            dapCla.SelectCommand = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader

            If darCla.HasRows Then
                If darCla.Read Then
                    Try
                        strNomCla = darCla.GetString(1).Trim
                    Catch ex As Exception
                        strNomCla = ""
                    End Try
                    bolExisteCla = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Expects cnnBDNomPue to be open. It sets bolExistePue, strNomPue and the position's daily
    ''' salary decSueDia.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False

        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = @Cve"
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            cmdPue.Parameters.AddWithValue("@Cve", PreparaParam(strCvePue))
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader

            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        strNomPue = darPue.GetString(1).Trim
                    Catch ex As Exception
                        strNomPue = ""
                    End Try

                    Try
                        ' Ordinal 2 is read as a decimal. A null or non-decimal value gives 0
                        ' instead of failing the lookup.
                        decSueDia = darPue.GetDecimal(2)
                    Catch ex As Exception
                        decSueDia = CType(0, Decimal)
                    End Try
                    bolExistePue = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Expects cnnBDNomGpo to be open. It sets bolExisteGpo and strNomGpo for the group key in
    ''' strCveGpo.
    ''' </summary>
    Private Sub Leer_Gpo()
        strNomGpo = ""
        bolExisteGpo = False

        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = @Cve"
            cmdGpo = New SqlCommand(strGpo, cnnBDNomGpo)
            cmdGpo.Parameters.AddWithValue("@Cve", PreparaParam(strCveGpo))
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader

            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strNomGpo = darGpo.GetString(1).Trim
                    Catch ex As Exception
                        strNomGpo = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Turns the numeric codes stored in dr1 into the text labels written to the aN columns, then
    ''' computes age and seniority. A code that cannot be read is treated as "0". A code outside the
    ''' listed cases matches no branch, so the label keeps the value it already held.
    ''' </summary>
    Private Sub Asigna_Combos()
        Try
            strTem = CStr(dr1.Item("aTra"))
        Catch ex As Exception
            strTem = "0"
        End Try

        ' For example, an aTra of 1 gives CONFIANZA, and an aTra that cannot be read becomes "0"
        ' and gives SINDICALIZADO.
        Select Case strTem
            Case "0"
                strTra = "SINDICALIZADO"
            Case "1"
                strTra = "CONFIANZA"
        End Select

        Try
            strTem = CStr(dr1.Item("aPla"))
        Catch ex As Exception
            strTem = "0"
        End Try

        Select Case strTem
            Case "0"
                strPla = "PLANTA"
            Case "1"
                strPla = "EVENTUAL"
        End Select

        Try
            strTem = CStr(dr1.Item("aTip"))
        Catch ex As Exception
            strTem = "0"
        End Try

        Select Case strTem
            Case "0"
                strTip = "ADMINISTRATIVO"
            Case "1"
                strTip = "OBRERO"
            Case "2"
                strTip = "OTROS"
        End Select

        Try
            strTem = CStr(dr1.Item("aTur"))
        Catch ex As Exception
            strTem = "0"
        End Try

        Select Case strTem
            Case "0"
                strTur = "MATUTINO"
            Case "1"
                strTur = "VESPERTINO"
            Case "2"
                strTur = "NOCTURNO"
        End Select

        Try
            strTem = CStr(dr1.Item("aEmp"))
        Catch ex As Exception
            strTem = "0"
        End Try

        Select Case strTem
            Case "0"
                strEmp2 = "ADMINISTRATIVO"
            Case "1"
                strEmp2 = "DIRECTO"
            Case "2"
                strEmp2 = "INDIRECTO"
        End Select

        Try
            strTem = CStr(dr1.Item("aCla"))
        Catch ex As Exception
            strTem = "0"
        End Try

        Select Case strTem
            Case "0"
                strCla = "FIJO"
            Case "1"
                strCla = "MIXTO"
            Case "2"
                strCla = "VARIABLE"
        End Select

        Try
            strTem = CStr(dr1.Item("aSex"))
        Catch ex As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0"
                strSex = "HOMBRE"
            Case "1"
                strSex = "MUJER"
        End Select
        Try
            strTem = CStr(dr1.Item("aEci"))
        Catch ex As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0"
                strEci = "SOLTERO"
            Case "1"
                strEci = "CASADO"
            Case "2"
                strEci = "VIUDO"
            Case "3"
                strEci = "DIVORCIADO"
            Case "4"
                strEci = "UNION LIBRE"
        End Select

        Try
            strTem = CStr(dr1.Item("aUni"))
        Catch ex As Exception
            strTem = "0"
        End Try

        Select Case strTem
            Case "0"
                strUni = "DIAS"
            Case "1"
                strUni = "HORAS"
        End Select

        Try
            strTem = CStr(dr1.Item("aBas"))
        Catch ex As Exception
            strTem = "0"
        End Try

        Select Case strTem
            Case "0"
                strBas = "PUESTO"
            Case "1"
                strBas = "PERSONAL"
        End Select

        Try
            strTem = CStr(dr1.Item("aTipSan"))
        Catch ex As Exception
            ' Unlike the other codes, an unreadable blood type falls back to "6", so the row shows
            ' O  RH-.
            strTem = "6"
        End Try

        Select Case strTem
            Case "0"
                strTipSan = "A  RH-"
            Case "1"
                strTipSan = "A  RH+"
            Case "2"
                strTipSan = "B  RH-"
            Case "3"
                strTipSan = "B  RH+"
            Case "4"
                strTipSan = "AB  RH-"
            Case "5"
                strTipSan = "AB  RH+"
            Case "6"
                strTipSan = "O  RH-"
            Case "7"
                strTipSan = "O  RH+"
        End Select

        Try
            ' The age calculation reads mdatFecIni and mdatFecFin and leaves whole years in
            ' mintAnos. Both inputs must therefore be set before Calcular_Edad runs.
            mdatFecIni = datFecNac.Date
            mdatFecFin = Now()
            Dim objClass As New claseCalcularEdad()
            objClass.Calcular_Edad()
            intEdad = mintAnos
        Catch ex As Exception
            intEdad = 0
        End Try

        ' For example, someone hired in June and checked the following March, nine calendar years
        ' later, gets 9 from DateDiff. Adding 9 years to the hire date lands in June of the
        ' current year, which is still ahead, so the count drops to 8.
        Try
            ' Whole years are the anniversaries already reached, so a year counts only from the
            ' actual anniversary date. A future hire date gives a negative count.
            intAntig = DateDiff(DateInterval.Year, datFecIng.Date, Today.Date)
            If DateAdd(DateInterval.Year, intAntig, datFecIng.Date) > Today.Date Then intAntig = intAntig - 1
        Catch ex As Exception
            intAntig = 0
        End Try
    End Sub

    ''' <summary>
    ''' Runs after every filter change. It rebuilds the RowFilter, rebinds the grid, selects the
    ''' first visible row when there is one, and refreshes the record count.
    ''' </summary>
    Private Sub Procesa_grid()
        Call Ejecuta_Proceso()
        grdEmp.DataSource = davEmp
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
        lblReg.Text = davEmp.Count.ToString
    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter in which each text box contributes a prefix LIKE condition,
    ''' ending in the DataView wildcard *. The conditions are joined with AND. The result is also
    ''' published in modStrFiltro.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFilNombre = "(aNomc LIKE " + PreparaStr(EscapaLike(Me.txtNombre.Text) + "*") + ")"
        strFilCla = "(aClac LIKE " + PreparaStr(EscapaLike(Me.txtCla.Text) + "*") + ")"
        strFilDep = "(aDep LIKE " + PreparaStr(EscapaLike(Me.txtDep.Text) + "*") + ")"
        strFilPue = "(aPue LIKE " + PreparaStr(EscapaLike(Me.txtPue.Text) + "*") + ")"
        strFilGpo = "(aGpo LIKE " + PreparaStr(EscapaLike(Me.txtGpo.Text) + "*") + ")"
        strFilEmp = "(aCve LIKE " + PreparaStr(EscapaLike(Me.txtEmp.Text) + "*") + ")"
        ' The combo index is compared as text. Index 0 yields (aSta = '0') and index 1 yields
        ' (aSta = '1').
        strFilTip = "(aSta = " & PreparaStr(Me.cmbTip.SelectedIndex.ToString) & ")"

        ' Only boxes with text add a condition. For example, a classification entered with the
        ' combo at index 0 gives "(aClac LIKE '<escaped text>*') AND (aSta = '0')". All boxes
        ' empty with the combo at index 2 gives an empty filter, which shows every row.
        strFiltro = ""
        If txtNombre.Text <> "" Then
            If txtNombre.Text <> "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro + " AND " + strFilNombre
            End If
        End If
        If txtCla.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilCla
            Else
                strFiltro = strFiltro + " AND " + strFilCla
            End If
        End If
        If txtDep.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilDep
            Else
                strFiltro = strFiltro + " AND " + strFilDep
            End If
        End If
        If txtPue.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilPue
            Else
                strFiltro = strFiltro + " AND " + strFilPue
            End If
        End If
        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro + " AND " + strFilGpo
            End If
        End If
        If txtEmp.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilEmp
            Else
                strFiltro = strFiltro + " AND " + strFilEmp
            End If
        End If
        If cmbTip.SelectedIndex <> 2 Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro + " AND " + strFilTip
            End If
        End If

        ' Setting RowFilter re-evaluates the view in memory, so no database query is made while
        ' filtering.
        davEmp.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    ''' <summary>
    ''' Disables the grid and toolbar buttons 2 and 4, which blocks both resetting the filters and
    ''' returning a selection.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdEmp.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    ''' <summary>
    ''' The grid is bound to davEmp, so its current row index addresses the same row of the view in
    ''' its current filter and sort order.
    ''' </summary>
    Private Sub Asigna_campos()
        modClaveEmp = davEmp(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
    End Sub

    ''' <summary>
    ''' Chr(13) splits the tooltip over two lines: one about double-click selection and one about
    ''' sorting by column.
    ''' </summary>
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdEmp, "Doble click en registro para insertar" + Chr(13) + "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Loads the whole vwEmp view into the tabEmp table and makes its DefaultView the grid's
    ''' source. On failure the error is shown and the count label reflects whatever davEmp held
    ''' before.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT * FROM vwEmp "
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")

            datEmp = dasEmp.Tables("tabEmp")
            If dasEmp IsNot Nothing Then
                davEmp = New System.Data.DataView
                ' The DefaultView is shared with the table, so the columns that carga_Vista later
                ' writes through dr1 show up in this view.
                davEmp = dasEmp.Tables("tabEmp").DefaultView
                grdEmp.DataSource = davEmp
                If grdEmp.CurrentRowIndex <> -1 Then
                    grdEmp.CurrentRowIndex = 0
                    grdEmp.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        lblReg.Text = davEmp.Count.ToString
    End Sub

    ''' <summary>
    ''' Loads photo bytes for every row by index, skipping any row that fails, without recomputing
    ''' the other derived columns.
    ''' </summary>
    Private Sub Cargar_Imagenes()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        For intI = 0 To davEmp.Count - 1
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                strNomImg = CStr(dr1.Item("aImg")).Trim
                Call Cargar_Imagen()
            Catch ex As Exception
            End Try
        Next
        cnnBDNom.Close()
        cnnBDNom.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the whole image file named in strNomImg under modPathEmpleados into dr1's aJpg
    ''' column. When that file does not exist, a fixed fallback image file is used instead.
    ''' </summary>
    Private Sub Cargar_Imagen()
        Try
            If System.IO.File.Exists(modPathEmpleados & strNomImg) = True Then
                ' FileShare.ReadWrite lets the file be opened even while another process has it
                ' open for writing.
                fs = New FileStream(modPathEmpleados & strNomImg, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Else
                fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            End If

            br = New BinaryReader(fs)
            Dim pic(fs.Length) As Byte
            ' The byte count is converted to Int32, so a file larger than Int32.MaxValue bytes
            ' throws. That error is swallowed and leaves aJpg unchanged.
            pic = br.ReadBytes(Convert.ToInt32(fs.Length))
            dr1.Item("aJpg") = pic
        Catch ex As Exception
        Finally
            br.Close()
            fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Callers decide whether this refilters. During Load, bLoad suppresses the handlers; from
    ''' toolbar button 2, each cleared box triggers its handler.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        txtCla.Text = ""
        txtDep.Text = ""
        txtPue.Text = ""
        txtGpo.Text = ""
        txtEmp.Text = ""
        cmbTip.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Turns text into a quoted literal for a filter expression by doubling single quotes, so
    ''' O'Neil becomes 'O''Neil'. Blank or whitespace-only text becomes the bare word NULL. In
    ''' Ejecuta_Proceso the added * means the input is never blank.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim() & "'"
        End If
    End Function

    ''' <summary>
    ''' Trims a key for use as a SQL parameter value, with blank input sent as DBNull.Value.
    ''' </summary>
    Private Function PreparaParam(ByVal strValor As String) As Object
        If strValor.Trim() = "" Then
            PreparaParam = DBNull.Value
        Else
            PreparaParam = strValor.Trim()
        End If
    End Function

    ''' <summary>
    ''' Checking one report option clears the other three, which keeps the report-selection chain in
    ''' button 6 unambiguous. Unchecking an option leaves the others alone.
    ''' </summary>
    Private Sub chkRepCom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepCom.CheckedChanged
        If chkRepCom.Checked Then
            chkRepImg.Checked = False
            chkRepCla.Checked = False
            chkSue.Checked = False
        End If
    End Sub

    Private Sub chkRepImg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepImg.CheckedChanged
        If chkRepImg.Checked Then
            chkRepCom.Checked = False
            chkRepCla.Checked = False
            chkSue.Checked = False
        End If
    End Sub

    Private Sub chkRepCla_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRepCla.CheckedChanged
        If chkRepCla.Checked Then
            chkRepCom.Checked = False
            chkRepImg.Checked = False
            chkSue.Checked = False
        End If
    End Sub

    Private Sub chkSue_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSue.CheckedChanged
        If chkSue.Checked Then
            chkRepCom.Checked = False
            chkRepImg.Checked = False
            chkRepCla.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the classification lookup modally. A returned key is placed in txtCla, whose
    ''' TextChanged validates it and refilters. An empty key just moves focus on to the department
    ''' box.
    ''' </summary>
    Private Sub ConsultarClasificacionesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarClasificacionesToolStripMenuItem.Click
        Dim Clasificaciones As New frmNom_ConsultarClasif
        Clasificaciones.ShowDialog()
        If modClaveCla = "" Then
            txtDep.Focus()
        Else
            txtCla.Text = modClaveCla
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for departments. A returned key is validated through txtDep's TextChanged
    ''' handler; otherwise focus moves to the position box.
    ''' </summary>
    Private Sub ConsultarDepartamentosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarDepartamentosToolStripMenuItem.Click
        Dim Departamentos As New frmNom_ConsultarDeptos
        Departamentos.ShowDialog()
        If modClaveDep = "" Then
            txtPue.Focus()
        Else
            txtDep.Text = modClaveDep
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for positions. A returned key fills txtPue; otherwise focus moves to the group
    ''' box.
    ''' </summary>
    Private Sub ConsultarPuestosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarPuestosToolStripMenuItem.Click
        Dim Puestos As New frmNom_ConsultarPuestos
        Puestos.ShowDialog()
        If modClavePue = "" Then
            txtGpo.Focus()
        Else
            txtPue.Text = modClavePue
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for groups. A returned key fills txtGpo; otherwise focus moves to the employee
    ''' key box.
    ''' </summary>
    Private Sub ConsultarGruposToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarGruposToolStripMenuItem.Click
        Dim Grupos As New frmNom_ConsultarGrupos
        Grupos.ShowDialog()
        If modClaveGpo = "" Then
            txtEmp.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
    End Sub
End Class
