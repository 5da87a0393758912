' Partial form code that walks the employee rows of davEmp one at a time and either sums fifteen
' count columns into module totals or builds the payroll listing. Row access goes through
' grdEmp.CurrentRowIndex, not through the loop counter, so each loop sets the cursor to 0 first
' and advances it at the end of every pass. Cargar_Nomina and Cargar_NominaRes pair income row i
' with deduction row i and fill the shared fields (strConI, decExtI, strConE, decSubE and others)
' that Registrar_EnGrid reads. Both call Crear_davNom before any line is registered, and they open
' the connections before loading data and close them afterwards. Carga_ConIngr2 and Carga_ConEgre2
' fill each row's aDCon column with the strDesCon value left by Leer_Con.
Partial Public Class frmNom_ConsultarSubEmp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sums the fifteen columns a1000 through ap1 over every row of davEmp into mod1000 through
    ''' modp1. A cell that fails to convert, such as a DBNull, a missing column or non-numeric text,
    ''' counts as 0. Example: three rows with a500 values 2, DBNull and 1 leave mod500 at 3.
    ''' </summary>
    Private Sub Calcular_TotalBill()
        ' intMax is assigned before Parametros_ProgressBar runs, and the loop then calls
        ' PerformStep once per row.
        intMax = davEmp.Count()
        Parametros_ProgressBar()
        Me.cnnBDNom.ConnectionString = modstrcnnBDNom
        Me.cnnBDNom.Open()

        ' The totals are cleared on every call, so running the method twice does not add onto the
        ' previous sums.
        mod1000 = 0
        mod500 = 0
        mod200 = 0
        mod100 = 0
        mod50 = 0
        mod20 = 0
        mod10 = 0
        mod5 = 0
        mod2 = 0
        mod1 = 0
        modp50 = 0
        modp20 = 0
        modp10 = 0
        modp5 = 0
        modp1 = 0

        ' The loop counter is not used to read rows: every read goes through
        ' grdEmp.CurrentRowIndex, which the loop moves forward at the end of each pass, so the
        ' cursor is set to row 0 first.
        Me.grdEmp.CurrentRowIndex = 0
        For intI = 0 To davEmp.Count() - 1
            PBar1.PerformStep()

            Try
                ' Each column has its own Try, so a bad cell zeroes only its own contribution and
                ' the other fourteen totals still get this row's values. The CType to Decimal
                ' throws on DBNull, which sends that cell to the Catch.
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("a1000"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            mod1000 = mod1000 + decSub

            Try
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("a500"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            mod500 = mod500 + decSub

            Try
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("a200"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            mod200 = mod200 + decSub

            Try
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("a100"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            mod100 = mod100 + decSub

            Try
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("a50"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            mod50 = mod50 + decSub

            Try
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("a20"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            mod20 = mod20 + decSub

            Try
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("a10"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            mod10 = mod10 + decSub

            Try
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("a5"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            mod5 = mod5 + decSub

            Try
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("a2"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            mod2 = mod2 + decSub

            Try
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("a1"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            mod1 = mod1 + decSub

            Try
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("ap50"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            modp50 = modp50 + decSub

            Try
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("ap20"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            modp20 = modp20 + decSub

            Try
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("ap10"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            modp10 = modp10 + decSub

            Try
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("ap5"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            modp5 = modp5 + decSub

            Try
                decSub = CType(davEmp.Item(Me.grdEmp.CurrentRowIndex()).Item("ap1"), Decimal)
            Catch ex As Exception
                decSub = 0
            End Try
            modp1 = modp1 + decSub

            ' Clears the highlight on the row just read. The cursor then moves to intI + 1 so that
            ' it matches the loop index on the next pass. On the last pass it points one past the
            ' final row.
            Me.grdEmp.UnSelect(Me.grdEmp.CurrentRowIndex)
            Me.grdEmp.CurrentRowIndex = Me.intI + 1
        Next

        ' The connection is closed and disposed only after the loop. An exception escaping before
        ' this point would leave it open.
        Me.cnnBDNom.Close()
        Me.cnnBDNom.Dispose()
        Me.PBar1.Visible = False

        ' When the grid reports a current row, the cursor goes back to row 0 and that row is
        ' selected, so the grid ends the method showing its first row.
        If Not Me.grdEmp.CurrentRowIndex = -1 Then
            Me.grdEmp.CurrentRowIndex = 0
            Me.grdEmp.Select(0)
        End If

    End Sub


    Private Sub Verificar_Folio()

    End Sub

    ''' <summary>
    ''' For each employee row, this sets strClave and strNomc, calls Leer_Emp, copies aCla, aPue and
    ''' aDep, loads davIngr and davEgre, and then writes one listing line per index up to the longer
    ''' of the two lists. Example: 3 income rows and 5 deduction rows give 5 calls to
    ''' Registrar_EnGrid, and indices 3 and 4 carry a blank income side.
    ''' </summary>
    Private Sub Cargar_Nomina()

        ' Crear_davNom runs before any Registrar_EnGrid call, so the listing is prepared before
        ' the first line is added.
        Crear_davNom()

        'conexiones a la BD
        Me.cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        ' The four opens sit outside any Try. A failure here leaves the method before the loop,
        ' and any connection already opened stays open.
        Me.cnnBDNomEmp.Open()
        Me.cnnBDNomPue.ConnectionString = modstrcnnBDNom
        Me.cnnBDNomPue.Open()
        Me.cnnBDNomDep.ConnectionString = modstrcnnBDNom
        Me.cnnBDNomDep.Open()
        Me.cnnBDNomCla.ConnectionString = modstrcnnBDNom
        Me.cnnBDNomCla.Open()

        Me.grdEmp.CurrentRowIndex = 0
        intMax = davEmp.Count
        Parametros_ProgressBar()

        ' The field intI is the counter, and the cursor advance after each employee relies on that
        ' same field.
        For Me.intI = 0 To Me.davEmp.Count - 1

            Me.PBar1.PerformStep()

            Try
                ' strClave and strNomc are set before Leer_Emp runs, so that call sees the current
                ' employee's values.
                strClave = Me.davEmp(Me.grdEmp.CurrentRowIndex()).Item("aCve").ToString.Trim
                strNomc = Me.davEmp(Me.grdEmp.CurrentRowIndex()).Item("aNomc").ToString.Trim

                Leer_Emp()

                'Asignar valores del empleado a variables
                strCla = Me.davEmp(Me.grdEmp.CurrentRowIndex()).Item("aCla").ToString.Trim
                strPue = Me.davEmp(Me.grdEmp.CurrentRowIndex()).Item("aPue").ToString.Trim
                strDep = Me.davEmp(Me.grdEmp.CurrentRowIndex()).Item("aDep").ToString.Trim

                'Cargar dataviews y datasets
                Carga_davIngr()
                Carga_davEgre()

                ' The income branch runs only when it has strictly more rows. Equal counts go to
                ' the deduction branch, and if both lists are empty no line is written for this
                ' employee.
                If Me.davIngr.Count > Me.davEgre.Count Then

                    'Ciclo por cada registro del ingreso mayor
                    For intIngr = 0 To Me.davIngr.Count - 1

                        Try
                            ' The row comes from table tabIngr by position, while the loop bound
                            ' is davIngr.Count. The view and the table must therefore hold the
                            ' same rows in the same order.
                            Me.dr1 = Me.dasIngr.Tables("tabIngr").Rows(intIngr)
                            ' A failure while reading the pair, such as a DBNull that cannot
                            ' convert to String or Decimal, shows its message and drops this
                            ' listing row. Only a failure fetching the row reaches the outer handler.
                            Try

                                'Asignación de variables para todos los empleados
                                Me.strConI = Me.dr1.Item("aPos")
                                Me.strNconI = Me.dr1.Item("aNcon")
                                Me.decCanI = Me.dr1.Item("aCan")
                                Me.strUnidI = Me.dr1.Item("aUni")
                                Me.decUniI = Me.dr1.Item("aUnit")
                                Me.decExtI = Me.dr1.Item("aTot")
                                Me.decExtIng = Me.decExtI

                                ' The deduction list is shorter at this index, so the deduction
                                ' side is blanked with empty strings and zeros. Example: with 5
                                ' income rows and 2 deduction rows, indices 2 to 4 get this
                                ' branch.
                                If intIngr > Me.davEgre.Count - 1 Then
                                    Me.strConE = ""
                                    Me.strNconE = ""
                                    Me.decCanE = 0
                                    Me.strUnidE = ""
                                    Me.decUniE = 0
                                    Me.decExtE = 0
                                    Me.decExtEgr = Me.decExtE
                                    ' Resetting decSubE keeps the value from the previous line
                                    ' from reaching Registrar_EnGrid on a line that has no
                                    ' deduction.
                                    Me.decSubE = 0
                                Else
                                    Me.dr2 = Me.dasEgre.Tables("tabEgre").Rows(intIngr)

                                    Me.strConE = Me.dr2.Item("aPos")
                                    Me.strNconE = Me.dr2.Item("aNcon")
                                    Me.decCanE = Me.dr2.Item("aCan")
                                    Me.strUnidE = Me.dr2.Item("aUni")
                                    Me.decUniE = Me.dr2.Item("aUnit")
                                    Me.decExtE = Me.dr2.Item("aTot")
                                    Me.decExtEgr = Me.decExtE

                                    'Validaciones para empleados
                                    If modCveIspt = strConE Then
                                        ' aSub is read only when the deduction concept equals
                                        ' modCveIspt. For any other concept decSubE is 0, so only
                                        ' that concept's line carries a decSubE value.
                                        Me.decSubE = Me.dr2.Item("aSub")
                                    Else
                                        Me.decSubE = 0
                                    End If

                                End If

                                'Registrar en grid de listado
                                Registrar_EnGrid()

                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try
                        Catch Exc As Exception
                            MessageBox.Show(Exc.Message)
                        End Try

                    Next

                Else

                    'Ciclo por cada registro del egreso mayor
                    For intEgre = 0 To Me.davEgre.Count - 1

                        Try
                            ' Mirror branch: the deduction side is read first, including decSubE,
                            ' and the income side is filled or blanked afterwards.
                            Me.dr1 = Me.dasEgre.Tables("tabEgre").Rows(intEgre)
                            Try

                                'Asignación de variables para todos los empleados
                                Me.strConE = Me.dr1.Item("aPos")
                                Me.strNconE = Me.dr1.Item("aNcon")
                                Me.decCanE = Me.dr1.Item("aCan")
                                Me.strUnidE = Me.dr1.Item("aUni")
                                Me.decUniE = Me.dr1.Item("aUnit")
                                Me.decExtE = Me.dr1.Item("aTot")
                                Me.decExtEgr = Me.decExtE

                                'Validaciones para empleados
                                If modCveIspt = strConE Then
                                    Me.decSubE = Me.dr1.Item("aSub")
                                Else
                                    Me.decSubE = 0
                                End If

                                ' The income list is shorter at this index, so the income side is
                                ' blanked. decSubE was already set from the deduction row above.
                                If intEgre > Me.davIngr.Count - 1 Then
                                    Me.strConI = ""
                                    Me.strNconI = ""
                                    Me.decCanI = 0
                                    Me.strUnidI = ""
                                    Me.decUniI = 0
                                    Me.decExtI = 0
                                    Me.decExtIng = Me.decExtI
                                Else
                                    Me.dr2 = Me.dasIngr.Tables("tabIngr").Rows(intEgre)

                                    Me.strConI = Me.dr2.Item("aPos")
                                    Me.strNconI = Me.dr2.Item("aNcon")
                                    Me.decCanI = Me.dr2.Item("aCan")
                                    Me.strUnidI = Me.dr2.Item("aUni")
                                    Me.decUniI = Me.dr2.Item("aUnit")
                                    Me.decExtI = Me.dr2.Item("aTot")
                                    Me.decExtIng = Me.decExtI
                                End If

                                'Registrar en grid de listado
                                Registrar_EnGrid()

                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try
                        Catch Exc As Exception
                            MessageBox.Show(Exc.Message)
                        End Try

                    Next

                End If

            Catch ex As Exception
                ' A failure in the key reads, Leer_Emp or the loads skips the rest of this
                ' employee after showing the message. The cursor still advances because the two
                ' lines below sit outside the Try.
                MessageBox.Show(ex.Message)
            End Try
            ' Same cursor step as in Calcular_TotalBill: the highlight is cleared and the cursor
            ' moves to intI + 1, one past the end on the final pass.
            Me.grdEmp.UnSelect(Me.grdEmp.CurrentRowIndex)
            Me.grdEmp.CurrentRowIndex = Me.intI + 1

        Next

        ' All four connections opened at the start are closed and disposed, whichever employees
        ' failed inside the loop.
        Me.cnnBDNomEmp.Close()
        Me.cnnBDNomEmp.Dispose()
        Me.cnnBDNomPue.Close()
        Me.cnnBDNomPue.Dispose()
        Me.cnnBDNomDep.Close()
        Me.cnnBDNomDep.Dispose()
        Me.cnnBDNomCla.Close()
        Me.cnnBDNomCla.Dispose()
        Me.PBar1.Visible = False

        If Not Me.grdEmp.CurrentRowIndex = -1 Then
            Me.grdEmp.CurrentRowIndex = 0
            Me.grdEmp.Select(0)
        End If

    End Sub

    ''' <summary>
    ''' Builds the listing once rather than per employee. Carga_davIngr and Carga_davEgre run a
    ''' single time, and this method sets none of the employee fields. The pairing rules match
    ''' Cargar_Nomina, but aNcon is never read, and the connections opened are Emp, Pue and Con.
    ''' </summary>
    Private Sub Cargar_NominaRes()

        Crear_davNom()

        'conexiones a la BD
        Me.cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        Me.cnnBDNomEmp.Open()
        Me.cnnBDNomPue.ConnectionString = modstrcnnBDNom
        Me.cnnBDNomPue.Open()
        Me.cnnBDNomCon.ConnectionString = modstrcnnBDNom
        Me.cnnBDNomCon.Open()

        ' The cursor and intMax come from davEmp, but this method never calls PerformStep. The
        ' loops below run over davIngr and davEgre instead.
        Me.grdEmp.CurrentRowIndex = 0
        intMax = davEmp.Count
        Parametros_ProgressBar()
        Carga_davIngr()
        Carga_davEgre()

        If Me.davIngr.Count > Me.davEgre.Count Then

            'Ciclo por cada registro del ingreso mayor
            For intIngr = 0 To Me.davIngr.Count - 1

                Try
                    Me.dr1 = Me.dasIngr.Tables("tabIngr").Rows(intIngr)
                    ' The inner handler is empty. A failed conversion or a failure in
                    ' Registrar_EnGrid drops that listing line without any message, and only a
                    ' failure fetching the row is shown.
                    Try

                        'Asignación de variables para todos los empleados
                        Me.strConI = Me.dr1.Item("aPos")
                        ' aNcon is not read in this method, so strNconI keeps whatever it last
                        ' held unless the deduction branch blanks the income side.
                        Me.decCanI = Me.dr1.Item("aCan")
                        Me.strUnidI = Me.dr1.Item("aUni")
                        Me.decUniI = Me.dr1.Item("aUnit")
                        Me.decExtI = Me.dr1.Item("aTot")
                        Me.decExtIng = Me.decExtI

                        If intIngr > Me.davEgre.Count - 1 Then
                            Me.strConE = ""
                            Me.strNconE = ""
                            Me.decCanE = 0
                            Me.strUnidE = ""
                            Me.decUniE = 0
                            Me.decExtE = 0
                            Me.decExtEgr = Me.decExtE
                            Me.decSubE = 0
                        Else
                            ' Same positional pairing as in Cargar_Nomina: deduction row intIngr
                            ' is read from table tabEgre while the bound comes from davEgre.Count.
                            Me.dr2 = Me.dasEgre.Tables("tabEgre").Rows(intIngr)

                            Me.strConE = Me.dr2.Item("aPos")
                            Me.decCanE = Me.dr2.Item("aCan")
                            Me.strUnidE = Me.dr2.Item("aUni")
                            Me.decUniE = Me.dr2.Item("aUnit")
                            Me.decExtE = Me.dr2.Item("aTot")
                            Me.decExtEgr = Me.decExtE

                            'Validaciones para empleados
                            If modCveIspt = strConE Then
                                ' Only a line whose deduction concept equals modCveIspt gets an
                                ' aSub value. Every other line is set to 0 so the previous value
                                ' does not carry over.
                                Me.decSubE = Me.dr2.Item("aSub")
                            Else
                                Me.decSubE = 0
                            End If

                        End If

                        'Registrar en grid de listado
                        Registrar_EnGrid()

                    Catch ex As Exception
                    End Try

                Catch Exc As Exception
                    MessageBox.Show(Exc.Message)
                End Try

            Next

        Else

            'Ciclo por cada registro del egreso mayor
            For intEgre = 0 To Me.davEgre.Count - 1

                Try
                    Me.dr1 = Me.dasEgre.Tables("tabEgre").Rows(intEgre)
                    Try

                        'Asignación de variables para todos los empleados
                        Me.strConE = Me.dr1.Item("aPos")
                        Me.decCanE = Me.dr1.Item("aCan")
                        Me.strUnidE = Me.dr1.Item("aUni")
                        Me.decUniE = Me.dr1.Item("aUnit")
                        Me.decExtE = Me.dr1.Item("aTot")
                        Me.decExtEgr = Me.decExtE

                        'Validaciones para empleados
                        If modCveIspt = strConE Then
                            Me.decSubE = Me.dr1.Item("aSub")
                        Else
                            Me.decSubE = 0
                        End If

                        ' Income side is blanked once past the end of the income rows. strNconI is
                        ' cleared here even though the filled path never assigns it.
                        If intEgre > Me.davIngr.Count - 1 Then
                            Me.strConI = ""
                            Me.strNconI = ""
                            Me.decCanI = 0
                            Me.strUnidI = ""
                            Me.decUniI = 0
                            Me.decExtI = 0
                            Me.decExtIng = Me.decExtI
                        Else
                            Me.dr2 = Me.dasIngr.Tables("tabIngr").Rows(intEgre)

                            Me.strConI = Me.dr2.Item("aPos")
                            Me.decCanI = Me.dr2.Item("aCan")
                            Me.strUnidI = Me.dr2.Item("aUni")
                            Me.decUniI = Me.dr2.Item("aUnit")
                            Me.decExtI = Me.dr2.Item("aTot")
                            Me.decExtIng = Me.decExtI
                        End If

                        'Registrar en grid de listado
                        Registrar_EnGrid()

                    Catch ex As Exception
                    End Try
                Catch Exc As Exception
                    MessageBox.Show(Exc.Message)
                End Try

            Next

        End If

        ' Closes the three connections this method opened. Because the calls sit outside any Try,
        ' an exception escaping earlier would skip them.
        Me.cnnBDNomPue.Close()
        Me.cnnBDNomPue.Dispose()
        Me.cnnBDNomEmp.Close()
        Me.cnnBDNomEmp.Dispose()
        Me.cnnBDNomCon.Close()
        Me.cnnBDNomCon.Dispose()
        Me.PBar1.Visible = False

        ' Returns the cursor to row 0 and selects it when the grid has a current row, as the other
        ' loading methods do.
        If Not Me.grdEmp.CurrentRowIndex = -1 Then
            Me.grdEmp.CurrentRowIndex = 0
            Me.grdEmp.Select(0)
        End If

    End Sub


    ''' <summary>
    ''' For every income row, this sets strConX to the row's aPos value and strCveCon to "0", calls
    ''' Leer_Con, and stores the trimmed strDesCon in the row's aDCon column. A failing row shows
    ''' its message and keeps its previous aDCon.
    ''' </summary>
    Private Sub Carga_ConIngr2()

        strCveCon = "0"

        For intJ = 0 To davIngr.Count - 1

            Try
                dr1 = dasIngr.Tables("tabIngr").Rows(intJ)
                Try
                    strConI = dr1.Item("aPos")
                    ' strCveCon is set again on each pass before Leer_Con, so every call sees "0"
                    ' whatever the previous call left in it.
                    strCveCon = "0"
                    strConX = strConI
                    Leer_Con()
                    ' If strDesCon is Nothing, Trim throws. The row's aDCon then stays unchanged
                    ' and the message is shown.
                    dr1.Item("aDCon") = strDesCon.Trim
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Catch Exc As Exception
                MessageBox.Show(Exc.Message)
            End Try

        Next intJ

    End Sub


    ''' <summary>
    ''' Same as Carga_ConIngr2 but over the deduction rows of tabEgre, with strCveCon set to "1" for
    ''' each Leer_Con call.
    ''' </summary>
    Private Sub Carga_ConEgre2()

        strCveCon = "1"

        For intJ = 0 To davEgre.Count - 1

            Try
                dr1 = dasEgre.Tables("tabEgre").Rows(intJ)
                Try
                    strConI = dr1.Item("aPos")
                    ' Reassigned on every pass so that each Leer_Con call sees "1".
                    strCveCon = "1"
                    strConX = strConI
                    Leer_Con()
                    ' The trimmed strDesCon goes into the deduction row's aDCon. A failure here
                    ' leaves that row unchanged and shows the message.
                    dr1.Item("aDCon") = strDesCon.Trim
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Catch Exc As Exception
                MessageBox.Show(Exc.Message)
            End Try

        Next intJ

    End Sub

End Class
