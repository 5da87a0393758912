' Fills and computes the form's payroll accumulation view. Lookup menus pick position, group and
' employee keys through dialog forms, which leave the chosen key in shared module variables; the
' employee key box takes digits only and pads them with zeros to five characters. Cargar_Nomina
' walks every employee row of davEmp, loads that employee's income and deduction rows and pairs
' them by index into grid lines through Registrar_EnGrid, while Cargar_NominaCp does the same with
' incomes only. Calcular_IsptRetCau sums an employee's stored payroll amounts and works out the
' yearly tax by passing taxable income to Calcular_Ispt, which needs the bracket table that
' Carga_TablaIspt loads first. The methods pass data through shared form and module fields rather
' than parameters, so the order of assignments before each call matters.
Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarAcumulados
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Opens the position lookup modally. The dialog reports its choice through modClavePue, and an
    ''' empty value means nothing was picked, so focus returns to the box instead of filling it.
    ''' </summary>
    Private Sub mnuConPue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNom_ConsultarPuestos As New frmNom_ConsultarPuestos
        frmNom_ConsultarPuestos.ShowDialog()
        If modClavePue = "" Then
            txtPue.Focus()
        Else
            txtPue.Text = modClavePue
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Same pattern as the position lookup, reading the group key back from modClaveGpo.
    ''' </summary>
    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNom_ConsultarGrupos As New frmNom_ConsultarGrupos
        frmNom_ConsultarGrupos.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub txtEmp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        ' bLoad suppresses this handler while the form fills its controls. Outside loading, every
        ' edit refreshes the grid through Procesa_grid, and a key that reaches MaxLength also
        ' clears the error mark and moves focus to the name box.
        If bLoad = False Then
            If Len(txtEmp.Text) = txtEmp.MaxLength Then
                ErrorProv.SetError(txtEmp, "")
                txtNombre.Focus()
            End If
            Procesa_grid()
        End If
    End Sub
    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            ' A non-zero length counts as True here. The key is left-padded with zeros to five
            ' characters, e.g. "42" becomes "00042", and the new text raises TextChanged, which
            ' refreshes the grid.
            If Len(txtEmp.Text) Then
                txtEmp.Text = StrDup(5 - (Len(txtEmp.Text)), "0") + txtEmp.Text
            Else
                txtNombre.Focus()
            End If
        End If
    End Sub
    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        ' Enter, Tab and Escape characters are swallowed here because KeyDown already acts on
        ' those keys. Digits and other control keys such as Backspace pass through, and every
        ' other character is dropped.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) Then
            'aceptado
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Works like the position and group lookups; putting the chosen key into txtEmp fires its
    ''' TextChanged handler.
    ''' </summary>
    Private Sub ConsultarEmpleadosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarEmpleadosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNom_ConsultarEmps As New frmNom_ConsultarEmps
        frmNom_ConsultarEmps.ShowDialog()
        If modClaveEmp = "" Then
            txtEmp.Focus()
        Else
            txtEmp.Text = modClaveEmp
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Computes an employee's yearly tax figures from the stored payroll rows of mStrCveEmp and
    ''' copies them into the m-prefixed variables used for reports. It needs the bracket table from
    ''' Carga_TablaIspt, because Calcular_Ispt is called partway through.
    ''' </summary>
    Private Sub Calcular_IsptRetCau()
        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()
        ' Leer_Con reads the settings of the tax concept modCveIspt with strCveCon set to "1";
        ' position 1 of strVecCon, checked below, decides whether income is summed at all.
        strCveCon = "1"
        strConI = modCveIspt
        intPos = 1
        strPos = "01"
        Leer_Con()
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
        'ler bd
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        decIngTem = 0
        ' When that flag is not "1", total income stays 0. Each sum below falls back to 0 when the
        ' query or the conversion of its result throws.
        If Mid(strVecCon, intPos, 1) = "1" Then
            strSum = "SELECT SUM(NomNom_Ext) " & _
                     "FROM NomNom " & _
                     "WHERE NomNom_Emp = @Emp AND " & _
                           "NomNom_Tip = " & PreparaStr("0") & " AND " & _
                           "NomNom_Sta = " & PreparaStr("1")
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@Emp", mStrCveEmp.Trim)
            Try
                decIngTem = cmdSum.ExecuteScalar
            Catch ex As Exception
                decIngTem = 0
            End Try
        End If
        decTotIng = decIngTem
        ' Exempt part of the same rows (type "0", status "1").
        strSum = "SELECT SUM(NomNom_Exe) " & _
                 "FROM NomNom " & _
                 "WHERE NomNom_Emp = @Emp AND " & _
                       "NomNom_Tip = " & PreparaStr("0") & " AND " & _
                       "NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        cmdSum.Parameters.AddWithValue("@Emp", mStrCveEmp.Trim)
        Try
            decIngExe = cmdSum.ExecuteScalar
        Catch ex As Exception
            decIngExe = 0
        End Try
        'modificar variable global para bd reportes
        mDecIngExe = decIngExe
        ' Taxable income is total minus exempt, e.g. 120000 - 20000 = 100000. Calcular_Ispt reads
        ' decTotIng, so the taxable amount is placed there for the call and the total is restored
        ' afterwards; decUnit then holds the yearly tax net of subsidy.
        decIngGra = decTotIng - decIngExe
        decTotIngAnt = decTotIng
        decTotIng = decIngGra
        Calcular_Ispt()
        decTotIsptAno = decUnit
        decTotIng = decTotIngAnt
        'modificar variable global para bd reportes
        mDecIsptAnual = decUnit
        ' Tax actually withheld: extended amounts of type "1" rows whose position is the tax
        ' concept modCveIspt.
        strSum = "SELECT SUM(NomNom_Ext) " & _
                 "FROM NomNom " & _
                 "WHERE NomNom_Emp = @Emp AND " & _
                       "NomNom_Tip = " & PreparaStr("1") & " AND " & _
                       "NomNom_Pos = @Pos AND " & _
                       "NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        cmdSum.Parameters.AddWithValue("@Emp", mStrCveEmp.Trim)
        cmdSum.Parameters.AddWithValue("@Pos", modCveIspt)
        Try
            decIspt = cmdSum.ExecuteScalar
        Catch ex As Exception
            decIspt = 0
        End Try
        mDecIspt = decIspt
        ' Fixed amounts of all type "1" rows, with no position filter, kept as the employee
        ' subsidy.
        strSum = "SELECT SUM(NomNom_Fij) " & _
                 "FROM NomNom " & _
                 "WHERE NomNom_Emp = @Emp AND " & _
                       "NomNom_Tip = " & PreparaStr("1") & " AND " & _
                       "NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        cmdSum.Parameters.AddWithValue("@Emp", mStrCveEmp.Trim)
        Try
            decSubEmp = cmdSum.ExecuteScalar
        Catch ex As Exception
            decSubEmp = 0
        End Try
        mDecSubEmp = decSubEmp
        cnnBDNom.Close()
        cnnBDNom.Dispose()
    End Sub
    '*********************  Iniciar Calculo de Ispt *************************
    Private Sub Carga_TablaIspt()
        ' Loads bracket table "12" from vwTab into dasTab and davTab, ordered by lower limit so
        ' that Leer_Ispt meets the lowest bracket first. A load error is only shown in a message
        ' box.
        strTabIspt = "12"
        Try
            cnnBDNomTab.ConnectionString = modstrcnnBDNom
            cnnBDNomTab.Open()
            strTab = "SELECT * FROM vwTab" & _
                    " WHERE aTab = " & PreparaStr(strTabIspt) & _
                    " ORDER BY aInf"
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDNomTab)
            dasTab = New DataSet
            dapTab.Fill(dasTab, "tblTab")
            datTab = dasTab.Tables("tblTab")
            If Not dasTab Is Nothing Then
                davTab = New DataView
                davTab = dasTab.Tables("tblTab").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapTab.Dispose()
            dasTab.Dispose()
            cnnBDNomTab.Close()
            cnnBDNomTab.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Applies the bracket found by Leer_Ispt to decTotIng: tax = (income - lower limit) * rate /
    ''' 100 + fixed fee, rounded to cents, and the subsidy decSubFij is then set against it. E.g.
    ''' income 10000, lower limit 8000, rate 10 and fee 500 give 700; a subsidy of 900 leaves tax 0
    ''' and decSubPag 200, while a subsidy of 300 leaves tax 400 and decSubPag 0.
    ''' </summary>
    Private Sub Calcular_Ispt()
        Leer_Ispt()
        decUnit = (((decTotIng - decLimInf) * (decPorc / 100)) + decFij)
        decUnit = Math.Round(decUnit, 2)

        If decUnit < decSubFij Then
            decSubPag = decSubFij - decUnit
            decSubPag = Math.Round(decSubPag, 2)
            decUnit = 0
        Else
            decSubPag = 0
            decUnit = decUnit - decSubFij
            decUnit = Math.Round(decUnit, 2)
        End If
    End Sub
    Private Sub Leer_Ispt()
        ' Picks the first row, in aInf order, whose upper limit aSup is at or above decTotIng. An
        ' empty table leaves every field untouched. With income above every aSup, fee and rate
        ' stay 0, so Calcular_Ispt yields 0 before the subsidy. A row that fails to convert is
        ' skipped silently.
        If davTab.Count > 0 Then
            decFij = 0
            decPorc = 0
            For intJ = 0 To davTab.Count - 1
                Try
                    dr2 = dasTab.Tables("tblTab").Rows(intJ)
                    If decTotIng <= CDec(dr2("aSup")) Then
                        decLimInf = dr2("aInf")
                        decLimSup = dr2("aSup")
                        decFij = dr2("aFij")
                        decPorc = dr2("aPor")
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next

        End If
    End Sub
    '*********************  Fin Calculo de Ispt ****************************
    Private Sub Verificar_Folio()
        ' Only payroll type 2 is affected: toolbar button 8 is enabled exactly when a folio
        ' exists, and other types leave the button as it is.
        If bolExisteFolNom = True Then
            Select Case modTipNom
                Case 2
                    tbaPrincipal.Buttons(8).Enabled = True
            End Select
        Else
            Select Case modTipNom
                Case 2
                    tbaPrincipal.Buttons(8).Enabled = False
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Builds grid lines for every employee in davEmp. Income row k and deduction row k share one
    ''' line, so the longer of the two lists sets how many lines an employee gets.
    ''' </summary>
    Private Sub Cargar_Nomina()
        Crear_davNom()
        ' Eight connections are opened before the loop and closed only after it, so they stay open
        ' across every per-employee call.
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()
        cnnBDNomClaCon.ConnectionString = modstrcnnBDNom
        cnnBDNomClaCon.Open()
        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()
        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()
        cnnBDNomGpo.ConnectionString = modstrcnnBDNom
        cnnBDNomGpo.Open()
        cnnBDNomIngr.ConnectionString = modstrcnnBDNom
        cnnBDNomIngr.Open()
        cnnBDNomEgre.ConnectionString = modstrcnnBDNom
        cnnBDNomEgre.Open()
        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()
        ' intMax must hold the employee count before Parametros_ProgressBar runs, and the bar
        ' steps once per employee. intCri is saved here and put back after the loop, so changes
        ' made during the loop do not outlast it.
        intMax = davEmp.Count
        Parametros_ProgressBar()
        intCriAnt = intCri
        For intI = 0 To davEmp.Count - 1
            PBar1.PerformStep()
            ' The grid's current row follows the loop, and the employee's key and name are read
            ' through that row.
            grdEmp.CurrentRowIndex = intI
            Try
                strClave = davEmp(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
                strNomc = davEmp(grdEmp.CurrentRowIndex)("aNomc").ToString.Trim
                Leer_Emp()
                Carga_davIngr()
                Carga_ConIngr()
                Carga_davEgre()
                Carga_ConEgre()
                ' Example: 3 incomes and 2 deductions run the income loop three times, and the
                ' third line gets blank deduction fields. Equal counts, including zero, take the
                ' deduction branch.
                If davIngr.Count > davEgre.Count Then

                    For intIngr = 0 To davIngr.Count - 1
                        Try
                            dr1 = dasIngr.Tables("tabIngr").Rows(intIngr)
                            Try
                                strConI = dr1("aPos")
                                strNconI = dr1("aDcon")
                                decCanI = dr1("aCan")
                                strUnidI = dr1("aUni")
                                ' strCveCon is shared with Calcular_IsptRetCau, so it is saved,
                                ' set to "0" for Leer_Con and then restored. The unit that
                                ' Leer_Con leaves in strUniCon replaces the row's aUni.
                                strCveConAnt = strCveCon
                                strCveCon = "0"
                                Leer_Con()
                                strUnidI = strUniCon
                                strCveCon = strCveConAnt
                                ' Unit value is extended amount over quantity, e.g. 1500 / 3 =
                                ' 500; a zero quantity keeps the extended amount to avoid dividing
                                ' by zero.
                                If decCanI = 0 Then
                                    decUniI = dr1("aExt")
                                Else
                                    decUniI = dr1("aExt") / decCanI
                                End If
                                decExtI = dr1("aExt")
                                decExe = dr1("aExe")
                                ' Past the end of the deductions, the deduction half of the line
                                ' is cleared so that the previous row's values are not repeated.
                                If intIngr > davEgre.Count - 1 Then
                                    strConE = ""
                                    strNconE = ""
                                    decCanE = 0
                                    strUnidE = ""
                                    decUniE = 0
                                    decExtE = 0
                                    decSub = 0
                                Else
                                    dr2 = dasEgre.Tables("tabEgre").Rows(intIngr)
                                    strConE = dr2("aPos")
                                    strNconE = dr2("aDcon")
                                    decCanE = dr2("aCan")
                                    strUnidE = dr2("aUni")


                                    If decCanE = 0 Then
                                        decUniE = dr2("aExt")
                                    Else
                                        decUniE = dr2("aExt") / decCanE
                                    End If
                                    decExtE = dr2("aExt")
                                    ' Only the deduction whose position is the tax concept carries
                                    ' its aSub value; any other deduction shows 0.
                                    If modCveIspt = strConE Then
                                        decSub = dr2("aSub")
                                    Else
                                        decSub = 0
                                    End If
                                End If
                                ' Registrar_EnGrid takes its values from the shared fields set
                                ' above, not from parameters.
                                Registrar_EnGrid()
                            Catch ex As Exception
                                ' The inner handler catches field conversion errors and the outer
                                ' one catches row access errors. Either one shows a message, and
                                ' the loop moves on to the next row.
                                MessageBox.Show(ex.Message)
                            End Try
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    Next
                Else
                    For intEgre = 0 To davEgre.Count - 1
                        Try
                            dr1 = dasEgre.Tables("tabEgre").Rows(intEgre)
                            Try
                                strConE = dr1("aPos")
                                strNconE = dr1("aDcon")
                                decCanE = dr1("aCan")
                                strUnidE = dr1("aUni")
                                If decCanE = 0 Then
                                    decUniE = dr1("aExt")
                                Else
                                    decUniE = dr1("aExt") / decCanE
                                End If
                                decExtE = dr1("aExt")
                                If modCveIspt = strConE Then
                                    decSub = dr1("aSub")
                                Else
                                    decSub = 0
                                End If
                                ' Mirror of the income-driven branch: past the last income the
                                ' income half is blank; otherwise its unit also comes from
                                ' Leer_Con.
                                If intEgre > davIngr.Count - 1 Then
                                    strConI = ""
                                    strNconI = ""
                                    decCanI = 0
                                    strUnidI = ""
                                    decUniI = 0
                                    decExtI = 0
                                    decExe = 0
                                Else
                                    dr2 = dasIngr.Tables("tabIngr").Rows(intEgre)
                                    strConI = dr2("aPos")
                                    strNconI = dr2("aDcon")
                                    decCanI = dr2("aCan")
                                    strUnidI = dr1("aUni")
                                    strCveConAnt = strCveCon
                                    strCveCon = "0"
                                    Leer_Con()
                                    strUnidI = strUniCon
                                    strCveCon = strCveConAnt
                                    If decCanI = 0 Then
                                        decUniI = dr2("aExt")
                                    Else
                                        decUniI = dr2("aExt") / decCanI
                                    End If

                                    decExtI = dr2("aExt")
                                    decExe = dr2("aExe")
                                End If
                                Registrar_EnGrid()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    Next intEgre
                End If
            Catch ex As Exception
                ' An error for one employee is reported, and the loop continues with the next
                ' employee.
                MessageBox.Show(ex.Message)
            End Try
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
            ' Advances the current row; after the last employee it points one row past the end.
            grdEmp.CurrentRowIndex = intI + 1
        Next intI
        intCri = intCriAnt
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        cnnBDNomClaCon.Close()
        cnnBDNomClaCon.Dispose()
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        cnnBDNomGpo.Close()
        cnnBDNomGpo.Dispose()
        cnnBDNomIngr.Close()
        cnnBDNomIngr.Dispose()
        cnnBDNomEgre.Close()
        cnnBDNomEgre.Dispose()
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
        PBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Income-only variant of Cargar_Nomina: each line carries one income row, the deduction half
    ''' is always blank, and the unit is taken straight from aUni without calling Leer_Con.
    ''' </summary>
    Private Sub Cargar_NominaCp()
        Crear_davNom()
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()
        cnnBDNomClaCon.ConnectionString = modstrcnnBDNom
        cnnBDNomClaCon.Open()
        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()
        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()
        cnnBDNomGpo.ConnectionString = modstrcnnBDNom
        cnnBDNomGpo.Open()
        cnnBDNomIngr.ConnectionString = modstrcnnBDNom
        cnnBDNomIngr.Open()
        cnnBDNomEgre.ConnectionString = modstrcnnBDNom
        cnnBDNomEgre.Open()
        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()

        intMax = davEmp.Count
        Parametros_ProgressBar()
        intCriAnt = intCri
        For intI = 0 To davEmp.Count - 1
            grdEmp.CurrentRowIndex = intI
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
            PBar1.PerformStep()
            Try
                Try
                    ' A missing key or name becomes an empty string instead of aborting the
                    ' employee.
                    strClave = davEmp(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
                Catch ex As Exception
                    strClave = ""
                End Try
                Try
                    strNomc = davEmp(grdEmp.CurrentRowIndex)("aNomc").ToString.Trim
                Catch ex As Exception
                    strNomc = ""
                End Try
                Leer_Emp()
                Carga_davIngr()
                Carga_ConIngr()
                For intIngr = 0 To davIngr.Count - 1
                    Try
                        dr1 = dasIngr.Tables("tabIngr").Rows(intIngr)
                        Try
                            strConI = dr1("aPos")
                            strNconI = dr1("aDcon")
                            decCanI = dr1("aCan")
                            strUnidI = dr1("aUni")
                            If decCanI = 0 Then
                                decUniI = dr1("aExt")
                            Else
                                decUniI = dr1("aExt") / decCanI
                            End If
                            decExtI = dr1("aExt")
                            decExe = dr1("aExe")
                            strConE = ""
                            strNconE = ""
                            decCanE = 0
                            strUnidE = ""
                            decUniE = 0
                            decExtE = 0
                            decSub = 0
                            Registrar_EnGrid()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
            grdEmp.CurrentRowIndex = intI + 1
        Next intI
        ' After the loop, the grid returns to its first row and selects it, unless it has no
        ' current row.
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
        intCri = intCriAnt
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        cnnBDNomClaCon.Close()
        cnnBDNomClaCon.Dispose()
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        cnnBDNomGpo.Close()
        cnnBDNomGpo.Dispose()
        cnnBDNomIngr.Close()
        cnnBDNomIngr.Dispose()
        cnnBDNomEgre.Close()
        cnnBDNomEgre.Dispose()
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
        PBar1.Visible = False
    End Sub
End Class
