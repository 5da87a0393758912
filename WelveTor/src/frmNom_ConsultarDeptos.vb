''' <summary>
''' Shows departments from the vwDep view in a grid, narrowed as the user types a prefix of aDes,
''' and returns the chosen department's trimmed aCve in modClaveDep before closing. Toolbar button 6
''' sets modDataView to davGpo and opens the report dialog. When chkRep is checked it first reloads
''' the departments and walks every vwEmp employee. Each employee adds one to their department row's
''' shift-and-sex count, and their net pay from vwNom2, for the chosen month or the whole year, goes
''' into the per-sex amount. Steps pass data through shared form fields: davGpo backs both the grid
''' and the report, Cargar_Vista sets strEmp, and Calcular_Ingreso and Agrega_parametros read strEmp
''' and radMes.
''' </summary>
Public Class frmNom_ConsultarDeptos
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' cnnBDNom serves the department load and every per-employee sum query; cnnBDNomEmp serves
    ''' only the employee load.
    ''' </summary>
    Dim cnnBDNom, cnnBDNomEmp As New SqlClient.SqlConnection
    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim strGpo As String
    Dim davGpo As New DataView
    Dim datGpo As New DataTable
    Dim dapEmp As New SqlClient.SqlDataAdapter
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlClient.SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim datEmp As New DataTable
    Dim cmdSum As New SqlClient.SqlCommand
    Dim strSum As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim strDatos As String
    Dim frmImp As New frmNom_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro, strFilNombre As String
    Dim strTur, strSex, strDep As String
    ''' <summary>
    ''' intJ is read after the search loop to tell whether a department was found; intMax sizes the
    ''' progress bar.
    ''' </summary>
    Dim intI, intJ, intMax As Integer
    ''' <summary>
    ''' Per-department running counts and amounts, copied from the matched davGpo row, increased,
    ''' then written back.
    ''' </summary>
    Dim intMatM, intMatH, intVesM, intVesH As Integer
    Dim intNocM, intNocH, intTotM, intTotH As Integer
    Dim decImpM, decImpH, decImp As Decimal
    Dim decTotIng, decTotDed, decSubEmp, decTotal As Decimal
    Dim dr1, dr2 As DataRow
    '
    Private Sub frmNom_ConsultarDeptos_Load(ByVal sender As Object, _
                      ByVal e As System.EventArgs) _
                       Handles MyBase.Load
        '
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Reset so closing the form without picking a row leaves no earlier department key behind.
        modClaveDep = ""
        Inicializar_filtros()
        Exhibe_grid()
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        ' When modStaRep is 1, the select button stays disabled, leaving only a double-click to
        ' pick a row.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
        chkRep.Checked = False
        '
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object,
    ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
    Handles tbaPrincipal.ButtonClick
        '
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                ' If the box held text, clearing it raises TextChanged, which runs Procesa_grid
                ' before the explicit call below.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                Try
                    ' With no current row the lookup throws; the catch shows it and the form
                    ' stays open.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 6
                Cursor.Current = Cursors.WaitCursor
                If chkRep.Checked = True Then
                    Try
                        modRep = 46
                        ' Reloading from vwDep gives a fresh view with no name filter, so every
                        ' department can be matched and the totals start from the stored values
                        ' instead of a previous run's sums.
                        Exhibe_grid()
                        '
                        Cargar_Vista()
                        '
                        If radMes.Checked = True Then
                            modMsg = "Percepciones del Mes de " + modNomMes
                        Else
                            modMsg = "Percepciones Anuales"
                        End If
                        modDataView = davGpo
                        frmImp.ShowDialog()
                        strTipo = "R"
                        strActividad = "Reporte: Empleados por Departamento."
                        Registra_seguridad()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Error", _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    Try
                        modRep = 1
                        modDataView = davGpo
                        frmImp.ShowDialog()
                        strTipo = "R"
                        strActividad = "Reporte: Departamentos."
                        Registra_seguridad()
                    Catch ex As Exception
                    End Try
                End If
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Each keystroke reapplies the prefix filter and moves the selection back to the first
        ' row.
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Handling both events highlights the whole current row, whether it is reached by mouse or
    ''' keyboard.
    ''' </summary>
    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.Select(grdGpo.CurrentRowIndex)
        End If
    End Sub
    '
    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        '
        If grdGpo.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Counts each employee into their department's row of davGpo and adds their net pay to that
    ''' row. Any employee whose data fails is skipped, and one warning is shown at the end.
    ''' </summary>
    Private Sub Cargar_Vista()
        '
        Dim blnOmitido As Boolean = False
        Cargar_Emps()
        intMax = davEmp.Count
        Parametros_ProgressBar()
        If davEmp.Count > 0 Then
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                Try
                    ' Rows are read by index from the table. Its default view has no sort or
                    ' filter, so index intI is the same row the view counts.
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    ' strEmp is the employee key that Agrega_parametros passes to the sum queries.
                    strEmp = dr1("aCve")
                    strTur = dr1("aTur")
                    strSex = dr1("aSex")
                    ' Trimmed to match the trimmed aCve it is compared with.
                    strDep = dr1("aDep").ToString.Trim
                    ' Cleared for each employee so no count or amount carries over from the
                    ' previous one.
                    intMatM = 0
                    intMatH = 0
                    intVesM = 0
                    intVesH = 0
                    intNocM = 0
                    intNocH = 0
                    intTotM = 0
                    intTotH = 0
                    decImpM = 0
                    decImpH = 0
                    decTotal = 0
                    ' Sets decTotal to this employee's net amount before it is added below.
                    Calcular_Ingreso()
                    ' Linear search that moves the grid's current row along with intJ. For
                    ' example, if the match is at position 2: position 0 fails and the current row
                    ' becomes 1, position 1 fails and it becomes 2, position 2 matches, and the
                    ' loop exits with intJ = 2.
                    grdGpo.CurrentRowIndex = 0
                    For intJ = 0 To davGpo.Count - 1
                        If strDep = davGpo.Item(grdGpo.CurrentRowIndex)("aCve").ToString.Trim Then
                            ' Loads the department's current totals, so the increments below add
                            ' to what earlier employees wrote.
                            intMatH = davGpo.Item(grdGpo.CurrentRowIndex)("aTmh")
                            intMatM = davGpo.Item(grdGpo.CurrentRowIndex)("aTmm")
                            intVesH = davGpo.Item(grdGpo.CurrentRowIndex)("aTvh")
                            intVesM = davGpo.Item(grdGpo.CurrentRowIndex)("aTvm")
                            intNocH = davGpo.Item(grdGpo.CurrentRowIndex)("aTnh")
                            intNocM = davGpo.Item(grdGpo.CurrentRowIndex)("aTnm")
                            intTotH = davGpo.Item(grdGpo.CurrentRowIndex)("aTth")
                            intTotM = davGpo.Item(grdGpo.CurrentRowIndex)("aTtm")
                            decImpH = davGpo.Item(grdGpo.CurrentRowIndex)("aImpH")
                            decImpM = davGpo.Item(grdGpo.CurrentRowIndex)("aImpM")
                            Exit For
                        Else
                            grdGpo.UnSelect(grdGpo.CurrentRowIndex)
                            grdGpo.CurrentRowIndex = intJ + 1
                        End If
                    Next
                    ' Only a loop that ends without Exit For leaves intJ equal to Count. The
                    ' exception is caught below and marks the employee as skipped.
                    If intJ = davGpo.Count Then
                        Throw New Exception("Departamento no encontrado: " + strDep)
                    End If
                    ' Shift codes are "0", "1" and "2". Any other code adds to no shift column,
                    ' but the employee is still counted in the per-sex totals.
                    Select Case strTur
                        Case "0" 'Matutino
                            Select Case strSex
                                Case "0" 'Hombre
                                    intMatH = intMatH + 1
                                    ' Writing back into the view row lets the next employee of the
                                    ' same department read the updated count.
                                    davGpo.Item(grdGpo.CurrentRowIndex)("aTmh") = intMatH
                                Case "1" 'Mujer
                                    intMatM = intMatM + 1
                                    davGpo.Item(grdGpo.CurrentRowIndex)("aTmm") = intMatM
                            End Select
                        Case "1" 'Vespertino
                            Select Case strSex
                                Case "0" 'Hombre
                                    intVesH = intVesH + 1
                                    davGpo.Item(grdGpo.CurrentRowIndex)("aTvh") = intVesH
                                Case "1" 'Mujer
                                    intVesM = intVesM + 1
                                    davGpo.Item(grdGpo.CurrentRowIndex)("aTvm") = intVesM
                            End Select
                        Case "2" 'Nocturno
                            Select Case strSex
                                Case "0" 'Hombre
                                    intNocH = intNocH + 1
                                    davGpo.Item(grdGpo.CurrentRowIndex)("aTnh") = intNocH
                                Case "1" 'Mujer
                                    intNocM = intNocM + 1
                                    davGpo.Item(grdGpo.CurrentRowIndex)("aTnm") = intNocM
                            End Select
                    End Select
                    ' Only sex codes "0" and "1" add to the totals and the amounts. Any other code
                    ' leaves the department row unchanged for this employee.
                    Select Case strSex
                        Case "0" 'Hombre
                            intTotH = intTotH + 1
                            davGpo.Item(grdGpo.CurrentRowIndex)("aTth") = intTotH
                            decImpH = decImpH + decTotal
                            davGpo.Item(grdGpo.CurrentRowIndex)("aImpH") = decImpH
                        Case "1" 'Mujer
                            intTotM = intTotM + 1
                            davGpo.Item(grdGpo.CurrentRowIndex)("aTtm") = intTotM
                            decImpM = decImpM + decTotal
                            davGpo.Item(grdGpo.CurrentRowIndex)("aImpM") = decImpM
                    End Select
                Catch ex As Exception
                    ' Any failure for one employee skips that employee only and the loop goes on.
                    ' Examples are a department not found, a DBNull field that cannot become a
                    ' String, or a connection that fails to open.
                    blnOmitido = True
                End Try
            Next
            ' Puts the grid back on its first row after the search moved it.
            If grdGpo.CurrentRowIndex <> -1 Then
                grdGpo.CurrentRowIndex = 0
                grdGpo.Select(0)
            End If
            PBar1.Visible = False
            If blnOmitido Then
                MessageBox.Show("Algunos empleados no se incluyeron en el reporte.", "Aviso", _
                 MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
        '
    End Sub
    ''' <summary>
    ''' Runs three scalar sums over vwNom2 rows with aSta '1' for strEmp: aExt where aTip is '0',
    ''' aExt where aTip is '1', and aSub. Monthly mode adds an aMes filter to all three. For
    ''' example, 1000 + 50 − 200 gives a decTotal of 850.
    ''' </summary>
    Private Sub Calcular_Ingreso()
        '
        cnnBDNom.ConnectionString = modstrcnnBDNom
        ' Opened and closed once per employee, so a full report costs three queries per employee.
        cnnBDNom.Open()
        '
        If radMes.Checked = True Then
            strSum = "SELECT SUM(aExt) FROM vwNom2 WHERE " + _
                        "aEmp = @aEmp" + _
                        " AND aTip = " + _
                         PreparaStr("0") + _
                        " AND aMes = @aMes" + _
                        " AND aSta = " + _
                         PreparaStr("1")
        Else
            strSum = "SELECT SUM(aExt) FROM vwNom2 WHERE " + _
                        "aEmp = @aEmp" + _
                        " AND aTip = " + _
                         PreparaStr("0") + _
                        " AND aSta = " + _
                         PreparaStr("1")
        End If
        '
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        ' Each query gets a new SqlCommand with an empty parameter collection, so the parameters
        ' must be added after it is created.
        Agrega_parametros()
        '
        Try
            ' With no matching rows SUM returns DBNull, and converting it to Decimal throws. The
            ' catch turns that, or any query error, into 0.
            decTotIng = cmdSum.ExecuteScalar
        Catch ex As Exception
            decTotIng = 0
        End Try
        '
        If radMes.Checked = True Then
            strSum = "SELECT SUM(aExt) FROM vwNom2 WHERE " + _
                        "aEmp = @aEmp" + _
                        " AND aTip = " + _
                         PreparaStr("1") + _
                        " AND aMes = @aMes" + _
                        " AND aSta = " + _
                         PreparaStr("1")
        Else
            strSum = "SELECT SUM(aExt) FROM vwNom2 WHERE " + _
                        "aEmp = @aEmp" + _
                        " AND aTip = " + _
                         PreparaStr("1") + _
                        " AND aSta = " + _
                         PreparaStr("1")
        End If
        '
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        Agrega_parametros()
        '
        Try
            decTotDed = cmdSum.ExecuteScalar
        Catch ex As Exception
            decTotDed = 0
        End Try
        '
        If radMes.Checked = True Then
            strSum = "SELECT SUM(aSub) FROM vwNom2 WHERE " + _
                        "aEmp = @aEmp" + _
                        " AND aMes = @aMes" + _
                        " AND aSta = " + _
                         PreparaStr("1")
        Else
            strSum = "SELECT SUM(aSub) FROM vwNom2 WHERE " + _
                        "aEmp = @aEmp" + _
                        " AND aSta = " + _
                         PreparaStr("1")
        End If
        '
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        Agrega_parametros()
        '
        Try
            decSubEmp = cmdSum.ExecuteScalar
        Catch ex As Exception
            decSubEmp = 0
        End Try
        '
        cnnBDNom.Close()
        cnnBDNom.Dispose()
        '
        decTotal = decTotIng + decSubEmp - decTotDed
        '
    End Sub
    Private Sub Agrega_parametros()
        '
        cmdSum.Parameters.AddWithValue("@aEmp", ParametroStr(strEmp))
        If radMes.Checked = True Then
            cmdSum.Parameters.AddWithValue("@aMes", ParametroStr(modMesOpe))
        End If
        '
    End Sub
    ''' <summary>
    ''' Loads every vwEmp row into table "tabEmp" and exposes it through davEmp. The Finally block
    ''' disposes the adapter, dataset and connection, but the filled table is still read afterwards
    ''' by Cargar_Vista. On a failure the message is shown, and davEmp keeps whatever view it held
    ''' before.
    ''' </summary>
    Private Sub Cargar_Emps()
        '
        Try
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            ' strEmp holds the SQL text here and is then reused as the employee key in
            ' Cargar_Vista.
            strEmp = "SELECT * FROM vwEmp "
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not (dasEmp Is Nothing) Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try
        '
    End Sub
    ''' <summary>
    ''' Reapplies the name filter, rebinds the grid, selects the first row and shows the visible row
    ''' count.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        '
        grdGpo.DataSource = davGpo
        '
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.CurrentRowIndex = 0
            grdGpo.Select(0)
        End If
        lblReg.Text = davGpo.Count.ToString
    End Sub
    Private Sub Ejecuta_Proceso()
        ' Typing Ven gives (aDes LIKE 'Ven*'), a prefix match, because of the trailing wildcard.
        strFilNombre = "(aDes LIKE " + _
                        PreparaStr(EscapaLike(txtNombre.Text) + "*") + ")"
        strFiltro = ""
        ' Empty text leaves an empty filter, which shows every department.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        davGpo.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub
    Private Sub Inactivar_campos()
        '
        grdGpo.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
        '
    End Sub
    ''' <summary>
    ''' The grid is bound to davGpo, so its current row index addresses the same row in the view,
    ''' even after a column sort.
    ''' </summary>
    Private Sub Asigna_campos()
        '
        modClaveDep = davGpo.Item(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
        '
    End Sub
    Private Sub Tool_tips()
        '
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" + Chr(13) + _
                                   "Click en columna para ordenar")
        '
    End Sub
    ''' <summary>
    ''' Loads every vwDep row into table "grdGpo", binds the grid to its default view and selects
    ''' the first row. On failure the message is shown and davGpo keeps its previous view.
    ''' </summary>
    Private Sub Exhibe_grid()
        '
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strGpo = "SELECT * FROM vwDep "
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNom)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "grdGpo")
            datGpo = dasGpo.Tables("grdGpo")
            If Not (dasGpo Is Nothing) Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("grdGpo").DefaultView
                '
                grdGpo.DataSource = davGpo
                If grdGpo.CurrentRowIndex <> -1 Then
                    grdGpo.CurrentRowIndex = 0
                    grdGpo.Select(0)
                End If
                '
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' Runs after the Finally block, so after a failed load the label shows the count of the
        ' previous view.
        lblReg.Text = davGpo.Count.ToString
        '
    End Sub
    Private Sub Inicializar_filtros()
        '
        txtNombre.Text = ""
        '
    End Sub
    ''' <summary>
    ''' The maximum equals the employee count and the step is 1, so one PerformStep per employee
    ''' fills the bar.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        '
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
        '
    End Sub
    ''' <summary>
    ''' Builds a quoted literal for SQL text or a RowFilter: O'Neil becomes 'O''Neil', and a blank
    ''' value becomes NULL. The value is trimmed only after the quotes are doubled.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function
    ''' <summary>
    ''' Gives the value for a command parameter: Nothing or blank becomes DBNull.Value, and anything
    ''' else is trimmed.
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            ParametroStr = DBNull.Value
        Else
            ParametroStr = strValor.Trim
        End If
    End Function

    Private Sub chkRep_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRep.CheckedChanged
        ' fraPer appears only when the per-employee report is chosen.
        If chkRep.Checked = True Then
            '
            fraPer.Visible = True
            '
        Else
            '
            fraPer.Visible = False
            '
        End If
    End Sub
End Class
