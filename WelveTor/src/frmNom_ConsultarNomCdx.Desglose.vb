' For the payroll run whose key is in txtCve, this code adds up each listed employee's income,
' subsidy and deductions from NomNom and stores the net pay in the grid. It then splits that net
' pay into counts of bills and coins and flags whether the employee has a bank account. It also
' fills in concept descriptions on the income and deduction rows. For deduction concepts whose
' strPreAho is "1" or "2" it writes loan or savings movements. All steps share form-level fields
' such as strClave, strConX, strCveCon and strDesCon, which must be set right before each call
' that reads them. Employees are visited by moving grdEmp.CurrentRowIndex, and davEmp is indexed
' by that position rather than by the loop counter.
Imports System.Data.Sql
Imports System.Data.SqlClient 'Libreria para conexion con SQLSERVER
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmNom_ConsultarNomCdx
    Inherits System.Windows.Forms.Form

    'Maestro de empleados

    Private Sub Carga_ConIngr2()
        'Copia Conceptos de Ingreso 

        strCveCon = "0"
        ' Rows are read by position from table tabIngr, with davIngr's count as the bound, so the
        ' view and the table must list the same rows in the same order.
        For intJ = 0 To (davIngr.Count - 1)
            Try

                'Cargar Conceptos
                dr1 = dasIngr.Tables("tabIngr").Rows(intJ)
                Try

                    ' aPos holds the concept key; it reaches Leer_Con through strConX, with
                    ' strCveCon "0" marking an income concept.
                    strConI = dr1.Item("aPos")

                    ' The kind is set again right before each lookup, so every row's Leer_Con call
                    ' sees "0" whatever ran before it.
                    strCveCon = "0"

                    strConX = strConI
                    Leer_Con()

                    ' Leer_Con leaves the description in strDesCon. If any step here fails, the
                    ' message is shown and this row's aDCon keeps its old value.
                    dr1.Item("aDCon") = strDesCon.Trim

                Catch ex As Exception

                    MessageBox.Show(ex.Message)

                End Try

            Catch ex As Exception

                MessageBox.Show(ex.Message)

            End Try
        Next

    End Sub
    ''' <summary>
    ''' Mirrors Carga_ConIngr2 for deduction rows in tabEgre, using strCveCon "1" so Leer_Con looks
    ''' up deduction concepts.
    ''' </summary>
    Private Sub Carga_ConEgre2()
        'Copia Conceptos de Egreso 

        strCveCon = "1"

        For intJ = 0 To (davEgre.Count - 1)
            Try
                'Cargar Conceptos

                dr1 = dasEgre.Tables("tabEgre").Rows(intJ)
                Try

                    strConI = dr1.Item("aPos")

                    strCveCon = "1"

                    strConX = strConI
                    Leer_Con()

                    dr1.Item("aDCon") = strDesCon.Trim

                Catch ex As Exception

                    MessageBox.Show(ex.Message)

                End Try

            Catch ex As Exception


                MessageBox.Show(ex.Message)

            End Try
        Next
    End Sub
    Private Sub Cargar_Desglose()

        ' The shared connection is opened here and disposed at the end. Any later use must assign
        ' the connection string and open it again, as Crear_davNom does.
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()

        ' One progress step is taken per employee in the second loop, so the bar's range is the
        ' employee count.
        intMax = davEmp.Count

        Parametros_ProgressBar()

        ' The first pass zeroes every denomination column. A row with zero or negative net pay
        ' therefore shows no bills or coins.
        grdEmp.CurrentRowIndex = 0
        For intI = 0 To davEmp.Count - 1

            davEmp(grdEmp.CurrentRowIndex).Item("a1000") = 0
            davEmp(grdEmp.CurrentRowIndex).Item("a500") = 0
            davEmp(grdEmp.CurrentRowIndex).Item("a200") = 0
            davEmp(grdEmp.CurrentRowIndex).Item("a100") = 0
            davEmp(grdEmp.CurrentRowIndex).Item("a50") = 0
            davEmp(grdEmp.CurrentRowIndex).Item("a20") = 0
            davEmp(grdEmp.CurrentRowIndex).Item("a10") = 0
            davEmp(grdEmp.CurrentRowIndex).Item("a5") = 0
            davEmp(grdEmp.CurrentRowIndex).Item("a2") = 0
            davEmp(grdEmp.CurrentRowIndex).Item("a1") = 0

            davEmp(grdEmp.CurrentRowIndex).Item("ap50") = 0
            davEmp(grdEmp.CurrentRowIndex).Item("ap20") = 0
            davEmp(grdEmp.CurrentRowIndex).Item("ap10") = 0
            davEmp(grdEmp.CurrentRowIndex).Item("ap5") = 0
            davEmp(grdEmp.CurrentRowIndex).Item("ap1") = 0

            grdEmp.UnSelect(grdEmp.CurrentRowIndex)

            grdEmp.CurrentRowIndex = intI + 1
        Next

        grdEmp.CurrentRowIndex = 0
        ' The second pass computes net pay and its breakdown, one employee per grid row.
        For intI = 0 To davEmp.Count - 1
            PBar1.PerformStep()

            Try

                strClave = davEmp(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
                strNomc = davEmp(grdEmp.CurrentRowIndex).Item("aNomc").ToString.Trim

                ' Rows with NomNom_Tip "0" are summed as income (decTotIng). The same query with
                ' "1" gives the deductions (decTotDed).
                strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = @Emp" _
                                                            & " AND NomNom_Tip = @Tip AND NomNom_FolNom = @FolNom"

                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                cmdSum.Parameters.AddWithValue("@Emp", strClave.Trim)
                cmdSum.Parameters.AddWithValue("@Tip", "0")
                cmdSum.Parameters.AddWithValue("@FolNom", txtCve.Text.Trim)
                Try
                    ' When the query or the assignment of its result fails, the total falls back
                    ' to zero instead of stopping the employee.
                    decTotIng = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decTotIng = 0.0
                End Try

                strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = @Emp" _
                                                            & " AND NomNom_Tip = @Tip AND NomNom_FolNom = @FolNom"

                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                cmdSum.Parameters.AddWithValue("@Emp", strClave.Trim)
                cmdSum.Parameters.AddWithValue("@Tip", "1")
                cmdSum.Parameters.AddWithValue("@FolNom", txtCve.Text.Trim)
                Try
                    decTotDed = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decTotDed = 0.0
                End Try

                ' The subsidy is NomNom_Sub summed over the deduction rows. It is added to net pay
                ' and also kept in mDecSubEmp.
                strSum = "SELECT SUM(NomNom_Sub) FROM NomNom WHERE NomNom_Emp = @Emp" _
                                                            & " AND NomNom_Tip = @Tip AND NomNom_FolNom = @FolNom"
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                cmdSum.Parameters.AddWithValue("@Emp", strClave.Trim)
                cmdSum.Parameters.AddWithValue("@Tip", "1")
                cmdSum.Parameters.AddWithValue("@FolNom", txtCve.Text.Trim)
                Try
                    decSubEmp = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decSubEmp = 0.0
                End Try
                mDecSubEmp = decSubEmp

                ' Net pay is income plus subsidy minus deductions. For example, 5000 + 200 - 1350
                ' = 3850.
                DecTotal = CDec(decTotIng) + decSubEmp - decTotDed

                davEmp(grdEmp.CurrentRowIndex).Item("aImp") = DecTotal

                ' The breakdown runs only for a positive total.
                If DecTotal > 0.0 Then

                    decSub = DecTotal

                    ' The 1000 bill is used only when chk1000 is checked. Otherwise the whole
                    ' amount flows into 500s: 3850 gives 7 × 500 and leaves 350.
                    If chk1000.Checked Then
                        intSub = CType(Fix(decSub / 1000), Integer)
                        davEmp(grdEmp.CurrentRowIndex).Item("a1000") = intSub
                        decSub = decSub - (intSub * 1000)
                    End If

                    ' Greedy split: Fix truncates each quotient and the remainder moves down to
                    ' the next denomination. With chk1000 on, 3850.75 gives 3×1000, 1×500, 1×200,
                    ' 1×100, 1×50, then 0.75 gives 1×0.50, 1×0.20 and 1×0.05.
                    intSub = CType(Fix(decSub / 500), Integer)
                    davEmp(grdEmp.CurrentRowIndex).Item("a500") = intSub
                    decSub = decSub - (intSub * 500)

                    intSub = CType(Fix(decSub / 200), Integer)
                    davEmp(grdEmp.CurrentRowIndex).Item("a200") = intSub
                    decSub = decSub - (intSub * 200)

                    intSub = CType(Fix(decSub / 100), Integer)
                    davEmp(grdEmp.CurrentRowIndex).Item("a100") = intSub
                    decSub = decSub - (intSub * 100)

                    intSub = CType(Fix(decSub / 50), Integer)
                    davEmp(grdEmp.CurrentRowIndex).Item("a50") = intSub
                    decSub = decSub - (intSub * 50)

                    intSub = CType(Fix(decSub / 20), Integer)
                    davEmp(grdEmp.CurrentRowIndex).Item("a20") = intSub
                    decSub = decSub - (intSub * 20)

                    intSub = CType(Fix(decSub / 10), Integer)
                    davEmp(grdEmp.CurrentRowIndex).Item("a10") = intSub
                    decSub = decSub - (intSub * 10)

                    intSub = CType(Fix(decSub / 5), Integer)
                    davEmp(grdEmp.CurrentRowIndex).Item("a5") = intSub
                    decSub = decSub - (intSub * 5)

                    intSub = CType(Fix(decSub / 2), Integer)
                    davEmp(grdEmp.CurrentRowIndex).Item("a2") = intSub
                    decSub = decSub - (intSub * 2)

                    intSub = CType(Fix(decSub / 1), Integer)
                    davEmp(grdEmp.CurrentRowIndex).Item("a1") = intSub
                    decSub = decSub - (intSub * 1)

                    ' The D literals keep the cent steps in Decimal, so 0.75 - 0.5 is exactly
                    ' 0.25. Any remainder below 0.01 is dropped without being stored.
                    intSub = CType(Fix(decSub / 0.5D), Integer)
                    davEmp(grdEmp.CurrentRowIndex).Item("ap50") = intSub
                    decSub = decSub - (intSub * 0.5D)

                    intSub = CType(Fix(decSub / 0.2D), Integer)
                    davEmp(grdEmp.CurrentRowIndex).Item("ap20") = intSub
                    decSub = decSub - (intSub * 0.2D)

                    intSub = CType(Fix(decSub / 0.1D), Integer)
                    davEmp(grdEmp.CurrentRowIndex).Item("ap10") = intSub
                    decSub = decSub - (intSub * 0.1D)

                    intSub = CType(Fix(decSub / 0.05D), Integer)
                    davEmp(grdEmp.CurrentRowIndex).Item("ap5") = intSub
                    decSub = decSub - (intSub * 0.05D)

                    intSub = CType(Fix(decSub / 0.01D), Integer)
                    davEmp(grdEmp.CurrentRowIndex).Item("ap1") = intSub
                    decSub = decSub - (intSub * 0.01D)

                End If

                Try
                    ' A null or missing aCtaBan makes this throw, and the catch turns that into an
                    ' empty account.
                    strCta = davEmp(grdEmp.CurrentRowIndex).Item("aCtaBan").trim
                Catch ex As Exception
                    strCta = ""
                End Try

                ' aCta is "1" when the employee has a bank account and "0" otherwise.
                If Len(strCta) = 0 Then
                    davEmp(grdEmp.CurrentRowIndex).Item("aCta") = "0"
                Else
                    davEmp(grdEmp.CurrentRowIndex).Item("aCta") = "1"


                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            ' The current row is unselected before the index moves to the next employee.
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)

            grdEmp.CurrentRowIndex = intI + 1
        Next

        cnnBDNom.Close()
        cnnBDNom.Dispose()

        PBar1.Visible = False

        ' After the loop, the selection returns to the first row when the grid has one.
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)

        End If

    End Sub
    ''' <summary>
    ''' For every employee, walks the deduction concepts and registers a loan or savings movement
    ''' for those marked "1" or "2" in strPreAho.
    ''' </summary>
    Private Sub Registrar_PrestAhor()

        intMax = davEmp.Count

        Parametros_ProgressBar()

        ' Crear_davNom must run first. It builds davNom and overwrites strClave, which the loop
        ' below then sets again for each employee.
        Crear_davNom()


        ' All five connections use the same string. They stay open for the whole employee loop and
        ' are closed and disposed together after it.
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom  'Cadena de conexión con la base 
        cnnBDNomEmp.Open()
        cnnBDNomPue.ConnectionString = modstrcnnBDNom  'Cadena de conexión con la base 
        cnnBDNomPue.Open()
        cnnBDNomDep.ConnectionString = modstrcnnBDNom  'Cadena de conexión con la base 
        cnnBDNomDep.Open()
        cnnBDNomCla.ConnectionString = modstrcnnBDNom  'Cadena de conexión con la base 
        cnnBDNomCla.Open()

        cnnBDNomCon.ConnectionString = modstrcnnBDNom  'Cadena de conexión con la base 
        cnnBDNomCon.Open()

        grdEmp.CurrentRowIndex = 0
        For intI = 0 To davEmp.Count - 1
            PBar1.PerformStep()

            Try

                strClave = davEmp(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
                strNomc = davEmp(grdEmp.CurrentRowIndex).Item("aNomc").ToString.Trim

                ' Leer_Emp runs with strClave already holding the current employee's key.
                Leer_Emp()

                ' Class, position and department are copied from the grid row into the shared
                ' fields.
                strCla = davEmp(grdEmp.CurrentRowIndex).Item("aCla").ToString.Trim
                strPue = davEmp(grdEmp.CurrentRowIndex).Item("aPue").ToString.Trim
                strDep = davEmp(grdEmp.CurrentRowIndex).Item("aDep").ToString.Trim

                'Copia Conceptos de Egreso 
                Carga_davEgre()

                ' davEgre has just been reloaded by Carga_davEgre for this employee; its rows are
                ' read by position from tabEgre.
                For intEgre = 0 To (davEgre.Count - 1)
                    Try

                        dr1 = dasEgre.Tables("tabEgre").Rows(intEgre)
                        Try

                            ' aFol is the movement folio that Registrar_Prestamo and
                            ' Registrar_Ahorro split. aUnit becomes decExtE, the amount both of
                            ' them record.
                            strConE = dr1.Item("aPos")
                            strFol = dr1.Item("aFol")

                            decExtE = dr1.Item("aUnit")

                            strConX = strConE
                            strCveCon = "1"

                            Leer_Con()

                            ' strPreAho, as it stands after Leer_Con, decides the case: "1"
                            ' records a loan, "2" a savings entry, and any other value records
                            ' nothing.
                            Select Case strPreAho

                                Case "1"

                                    Registrar_Prestamo()

                                Case "2"

                                    Registrar_Ahorro()

                            End Select


                        Catch ex As Exception


                        End Try

                    Catch ex As Exception


                        ' Errors inside the inner try are swallowed, so a failing concept is
                        ' skipped without a message and the loop moves on.
                        MessageBox.Show(ex.Message)

                    End Try
                Next

            Catch ex As Exception

                MessageBox.Show(ex.Message)

            End Try

            grdEmp.UnSelect(grdEmp.CurrentRowIndex)

            grdEmp.CurrentRowIndex = intI + 1
        Next

        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()

        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()

        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()

        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()

        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()

        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)

        End If

    End Sub
    ''' <summary>
    ''' Builds and runs an insert into NomCdx for the current employee's loan movement, dated today.
    ''' </summary>
    Private Sub Registrar_Prestamo()


        ' The folio is split into a two-character prefix and the next eight characters. For
        ' example, "AB00001234" becomes "AB" and "00001234".
        strCveFol = strFol.Trim
        strFol = Mid(strCveFol, 1, 2)
        strFolio = Mid(strCveFol, 3, 8)

        strCveEmp = strClave.Trim

        decImp = decExtE

        strFechaG = Format(Today.Date, "yyyyMMdd")

        strDes = lblDescNom.Text.Trim

        strFolNom = ""

        Try
            ' Values are joined as text through PreparaStr. The order is: full folio, prefix,
            ' number, employee, "1", 0, amount, yyyyMMdd date, payroll description, empty payroll
            ' folio.
            strCdx = "INSERT INTO NomCdx VALUES (" & PreparaStr(strCveFol.Trim) & "," & PreparaStr(strFol.Trim) & "," & PreparaStr(strFolio.Trim) & "," & _
                            PreparaStr(strCveEmp.Trim) & "," & PreparaStr("1") & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(decImp)) & "," & _
                            PreparaStr(strFechaG) & "," & PreparaStr(strDes) & "," & PreparaStr(strFolNom) & ")"

            dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)

            ' The same SQL text is also left in strDatos before Actualiza_datos runs.
            strDatos = strCdx

            Actualiza_datos()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Same as Registrar_Prestamo but writes to NomCd2. The fifth value is "0", and the amount sits
    ''' in the sixth position with 0 in the seventh.
    ''' </summary>
    Private Sub Registrar_Ahorro()

        strCveFol = strFol.Trim
        strFol = Mid(strCveFol, 1, 2)
        strFolio = Mid(strCveFol, 3, 8)


        strCveEmp = strClave.Trim

        decImp = decExtE

        strFechaG = Format(Today.Date, "yyyyMMdd")

        strDes = lblDescNom.Text.Trim

        strFolNom = ""

        Try

            strCdx = "INSERT INTO NomCd2 VALUES (" & PreparaStr(strCveFol) & "," & PreparaStr(strFol.Trim) & "," & PreparaStr(strFolio.Trim) & "," & _
                            PreparaStr(strCveEmp.Trim) & "," & PreparaStr("0") & "," & PreparaStr(CStr(decImp)) & "," & PreparaStr(CStr(0)) & "," & _
                            PreparaStr(strFechaG) & "," & PreparaStr(strDes) & "," & PreparaStr(strFolNom) & ")"

            dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)

            strDatos = strCdx

            Actualiza_datos()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Appends one row to davNom built from the current shared fields.
    ''' </summary>
    Private Sub Registrar_EnGrid()

        ' When bolRes is set, the employee key and name are cleared and concept descriptions are
        ' looked up. An empty concept key gets an empty description without a lookup.
        If bolRes Then

            strClave = ""
            strNomc = ""

            If Len(strConI) = 0 Then
                strNconI = ""
            Else
                ' strCveCon is set before each Leer_Con call because income ("0") and deduction
                ' ("1") lookups share the same fields.
                strCveCon = "0"

                strConX = strConI
                Leer_Con()
                strNconI = strDesCon
            End If

            If Len(strConE) = 0 Then
                strNconE = ""
            Else
                strCveCon = "1"

                strConX = strConE
                Leer_Con()
                strNconE = strDesCon

            End If

        End If

        Try


            ' AddNew returns a row view. EndEdit commits it to davNom's table only after every
            ' column is assigned.
            With davNom.AddNew

                .BeginEdit()

                .Item("aCve") = strClave.Trim
                .Item("aNom") = strNomc.Trim

                .Item("aIngCve") = strConI.Trim
                .Item("aIngNom") = strNconI.Trim

                .Item("aIngCan") = decCanI
                .Item("aIngUnid") = strUnidI
                .Item("aIngUnit") = decUniI
                .Item("aIngExt") = decExtIng

                .Item("aEgrCve") = strConE.Trim
                .Item("aEgrNom") = strNconE.Trim

                .Item("aEgrCan") = decCanE
                .Item("aEgrUnid") = strUnidE
                .Item("aEgrUnit") = decUniE
                .Item("aEgrExt") = decExtEgr

                .Item("aIngExe") = decExeI


                .Item("aRfc") = strRfc
                .Item("aCurp") = strCur
                .Item("aIms") = strIms

                .Item("aCla") = strCla
                .Item("aPue") = strPue
                .Item("aDep") = strDep


                .Item("aFecIng") = strFecIng

                .Item("aSalDia") = decSueDia
                .Item("aSalInt") = decSueInt


                .Item("aSub") = decSubE

                .EndEdit()

            End With

        Catch ex As Exception

            MessageBox.Show(ex.Message)

        End Try

    End Sub
    ''' <summary>
    ''' Builds davNom from vwNomina so that Registrar_EnGrid has columns to append rows to.
    ''' </summary>
    Private Sub Crear_davNom()

        ' The fixed key "00000" filters the view, so davNom gets vwNomina's columns and only the
        ' rows for that key. This overwrites strClave.
        strClave = "00000"

        Try

            cnnBDNom.ConnectionString = modstrcnnBDNom  'Cadena de conexión con la base 
            cnnBDNom.Open()  'Abrir la conexión

            'crear la tabla

            strNom = "SELECT * FROM vwNomina WHERE aCve = @Cve"

            dapNom.SelectCommand = New SqlClient.SqlCommand(strNom, cnnBDNom)
            dapNom.SelectCommand.Parameters.AddWithValue("@Cve", strClave)

            'Se define un Objeto DataSet
            dasNom = New DataSet

            dapNom.Fill(dasNom, "tabNom")

            'Crea la tabla tabla
            datNom = dasNom.Tables("tabNom")


            'asigna los datos a la tabla
            If dasNom IsNot Nothing Then

                davNom = New DataView
                davNom = dasNom.Tables("tabNom").DefaultView

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            ' The finally block closes the connection whether the fill succeeded or not. Disposing
            ' the DataSet leaves davNom's table usable.
            dapNom.Dispose()
            dasNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()


        End Try

    End Sub
End Class
