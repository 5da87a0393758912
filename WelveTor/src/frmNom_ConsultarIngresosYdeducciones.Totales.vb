' Computes payroll totals from NomNom for each employee row in the view davEmp and writes them
' back into that row's columns, limited to the rows matching strFilFecha. Cargar_IngDed drives the
' work. It loads the concept list through Carga_ConIng and calls Leer_Con. It then runs one SUM
' query per figure per employee on a single open connection, moving the grid's current row and the
' progress bar as it goes. The other methods each load one DataSet and DataView pair (vwNomina, or
' sp_AcumEmp2 results), or check or delete NomAbm rows for the date in dtpFecMod. They share
' form-level fields such as strClave, strFec1 and strFec2, so those must be set before the call
' that reads them.
Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarIngresosYdeducciones
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Walks davEmp by moving grdEmp.CurrentRowIndex up from 0, so each pass reads and writes the
    ''' row the grid points at. An exception for one employee is shown in a message box, and the
    ''' loop goes on to the next employee.
    ''' </summary>
    Private Sub Cargar_IngDed()

        grdEmp.CurrentRowIndex = 0
        ' intMax is set to the employee count before Parametros_ProgressBar is called, and the
        ' loop calls PerformStep once per row.
        intMax = davEmp.Count
        Parametros_ProgressBar()

        ' cnnBDNom stays open for every query in the loop and is closed only after the last
        ' employee.
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        Carga_ConIng()
        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()
        ' strCveCon and strConI are assigned just before Leer_Con, and cnnBDNomCon is open only
        ' for that call.
        strCveCon = "1"
        strConI = modCveIspt
        Leer_Con()
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()


        ' decTotPercep adds up income over all employees, while decIngGravAnt is reset again for
        ' each employee inside the loop.
        decIngGravAnt = 0
        decTotPercep = 0

        For intI = 0 To davEmp.Count - 1
            PBar1.PerformStep()
            Try
                strClave = davEmp(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
                strNomc = davEmp(grdEmp.CurrentRowIndex)("aNomc").ToString.Trim
                ' Obtener Totales de Ingresos y deducciones 

                strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) &
                           " AND NomNom_Tip = " & PreparaStr("0") &
                           " AND NomNom_Sta = " & PreparaStr("1") &
                           " AND " & strFilFecha
                ' Every query here filters on the employee key, NomNom_Sta '1' and the shared
                ' strFilFecha condition, which is appended as-is. Sums over Tip '0' rows fill the
                ' income columns, and sums over Tip '1' rows fill aTotDed, aSubEmp, aIspt and
                ' aImss.
                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    ' If the query fails or its result can't be assigned, such as the NULL a SUM
                    ' returns when no row matches, the figure falls back to 0. Each figure below
                    ' follows the same pattern.
                    decTotIng = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    decTotIng = 0
                End Try
                decIngGravAnt = 0
                ' For each concept row loaded by Carga_ConIng, the number in aPos picks one
                ' character of strVecCon, and only a "1" there adds that position's Ext sum to
                ' decIngGravAnt. For example, with strVecCon "0010", aPos 3 counts and aPos 2 does
                ' not.
                For intJ = 0 To davConIng.Count - 1
                    Try
                        ' Rows are taken by index from the table behind davConIng, so the order
                        ' follows the table and not any sort on the view.
                        dr3 = dasConIng.Tables("tabConIng").Rows(intJ)
                        strPos = dr3.Item("aPos")
                        intPos = CInt(strPos)
                    Catch ex As Exception
                    End Try

                    ' Reset so that a position not marked "1" adds 0 instead of the previous
                    ' concept's sum.
                    decIngTem = 0

                    If Mid(strVecCon, intPos, 1) = "1" Then
                        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) &
                                   " AND NomNom_Tip = " & PreparaStr("0") &
                                   " AND NomNom_Pos = " & PreparaStr(strPos) &
                                   " AND NomNom_Sta = " & PreparaStr("1") &
                                   " AND " & strFilFecha
                        cmdSum = New SqlCommand(strSum, cnnBDNom)
                        Try
                            decIngTem = cmdSum.ExecuteScalar()
                        Catch ex As Exception
                            decIngTem = 0
                        End Try
                    End If
                    decIngGravAnt += decIngTem
                Next

                strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) &
                           " AND NomNom_Tip = " & PreparaStr("1") &
                           " AND NomNom_Sta = " & PreparaStr("1") &
                           " AND " & strFilFecha
                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    decTotDed = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    decTotDed = 0
                End Try

                strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) &
                          " AND NomNom_Tip = " & PreparaStr("0") &
                          " AND NomNom_Pos = " & PreparaStr(modCveOrd) &
                          " AND NomNom_Sta = " & PreparaStr("1") &
                          " AND " & strFilFecha
                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    decOrd = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    decOrd = 0
                End Try

                strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) &
                         " AND NomNom_Tip = " & PreparaStr("0") &
                         " AND NomNom_Pos = " & PreparaStr(modCveSep) &
                         " AND NomNom_Sta = " & PreparaStr("1") &
                         " AND " & strFilFecha
                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    decSep = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    decSep = 0
                End Try
                strSum = "SELECT SUM(NomNom_Exe) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) &
                           " AND NomNom_Tip = " & PreparaStr("0") &
                           " AND NomNom_Sta = " & PreparaStr("1") &
                           " AND " & strFilFecha
                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    decIngExe = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    decIngExe = 0
                End Try

                strSum = "SELECT SUM(NomNom_Sub) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) &
                           " AND NomNom_Tip = " & PreparaStr("1") &
                           " AND NomNom_Sta = " & PreparaStr("1") &
                           " AND " & strFilFecha

                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    decSubEmp = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    decSubEmp = 0
                End Try
                strSum = "SELECT SUM(NomNom_Fij) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) &
                      " AND NomNom_Tip = " & PreparaStr("1") &
                      " AND NomNom_Sta = " & PreparaStr("1") &
                      " AND " & strFilFecha

                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    decSubFij = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    decSubFij = 0
                End Try
                strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) &
                           " AND NomNom_Tip = " & PreparaStr("1") &
                           " AND NomNom_Pos = " & PreparaStr(modCveIspt) &
                           " AND NomNom_Sta = " & PreparaStr("1") &
                           " AND " & strFilFecha
                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    decIspt = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    decIspt = 0
                End Try
                strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) &
                           " AND NomNom_Tip = " & PreparaStr("1") &
                           " AND NomNom_Pos = " & PreparaStr(modCveImss) &
                           " AND NomNom_Sta = " & PreparaStr("1") &
                           " AND " & strFilFecha
                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    decImss = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    decImss = 0
                End Try

                ' For example, decOrd 300 and decSep 200 give aOrdSep 500, and decTotIng 1000 with
                ' decIngExe 150 gives aIngGra 850. The exempt amount is summed from NomNom_Exe
                ' over the same Tip '0' rows whose NomNom_Ext values make up the total.
                decOrdSep = decOrd + decSep
                decIngGra = decTotIng - decIngExe
                decTotPercep += decTotIng
                davEmp(grdEmp.CurrentRowIndex)("aTotIng") = decTotIng
                davEmp(grdEmp.CurrentRowIndex)("aTotDed") = decTotDed
                davEmp(grdEmp.CurrentRowIndex)("aOrdSep") = decOrdSep
                davEmp(grdEmp.CurrentRowIndex)("aIngGra") = decIngGra
                davEmp(grdEmp.CurrentRowIndex)("aIngExe") = decIngExe

                ' When chkSubCau is checked, aSubEmp gets the NomNom_Fij sum; otherwise it gets
                ' the NomNom_Sub sum. Both come from Tip '1' rows.
                Select Case chkSubCau.Checked
                    Case False
                        davEmp(grdEmp.CurrentRowIndex)("aSubEmp") = decSubEmp
                    Case True
                        davEmp(grdEmp.CurrentRowIndex)("aSubEmp") = decSubFij
                End Select

                davEmp(grdEmp.CurrentRowIndex)("aIspt") = decIspt
                davEmp(grdEmp.CurrentRowIndex)("aImss") = decImss
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ' This sits outside the Try, so the walk still moves to the next row when the work on
            ' the current row failed.
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
            grdEmp.CurrentRowIndex = intI + 1
        Next
        PBar1.Visible = False
        cnnBDNom.Close()
        cnnBDNom.Dispose()
        ' Once all rows are done, the grid is put back on its first row and that row is selected.
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If

    End Sub


    ''' <summary>
    ''' Loads the vwCon rows with aCve '0' into dasConIng and exposes them through davConIng, using
    ''' its own connection, which is closed before returning. Cargar_IngDed reads this table later
    ''' by index, so it relies on the rows still being reachable after the Finally block disposes
    ''' the DataSet.
    ''' </summary>
    Private Sub Carga_ConIng()

        Try
            dasConIng.Clear()
            cnnBDConIng.ConnectionString = modstrcnnBDNom
            cnnBDConIng.Open()

            strConIng = "SELECT * FROM vwCon WHERE aCve = " & PreparaStr("0")

            dapConIng.SelectCommand = New SqlCommand(strConIng, cnnBDConIng)
            dasConIng = New DataSet
            dapConIng.Fill(dasConIng, "tabConIng")

            datConIng = dasConIng.Tables("tabConIng")

            If dasConIng IsNot Nothing Then
                davConIng = New DataView
                davConIng = dasConIng.Tables("tabConIng").DefaultView
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapConIng.Dispose()
            dasConIng.Dispose()
            cnnBDConIng.Close()
            cnnBDConIng.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the shared strClave to "00000" and loads the vwNomina rows for that key into davNom,
    ''' giving a view with vwNomina's columns. Because strClave is overwritten, the employee key
    ''' must be set again before Carga_davIngr or Carga_davEgre is called.
    ''' </summary>
    Private Sub Crear_davNom()

        strClave = "00000"

        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strNom = "SELECT * FROM vwNomina WHERE aCve = " & PreparaStr(strClave)
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            dasNom = New DataSet
            dapNom.Fill(dasNom, "tabNom")

            datNom = dasNom.Tables("tabNom")

            If dasNom IsNot Nothing Then
                davNom = New DataView
                davNom = dasNom.Tables("tabNom").DefaultView
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNom.Dispose()
            dasNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs sp_AcumEmp2 with the period strFec1 to strFec2, the employee strClave, type '0' and
    ''' status '1', and keeps the result as davIngr. The method neither opens nor closes
    ''' cnnBDNomIngr; Fill opens and closes the connection itself when it finds it closed.
    ''' </summary>
    Private Sub Carga_davIngr()

        Try
            strIngr = "EXEC sp_AcumEmp2 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strClave) & ", " & PreparaStr("0") & ", " & PreparaStr("1")
            dapIngr.SelectCommand = New SqlCommand(strIngr, cnnBDNomIngr)
            dasIngr = New DataSet
            dapIngr.Fill(dasIngr, "tabIngr")

            datIngr = dasIngr.Tables("tabIngr")

            If dasIngr IsNot Nothing Then
                davIngr = New DataView
                davIngr = dasIngr.Tables("tabIngr").DefaultView
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIngr.Dispose()
            dasIngr.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same as Carga_davIngr, but passes '1' as the fourth argument and fills davEgre using
    ''' cnnBDNomEgre.
    ''' </summary>
    Private Sub Carga_davEgre()

        Try
            strEgre = "EXEC sp_AcumEmp2 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strClave) & ", " & PreparaStr("1") & ", " & PreparaStr("1")
            dapEgre.SelectCommand = New SqlCommand(strEgre, cnnBDNomEgre)
            dasEgre = New DataSet
            dapEgre.Fill(dasEgre, "tabEgre")

            datEgre = dasEgre.Tables("tabEgre")

            If dasEgre IsNot Nothing Then
                davEgre = New DataView
                davEgre = dasEgre.Tables("tabEgre").DefaultView
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEgre.Dispose()
            dasEgre.Dispose()
        End Try
    End Sub

    Private Sub Borrar_SalInt()
        ' Deletes NomAbm rows with status '2' whose NomAbm_FecMov equals the dtpFecMod date in
        ' yyyyMMdd form. The statement goes to Actualiza_datos through strDatos and is also placed
        ' in dapEmp.DeleteCommand.
        strFecModG = Format(dtpFecMod.Value.Date(), "yyyyMMdd")
        Try
            strEmp = "DELETE NomAbm WHERE NomAbm_Sta = " & PreparaStr("2") & " AND NomAbm_FecMov = " & PreparaStr(strFecModG)
            dapEmp.DeleteCommand = New SqlCommand(strEmp, cnnBDNom)
            strDatos = strEmp
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        Finally
            dapEmp.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sets bolExisteReg to True only when at least one NomAbm row with status '2' exists for the
    ''' dtpFecMod date. The flag is cleared first, so a failed query leaves it False.
    ''' </summary>
    Private Sub Leer_FecSalInt()
        strFecModG = Format(dtpFecMod.Value.Date(), "yyyyMMdd")
        Try
            bolExisteReg = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strEmp = "SELECT * FROM NomAbm  WHERE NomAbm_Sta = " & PreparaStr("2") & " AND NomAbm_FecMov = " & PreparaStr(strFecModG)

            cmdEmp = New SqlCommand(strEmp, cnnBDNom)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNom)
            darEmp = cmdEmp.ExecuteReader

            If darEmp.HasRows Then
                If darEmp.Read Then
                    bolExisteReg = True
                End If
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message)

        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub


End Class
