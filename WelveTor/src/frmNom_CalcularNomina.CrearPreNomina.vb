' Builds pre-payroll entries for each row of a loaded employee view, in three variants that follow
' the same path: load the view, bind it to a grid, open the form's shared connections, walk the
' rows through the grid's current-row index, then close every connection in a Finally block. For
' each employee whose bolPre flag is False, the loop writes concept and amount values into form
' controls and fields and then calls Registrar_PreNomina. It then calls Grabar_Nomina once for
' that employee and resets the per-employee state. Neither routine takes arguments, so those
' controls and fields are the only way values reach them. Crear_PreNominaReloj reads up to ten
' concept slots per row and Crear_PreNomina up to four. Crear_PreNominaVales instead computes one
' voucher amount as a percentage of three summed amounts.
Imports System.Data.SqlClient

Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads davNomPro2 through Carga_NomProt2 and Carga_NomProtReloj and reads up to ten
    ''' concept/amount slots per employee. Every non-empty slot is registered whatever strCmbTip
    ''' holds. Unlike the two methods below, it leaves bolNomProt unchanged.
    ''' </summary>
    Private Sub Crear_PreNominaReloj()
        Carga_NomProt2()
        Carga_NomProtReloj()
        modDataView = davNomPro2
        Me.grdNomPro.DataSource = modDataView
        ' intMax gets the row count before Parametros_ProgressBar runs. The loop then calls
        ' PerformStep once per row.
        intMax = davNomPro2.Count
        ' Rows are read through grdNomPro2.CurrentRowIndex rather than the loop counter, so this
        ' must start at 0 for the first iteration to read the first row.
        Me.grdNomPro2.CurrentRowIndex = 0
        Parametros_ProgressBar()
        intKemp = 0
        ' Every connection is opened once before the loop and stays open for all employees. They
        ' are closed once the loop ends, whether it finishes or stops early.
        Try
        cnnBDNomCdx.ConnectionString = modstrcnnBDNom
        cnnBDNomCdx.Open()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()
        cnnBDNomEmp2.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp2.Open()
        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()
        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()
        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()
        cnnBDNomGpo.ConnectionString = modstrcnnBDNom
        cnnBDNomGpo.Open()
        cnnBDNomFol.ConnectionString = modstrcnnBDNom
        cnnBDNomFol.Open()
        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()
        cnnBDNomPre2.ConnectionString = modstrcnnBDNom
        cnnBDNomPre2.Open()
        cnnBDNomCxp.ConnectionString = modstrcnnBDNom
        cnnBDNomCxp.Open()
        cnnBDNomCxc.ConnectionString = modstrcnnBDNom
        cnnBDNomCxc.Open()
        cnnBDNomAho.ConnectionString = modstrcnnBDNom
        cnnBDNomAho.Open()
        cnnBDNomPre.ConnectionString = modstrcnnBDNom
        cnnBDNomPre.Open()
        cnnBDNomCxc2.ConnectionString = modstrcnnBDNom
        cnnBDNomCxc2.Open()
        cnnBDNomCon2.ConnectionString = modstrcnnBDNom
        cnnBDNomCon2.Open()
        ' intNom only counts iterations. The grid's current row stays aligned with it because each
        ' pass ends by setting CurrentRowIndex to intNom + 1.
        For intNom = 0 To davNomPro2.Count - 1
            PBar1.PerformStep()
            Me.txtEmp.Text = Trim(davNomPro2(grdNomPro2.CurrentRowIndex)("aEmp").ToString())
            ' When bolPre is True the row registers and saves nothing, but the grid is still
            ' advanced at the end of the pass.
            If bolPre = False Then
                ' bolIng is reset for each employee, so whether Grabar_Nomina runs depends only on
                ' this row's slots.
                bolIng = False
                ' Slot N pairs column aConN with aCanN. If either read throws, for example on a
                ' missing column or a null amount (CDec of DBNull raises an exception), the slot
                ' is treated as empty. That means a concept whose amount is null is dropped too.
                For intJ = 0 To 9
                    Select Case intJ
                        Case 0
                            Try
                                strConIngDed = Trim(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCon0").ToString)
                                decCanIngDed = CDec(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCan0"))
                            Catch ex As Exception
                                strConIngDed = ""
                                decCanIngDed = 0
                            End Try
                        Case 1
                            Try
                                strConIngDed = Trim(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCon1").ToString)
                                decCanIngDed = CDec(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCan1"))
                            Catch ex As Exception
                                strConIngDed = ""
                                decCanIngDed = 0
                            End Try
                        Case 2
                            Try
                                strConIngDed = Trim(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCon2").ToString)
                                decCanIngDed = CDec(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCan2"))
                            Catch ex As Exception
                                strConIngDed = ""
                                decCanIngDed = 0
                            End Try
                        Case 3
                            Try
                                strConIngDed = Trim(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCon3").ToString)
                                decCanIngDed = CDec(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCan3"))
                            Catch ex As Exception
                                strConIngDed = ""
                                decCanIngDed = 0
                            End Try
                        Case 4
                            Try
                                strConIngDed = Trim(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCon4").ToString)
                                decCanIngDed = CDec(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCan4"))
                            Catch ex As Exception
                                strConIngDed = ""
                                decCanIngDed = 0
                            End Try
                        Case 5
                            Try
                                strConIngDed = Trim(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCon5").ToString)
                                decCanIngDed = CDec(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCan5"))
                            Catch ex As Exception
                                strConIngDed = ""
                                decCanIngDed = 0
                            End Try
                        Case 6
                            Try
                                strConIngDed = Trim(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCon6").ToString)
                                decCanIngDed = CDec(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCan6"))
                            Catch ex As Exception
                                strConIngDed = ""
                                decCanIngDed = 0
                            End Try
                        Case 7
                            Try
                                strConIngDed = Trim(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCon7").ToString)
                                decCanIngDed = CDec(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCan7"))
                            Catch ex As Exception
                                strConIngDed = ""
                                decCanIngDed = 0
                            End Try
                        Case 8
                            Try
                                strConIngDed = Trim(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCon8").ToString)
                                decCanIngDed = CDec(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCan8"))
                            Catch ex As Exception
                                strConIngDed = ""
                                decCanIngDed = 0
                            End Try
                        Case 9
                            Try
                                strConIngDed = Trim(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCon9").ToString)
                                decCanIngDed = CDec(davNomPro2(Me.grdNomPro2.CurrentRowIndex)("aCan9"))
                            Catch ex As Exception
                                strConIngDed = ""
                                decCanIngDed = 0
                            End Try
                    End Select
                    ' Empty slots are skipped, so a row whose ten concepts are all blank leaves
                    ' bolIng False and produces no save.
                    If strConIngDed <> "" Then
                        bolIng = True
                        txtCon.Text = strConIngDed
                        ' The display uses thousands separators and two decimals, for example
                        ' 1234.5 shows as "1,234.50".
                        txtCan.Text = Format(decCanIngDed, "#,##0.00")
                        decCan = decCanIngDed
                        ' Math.Round with two digits uses round-half-to-even by default, so 2.345
                        ' becomes 2.34 and 2.355 becomes 2.36.
                        decCan = Math.Round(decCan, 2)
                        ' Only when strCmbTip is "0" and the concept equals modCveOrd are both
                        ' decCantOrd and decCanOrd set to the rounded amount. The "1" branch does
                        ' nothing here.
                        Select Case strCmbTip
                            Case "0"
                                If txtCon.Text = modCveOrd Then
                                    decCantOrd = decCan
                                    decCanOrd = decCan
                                End If
                            Case "1"
                        End Select
                        ' Called for every non-empty slot after the fields above are filled,
                        ' because Registrar_PreNomina receives its values only through them.
                        Registrar_PreNomina()
                    End If
                    ' Assigned after Registrar_PreNomina and even for empty slots. During the next
                    ' slot's call it therefore holds the previous slot's concept, and after the
                    ' loop it holds the tenth slot's value, possibly "".
                    strPosOrd = strConIngDed
                Next
                ' The employee is saved once, after all slots are registered. The reset calls come
                ' after Grabar_Nomina so that whatever they clear is still in place while the save
                ' runs.
                If bolIng = True Then
                    cmbTip.SelectedIndex = 1
                    Grabar_Nomina()
                    Inicializa_RegEmp()
                    Inicializa_RegPago()
                    Inicializa_Totales()
                    Carga_FormatoCdx()
                    bolNuevoCdx = True
                    bolNvo = True
                    Me.txtEmp.Enabled = True
                    Me.txtEmp.Focus()
                End If
            End If
            ' Moves the grid to the next row, which is the row the next iteration reads.
            grdNomPro2.UnSelect(grdNomPro2.CurrentRowIndex)
            grdNomPro2.CurrentRowIndex = intNom + 1
        Next
        Finally
        ' Each connection is closed and disposed once the loop ends, whether it finishes or stops early.
        cnnBDNomCdx.Close()
        cnnBDNomCdx.Dispose()
        cnnBDNom.Close()
        cnnBDNom.Dispose()
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        cnnBDNomEmp2.Close()
        cnnBDNomEmp2.Dispose()
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        cnnBDNomGpo.Close()
        cnnBDNomGpo.Dispose()
        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()
        cnnBDNomFol.Close()
        cnnBDNomFol.Dispose()
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
        cnnBDNomPre2.Close()
        cnnBDNomPre2.Dispose()
        cnnBDNomCxp.Close()
        cnnBDNomCxp.Dispose()
        cnnBDNomCxc.Close()
        cnnBDNomCxc.Dispose()
        cnnBDNomAho.Close()
        cnnBDNomAho.Dispose()
        cnnBDNomPre.Close()
        cnnBDNomPre.Dispose()
        cnnBDNomCxc2.Close()
        cnnBDNomCxc2.Dispose()
        cnnBDNomCon2.Close()
        cnnBDNomCon2.Dispose()
        End Try
        ' Sits after the Finally block, so it runs only when the loop ends without an exception.
        ' If the loop throws, the connections are still closed but the bar is not hidden.
        Me.PBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Same flow over davNomPro with four concept slots per row. A slot is registered only when
    ''' strCmbTip is "0", and registering the modCveOrd concept also triggers
    ''' Verificar_CompensacionAutomatica.
    ''' </summary>
    Private Sub Crear_PreNomina()
        Carga_NomProt()
        modDataView = davNomPro
        davNomPro = modDataView
        grdNomPro.DataSource = modDataView
        ' The count feeds both the progress bar setup and the loop bound.
        intMax = davNomPro.Count()
        grdNomPro.CurrentRowIndex = 0
        Parametros_ProgressBar()
        intKemp = 0
        Try
        cnnBDNomCdx.ConnectionString = modstrcnnBDNom
        cnnBDNomCdx.Open()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()
        cnnBDNomEmp2.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp2.Open()
        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()
        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()
        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()
        cnnBDNomGpo.ConnectionString = modstrcnnBDNom
        cnnBDNomGpo.Open()
        cnnBDNomFol.ConnectionString = modstrcnnBDNom
        cnnBDNomFol.Open()
        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()
        cnnBDNomPre2.ConnectionString = modstrcnnBDNom
        cnnBDNomPre2.Open()
        cnnBDNomCxp.ConnectionString = modstrcnnBDNom
        cnnBDNomCxp.Open()
        cnnBDNomCxc.ConnectionString = modstrcnnBDNom
        cnnBDNomCxc.Open()
        cnnBDNomAho.ConnectionString = modstrcnnBDNom
        cnnBDNomAho.Open()
        cnnBDNomPre.ConnectionString = modstrcnnBDNom
        cnnBDNomPre.Open()
        cnnBDNomCxc2.ConnectionString = modstrcnnBDNom
        cnnBDNomCxc2.Open()
        cnnBDNomCon2.ConnectionString = modstrcnnBDNom
        cnnBDNomCon2.Open()
        ' bolNomProt is True only while the employee loop runs. The Finally block resets it, so it
        ' is False again even if a row throws.
        bolNomProt = True
        For intNom = 0 To davNomPro.Count - 1
            PBar1.PerformStep()
            Me.txtEmp.Text = Trim(davNomPro(grdNomPro.CurrentRowIndex)("aEmp").ToString())
            If bolPre = False Then
                bolIng = False
                ' Slots 0 to 3 pair aConN with aCanN. A read that throws makes the slot empty,
                ' exactly as in the ten-slot version.
                For intJ = 0 To 3
                    Select Case intJ
                        Case 0
                            Try
                                strConIngDed = Trim(davNomPro(Me.grdNomPro.CurrentRowIndex)("aCon0").ToString)
                                decCanIngDed = CDec(davNomPro(Me.grdNomPro.CurrentRowIndex)("aCan0"))
                            Catch ex As Exception
                                strConIngDed = ""
                                decCanIngDed = 0
                            End Try
                        Case 1
                            Try
                                strConIngDed = Trim(davNomPro(Me.grdNomPro.CurrentRowIndex)("aCon1").ToString)
                                decCanIngDed = CDec(davNomPro(Me.grdNomPro.CurrentRowIndex)("aCan1"))
                            Catch ex As Exception
                                strConIngDed = ""
                                decCanIngDed = 0
                            End Try
                        Case 2
                            Try
                                strConIngDed = Trim(davNomPro(Me.grdNomPro.CurrentRowIndex)("aCon2").ToString)
                                decCanIngDed = CDec(davNomPro(Me.grdNomPro.CurrentRowIndex)("aCan2"))
                            Catch ex As Exception
                                strConIngDed = ""
                                decCanIngDed = 0
                            End Try
                        Case 3
                            Try
                                strConIngDed = Trim(davNomPro(Me.grdNomPro.CurrentRowIndex)("aCon3").ToString)
                                decCanIngDed = CDec(davNomPro(Me.grdNomPro.CurrentRowIndex)("aCan3"))
                            Catch ex As Exception
                                strConIngDed = ""
                                decCanIngDed = 0
                            End Try
                    End Select
                    If strConIngDed <> "" Then
                        bolIng = True
                        txtCon.Text = strConIngDed
                        txtCan.Text = Format(decCanIngDed, "#,##0.00")
                        decCan = decCanIngDed
                        decCan = Math.Round(decCan, 2)
                        ' Here registration sits inside the "0" branch. When strCmbTip is "1", no
                        ' slot is registered, yet bolIng is still True and Grabar_Nomina still
                        ' runs for the employee.
                        Select Case strCmbTip
                            Case "0"
                                ' The ordinary-concept amounts are captured before
                                ' Registrar_PreNomina, so the call and the check after it both see
                                ' the current employee's value.
                                If txtCon.Text = modCveOrd Then
                                    decCantOrd = decCan
                                    decCanOrd = decCan
                                End If
                                Registrar_PreNomina()
                                ' The compensation check runs right after the modCveOrd concept is
                                ' registered, once per employee whose row contains that concept.
                                If strConIngDed = modCveOrd Then
                                    Verificar_CompensacionAutomatica()
                                End If
                            Case "1"
                        End Select
                    End If
                    ' Holds the previous slot's concept during the next slot's processing, and the
                    ' fourth slot's value after the loop.
                    strPosOrd = strConIngDed
                Next
                If bolIng = True Then
                    cmbTip.SelectedIndex = 1
                    Grabar_Nomina()
                    Inicializa_RegEmp()
                    Inicializa_RegPago()
                    Inicializa_Totales()
                    Carga_FormatoCdx()
                    bolNuevoCdx = True
                    bolNvo = True
                    Me.txtEmp.Enabled = True
                    Me.txtEmp.Focus()
                End If
            End If
            grdNomPro.UnSelect(grdNomPro.CurrentRowIndex)
            grdNomPro.CurrentRowIndex = intNom + 1
        Next
        Finally
        ' Reset first in Finally, ahead of the connection cleanup.
        bolNomProt = False
        cnnBDNomCdx.Close()
        cnnBDNomCdx.Dispose()
        cnnBDNom.Close()
        cnnBDNom.Dispose()
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        cnnBDNomEmp2.Close()
        cnnBDNomEmp2.Dispose()
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        cnnBDNomGpo.Close()
        cnnBDNomGpo.Dispose()
        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()
        cnnBDNomFol.Close()
        cnnBDNomFol.Dispose()
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
        cnnBDNomPre2.Close()
        cnnBDNomPre2.Dispose()
        cnnBDNomCxp.Close()
        cnnBDNomCxp.Dispose()
        cnnBDNomCxc.Close()
        cnnBDNomCxc.Dispose()
        cnnBDNomAho.Close()
        cnnBDNomAho.Dispose()
        cnnBDNomPre.Close()
        cnnBDNomPre.Dispose()
        cnnBDNomCxc2.Close()
        cnnBDNomCxc2.Dispose()
        cnnBDNomCon2.Close()
        cnnBDNomCon2.Dispose()
        End Try
        ' Reached only when the loop completes without an exception.
        Me.PBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Uses the same rows as Crear_PreNomina but registers a single fixed concept per employee. Its
    ''' unit value is a percentage of the employee's summed amounts for three concept codes under
    ''' folio modClaveNomVales.
    ''' </summary>
    Private Sub Crear_PreNominaVales()
        Carga_NomProt()
        modDataView = davNomPro
        davNomPro = modDataView
        grdNomPro.DataSource = modDataView
        intMax = davNomPro.Count()
        grdNomPro.CurrentRowIndex = 0
        Parametros_ProgressBar()
        intKemp = 0
        Try
        cnnBDNomCdx.ConnectionString = modstrcnnBDNom
        cnnBDNomCdx.Open()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()
        cnnBDNomEmp2.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp2.Open()
        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()
        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()
        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()
        cnnBDNomGpo.ConnectionString = modstrcnnBDNom
        cnnBDNomGpo.Open()
        cnnBDNomFol.ConnectionString = modstrcnnBDNom
        cnnBDNomFol.Open()
        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()
        cnnBDNomPre2.ConnectionString = modstrcnnBDNom
        cnnBDNomPre2.Open()
        cnnBDNomCxp.ConnectionString = modstrcnnBDNom
        cnnBDNomCxp.Open()
        cnnBDNomCxc.ConnectionString = modstrcnnBDNom
        cnnBDNomCxc.Open()
        cnnBDNomAho.ConnectionString = modstrcnnBDNom
        cnnBDNomAho.Open()
        cnnBDNomPre.ConnectionString = modstrcnnBDNom
        cnnBDNomPre.Open()
        cnnBDNomCxc2.ConnectionString = modstrcnnBDNom
        cnnBDNomCxc2.Open()
        cnnBDNomCon2.ConnectionString = modstrcnnBDNom
        cnnBDNomCon2.Open()
        ' cnnBDNomSum is opened only by this method, carries the three SUM queries, and is closed
        ' at the end of the Finally block.
        cnnBDNomSum.ConnectionString = modstrcnnBDNom
        cnnBDNomSum.Open()
        bolNomProt = True
        For intNom = 0 To davNomPro.Count - 1
            PBar1.PerformStep()
            Me.txtEmp.Text = Trim(davNomPro(Me.grdNomPro.CurrentRowIndex)("aEmp").ToString())
            If Me.bolPre = False Then
                Me.bolIng = False
                ' The same fixed concept code is used for every employee.
                Me.strConIngDed = "28"
                ' SUM over no matching rows returns NULL, which ExecuteScalar gives back as
                ' DBNull. CDec then throws InvalidCastException, and the Catch turns that into 0,
                ' so an employee with no entries adds nothing.
                Me.strSum = "SELECT SUM(aExt) FROM vwNom WHERE aEmp = @aEmp AND aTip = @aTip AND aPos = @aPos AND aFolNom = @aFolNom"
                ' Each query builds a new SqlCommand with its own parameters, so the previous
                ' command's parameters are not reused. The employee key comes from txtEmp, which
                ' the loop has just filled.
                Me.cmdSum = New SqlCommand(strSum, cnnBDNomSum)
                cmdSum.Parameters.AddWithValue("@aEmp", txtEmp.Text.Trim)
                cmdSum.Parameters.AddWithValue("@aTip", "0")
                cmdSum.Parameters.AddWithValue("@aPos", modCveOrd)
                cmdSum.Parameters.AddWithValue("@aFolNom", modClaveNomVales)
                Try
                    decOrd = CDec(cmdSum.ExecuteScalar)
                Catch ex As InvalidCastException
                    decOrd = 0
                End Try
                ' Same query with aPos bound to modCveSep. Only the position parameter differs
                ' between the three sums.
                Me.strSum = "SELECT SUM(aExt) FROM vwNom WHERE aEmp = @aEmp AND aTip = @aTip AND aPos = @aPos AND aFolNom = @aFolNom"
                Me.cmdSum = New SqlCommand(strSum, cnnBDNomSum)
                cmdSum.Parameters.AddWithValue("@aEmp", txtEmp.Text.Trim)
                cmdSum.Parameters.AddWithValue("@aTip", "0")
                cmdSum.Parameters.AddWithValue("@aPos", modCveSep)
                cmdSum.Parameters.AddWithValue("@aFolNom", modClaveNomVales)
                Try
                    decSep = CDec(cmdSum.ExecuteScalar)
                Catch ex As InvalidCastException
                    decSep = 0
                End Try
                ' The third sum binds aPos to modCveVac and, like the other two, falls back to 0
                ' when no rows match.
                Me.strSum = "SELECT SUM(aExt) FROM vwNom WHERE aEmp = @aEmp AND aTip = @aTip AND aPos = @aPos AND aFolNom = @aFolNom"
                Me.cmdSum = New SqlCommand(strSum, cnnBDNomSum)
                cmdSum.Parameters.AddWithValue("@aEmp", txtEmp.Text.Trim)
                cmdSum.Parameters.AddWithValue("@aTip", "0")
                cmdSum.Parameters.AddWithValue("@aPos", modCveVac)
                cmdSum.Parameters.AddWithValue("@aFolNom", modClaveNomVales)
                Try
                    decVac = CDec(cmdSum.ExecuteScalar)
                Catch ex As InvalidCastException
                    decVac = 0
                End Try
                ' Example: ordinary 1000, modCveSep amount 200 and modCveVac amount 300 give
                ' decSum = 1500.
                decSum = decOrd + decSep + decVac
                ' mPorcValeDesp is a percentage, hence the division by 100. At 10 percent, a
                ' decSum of 1500 gives decVales = 150.
                decVales = (mPorcValeDesp / 100) * decSum
                ' Set unconditionally, so every employee with bolPre False gets a registered
                ' concept and a save, even when decVales is 0.
                bolIng = True
                Me.txtCon.Text = strConIngDed
                ' The quantity is 0 and the computed amount goes to the unit field, so txtCan
                ' shows "0.00" while txtUnit shows the voucher value.
                txtCan.Text = Format(0, "#,##0.00")
                txtUnit.Text = Format(decVales, "#,##0.00")
                decCan = 0
                decUnit = decVales
                ' Rounded to two decimals with round-half-to-even after txtUnit is formatted, so
                ' the stored unit value can differ from the displayed text only in that rounding.
                decUnit = Math.Round(decUnit, 2)
                Registrar_PreNomina()
                Me.strPosOrd = strConIngDed
                ' Always True at this point, so Grabar_Nomina runs once for each employee whose
                ' bolPre is False. Unlike the other two methods, cmbTip is not changed before the
                ' save.
                If Me.bolIng = True Then
                    Grabar_Nomina()
                    Inicializa_RegEmp()
                    Inicializa_RegPago()
                    Inicializa_Totales()
                    Carga_FormatoCdx()
                    bolNuevoCdx = True
                    bolNvo = True
                    Me.txtEmp.Enabled = True
                    Me.txtEmp.Focus()
                End If
            End If
            grdNomPro.UnSelect(grdNomPro.CurrentRowIndex)
            grdNomPro.CurrentRowIndex = intNom + 1
        Next
        Finally
        ' Reset first, so bolNomProt is False again even if a query or save in the loop threw.
        bolNomProt = False
        cnnBDNomCdx.Close()
        cnnBDNomCdx.Dispose()
        cnnBDNom.Close()
        cnnBDNom.Dispose()
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        cnnBDNomEmp2.Close()
        cnnBDNomEmp2.Dispose()
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        cnnBDNomGpo.Close()
        cnnBDNomGpo.Dispose()
        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()
        cnnBDNomFol.Close()
        cnnBDNomFol.Dispose()
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
        cnnBDNomPre2.Close()
        cnnBDNomPre2.Dispose()
        cnnBDNomCxp.Close()
        cnnBDNomCxp.Dispose()
        cnnBDNomCxc.Close()
        cnnBDNomCxc.Dispose()
        cnnBDNomAho.Close()
        cnnBDNomAho.Dispose()
        cnnBDNomPre.Close()
        cnnBDNomPre.Dispose()
        cnnBDNomCxc2.Close()
        cnnBDNomCxc2.Dispose()
        cnnBDNomCon2.Close()
        cnnBDNomCon2.Dispose()
        ' Closed last, alongside the connections shared with the other two methods.
        cnnBDNomSum.Close()
        cnnBDNomSum.Dispose()
        End Try
        Me.PBar1.Visible = False
    End Sub

End Class
