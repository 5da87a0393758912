' For each employee row in davEmp, this computes a daily integrated wage for the bimester chosen
' in cmbBim and writes the results back into the grid row. The wage is the employee's daily wage,
' plus variable income for the bimester spread over its days, plus a yearly share of the amounts
' from Leer_TabVacAgu. When chkBim is checked, the result is also saved to NomEmp and logged. The
' methods pass data through class fields rather than parameters: strClave, strBim, strPos, strPosX
' and strFolNom select NomNom rows, and decIngTem carries results back. Cargar_SalInt must open
' the connections first, and Calcular_VariablesBase must run for an employee before
' Calcular_IngresoVariable, because the day rules read strUniBasX, decCanBasX and decHrsDia.
Imports System.Data.SqlClient
Partial Public Class frmNom_ConsultarIngresosYdeducciones
    Inherits System.Windows.Forms.Form

    Private Sub Cargar_SalInt()
        ' The loop reads the current grid row, not row intI, so it starts at row 0 and moves the
        ' grid forward by one row at the end of each pass.
        grdEmp.CurrentRowIndex = 0
        intMax = davEmp.Count
        Parametros_ProgressBar()
        ' Each connection stays open for the whole loop, and every helper below runs its queries
        ' on one of them.
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        cnnBDNom2.ConnectionString = modstrcnnBDNom
        cnnBDNom2.Open()
        cnnBDTabVacAgu.ConnectionString = modstrcnnBDNom
        cnnBDTabVacAgu.Open()
        cnnBDNomNom.ConnectionString = modstrcnnBDNom
        cnnBDNomNom.Open()
        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()
        Carga_ConIng()
        decIngGravAnt = 0
        ' The selected index becomes a two-digit bimester number (index 2 gives "3", then "03").
        ' It is wrapped as a condition that every NomNom query appends, so all sums cover only
        ' that bimester.
        strBim = cmbBim.SelectedIndex + 1
        strBim = StrDup(2 - Len(strBim.Trim), "0") + strBim.Trim
        strBim = "(NomNom_Bim = " + PreparaStr(strBim) + ")"
        Definir_Fechas()
        ' strFecModG is the date from dtpFecMod that is written to NomEmp_FecMod by the UPDATE
        ' below.
        strFecModG = Format(dtpFecMod.Value.Date, "yyyyMMdd")
        strFecActG = Format(Today.Date, "yyyyMMdd")
        For intI = 0 To davEmp.Count - 1
            PBar1.PerformStep()
            'Toma los datos del DataViewGrid
            Try
                ' A failure anywhere in this employee's block shows a message and goes on to the
                ' next row, so one bad row does not stop the batch.
                strClave = davEmp(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
                strNomc = davEmp(grdEmp.CurrentRowIndex).Item("aNomc").ToString.Trim
                decSueDia = davEmp(grdEmp.CurrentRowIndex).Item("aSueDia")
                decSueInt = davEmp(grdEmp.CurrentRowIndex).Item("aSueInt")

                datFecIng = CDate(davEmp(grdEmp.CurrentRowIndex).Item("aFecIng"))
                strPue = davEmp(grdEmp.CurrentRowIndex).Item("aPue").ToString.Trim
                'Calcular SBC y SDI
                Calcular_VariablesBase()
                'Calcular variable ingreso bimestre tot
                strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " + PreparaStr(strClave) + " AND NomNom_Tip = " + PreparaStr("0") + " AND NomNom_Sta = " + PreparaStr("1") + " AND " + strBim
                ' When no rows match, SUM returns NULL, and assigning it to a decimal throws, so
                ' the catch turns that case into 0.
                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    decIngBimTot = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decIngBimTot = 0
                End Try
                decIngBimVar = 0
                ' Only concepts whose aIng is "1" add to the variable income; others add 0 because
                ' decIngTem is reset on each pass.
                For intJ = 0 To davConIng.Count - 1
                    Try
                        dr3 = dasConIng.Tables("tabConIng").Rows(intJ)
                    Catch ex As Exception

                    End Try
                    Try
                        strPos = dr3.Item("aPos")
                        ' A position that cannot convert to a number resets both strPos and
                        ' intPos.
                        intPos = strPos
                    Catch ex As Exception
                        strPos = ""
                        intPos = 0
                    End Try
                    Try
                        strVar = dr3.Item("aIng")
                    Catch ex As Exception
                        strVar = ""
                    End Try
                    decIngTem = 0
                    If strVar = "1" Then
                        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " + PreparaStr(strClave) + " AND NomNom_Tip = " + PreparaStr("0") + " AND NomNom_Pos = " + PreparaStr(strPos) + " AND NomNom_Sta = " + PreparaStr("1") + " AND " + strBim
                        cmdSum = New SqlCommand(strSum, cnnBDNom)
                        Try
                            decIngTem = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decIngTem = 0
                        End Try
                        decIngTem2 = 0
                        ' For positions "26" and "28", Calcular_IngresoVariable replaces the raw
                        ' sum in decIngTem with only the per-folio excess over a limit. Other
                        ' positions count in full.
                        Select Case strPos
                            Case "26"
                                strPosX = "26"
                                Calcular_IngresoVariable()
                            Case "28"
                                strPosX = "28"
                                Calcular_IngresoVariable()
                        End Select
                    End If
                    decIngBimVar = decIngBimVar + decIngTem
                Next
                'Calcula Salario Integrado
                intDias = DateDiff(DateInterval.Day, datFec1, datFec2) + 1
                ' The count includes both ends of the range from datFec1 to datFec2. For example,
                ' 59 days and 5,900 of variable income give 100.00 a day.
                If intDias > 0 Then
                    decSueDiaVar = Math.Round(decIngBimVar / intDias, 2)
                Else
                    decSueDiaVar = 0
                End If
                decSueIntBim = decSueDia + decSueDiaVar
                ' DateDiff by year counts calendar-year boundaries. A hire in November measured
                ' against a February five calendar years later gives 5, so the next line lowers it
                ' to 4 because the anniversary has not come yet.
                intAnosAnt = DateDiff(DateInterval.Year, datFecIng, datFec2)
                If DateAdd(DateInterval.Year, intAnosAnt, datFecIng) > datFec2 Then intAnosAnt = intAnosAnt - 1
                ' Seniority is padded to two digits, and less than one year is treated as "01".
                ' strAnos is set before Leer_TabVacAgu is called.
                strAnos = StrDup(2 - Len(intAnosAnt.ToString.Trim), "0") + intAnosAnt.ToString.Trim
                If strAnos = "00" Then
                    strAnos = "01"
                End If
                ' Months are counted by calendar-month boundaries with no anniversary adjustment,
                ' and the result only feeds aAnos and aMeses. For example, 53 months give 4 years
                ' and 5 months.
                intMesAnt = DateDiff(DateInterval.Month, datFecIng, datFec2)
                Leer_TabVacAgu()
                ' Example: a daily wage of 300, decDiasAgu 15, decDiasVac 12 and decPriVac 0.25
                ' give 4,500 plus 900. Dividing 5,400 by 365 adds 14.79.
                decAguBim = decSueDia * decDiasAgu
                decVacBim = decSueDia * decDiasVac * decPriVac
                decTem = Math.Round((decVacBim + decAguBim) / 365, 2)
                decSueIntBim = decSueIntBim + decTem
                ' The ceiling is tested against the integrated total.
                If decSueIntBim >= (mdecToEm * mdecUma) Then
                    decSueIntBim = (mdecToEm * mdecUma)
                End If
                intAnos = Fix(intMesAnt / 12)
                intMeses = intMesAnt - (intAnos * 12)
                ' When the 44th character of modVecNom is "1", a factor method replaces the amount
                ' worked out above, and the ceiling is not applied again. Example: 15/365 =
                ' 0.0410959, 12/365 × 0.25 = 0.0082192, and with no mintDiaGra the factor is
                ' 1.0493151, so 300 × factor = 314.79, plus the variable daily part.
                If Mid(modVecNom, 44, 1) = "1" Then
                    decIAG = Math.Round(decDiasAgu / 365, 7)
                    decIPV = Math.Round((decDiasVac / 365) * decPriVac, 7)
                    decIGra = Math.Round(mintDiaGra / 365, 7)
                    decFI = 1 + decIAG + decIPV + decIGra
                    decSueIntBim = Math.Round((decSueDia * decFI) + decSueDiaVar, 2)
                End If
                ' Writing to the view row makes the results show in grdEmp.
                davEmp(grdEmp.CurrentRowIndex).Item("aIngNetBim") = decIngBimTot
                davEmp(grdEmp.CurrentRowIndex).Item("aIngVarBim") = decIngBimVar
                davEmp(grdEmp.CurrentRowIndex).Item("aSueVarBim") = decSueDiaVar
                davEmp(grdEmp.CurrentRowIndex).Item("aSueIntBim") = decSueIntBim
                davEmp(grdEmp.CurrentRowIndex).Item("aAnos") = intAnos
                davEmp(grdEmp.CurrentRowIndex).Item("aMeses") = intMeses

                ' The database is changed only when chkBim is checked and bolUltFec is False;
                ' otherwise the results stay only in the grid.
                If chkBim.Checked Then
                    If bolUltFec = False Then
                        strEmp = "UPDATE NomEmp SET NomEmp_SueInt = " + PreparaStr(CStr(decSueIntBim)) + " ,NomEmp_FecMod = " + PreparaStr(strFecModG) + " WHERE NomEmp_Cve = " + PreparaStr(strClave)
                        ' The same UPDATE text goes to dapEmp.UpdateCommand and, through strDatos,
                        ' to Actualiza_datos2.
                        dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDNom)
                        strDatos = strEmp
                        Actualiza_datos2()
                        Actualizar_AltaBajaModif()
                        ' strTipo and strActividad must be set before Registra_seguridad is
                        ' called.
                        strTipo = "M"
                        strActividad = "Modif Auto: Emp:" + strClave + " " + strNomc + " Pue:" + strPue + " SueDia:" + Format(decSueDia, "#,##0.00") + " SueInt:" + Format(decSueIntBim, "#,##0.00")
                        Registra_seguridad()
                    End If
                End If
            Catch Ex As Exception
                MessageBox.Show(Ex.Message)
            End Try
            ' This moves to the next row so that the next pass of the loop reads the next
            ' employee.
            If grdEmp.CurrentRowIndex <> -1 Then
                grdEmp.UnSelect(grdEmp.CurrentRowIndex)
                grdEmp.CurrentRowIndex = intI + 1
            End If
        Next
        PBar1.Visible = False
        cnnBDTabVacAgu.Close()
        cnnBDTabVacAgu.Dispose()
        cnnBDNom.Close()
        cnnBDNom.Dispose()
        cnnBDNom2.Close()
        cnnBDNom2.Dispose()
        cnnBDNomNom.Close()
        cnnBDNomNom.Dispose()
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        ' After the batch, the grid goes back to and selects the first row.
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
    End Sub

    ''' <summary>
    ''' Lists the distinct payroll folios that have strPosX in the bimester. For each folio it
    ''' subtracts a limit from that folio's total for strPos and keeps only the excess, then returns
    ''' the sum of the excesses in decIngTem. In the call from Cargar_SalInt, strPos and strPosX
    ''' hold the same value.
    ''' </summary>
    Private Sub Calcular_IngresoVariable()
        strNomNom = "SELECT NomNom_FolNom AS aFolNom FROM NomNom WHERE NomNom_Emp = " + PreparaStr(strClave) + " AND NomNom_Tip = " + PreparaStr("0") + " AND NomNom_Pos = " + PreparaStr(strPosX) + " AND NomNom_Sta = " + PreparaStr("1") + " AND " + strBim + " GROUP BY NomNom_FolNom"
        Cargar_Nominas()
        decIngPunDes = 0
        For intN = 0 To davNomNom.Count - 1
            Try
                dr4 = dasNomNom.Tables("tabNomNom").Rows(intN)
            Catch ex As Exception

            End Try
            Try
                strFolNom = dr4.Item("aFolNom")
            Catch ex As Exception
                strFolNom = ""
            End Try
            strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " + PreparaStr(strClave) + " AND NomNom_Tip = " + PreparaStr("0") + " AND NomNom_Pos = " + PreparaStr(strPos) + " AND NomNom_Sta = " + PreparaStr("1") + " AND " + strBim + " AND NomNom_FolNom = " + PreparaStr(strFolNom)
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            Try
                decIngTemNom = cmdSum.ExecuteScalar
            Catch ex As Exception
                decIngTemNom = 0
            End Try
            strSum = "SELECT NomNom_SalInt FROM NomNom WHERE NomNom_Emp = " + PreparaStr(strClave) + " AND NomNom_Tip = " + PreparaStr("0") + " AND NomNom_Pos = " + PreparaStr(strPosX) + " AND NomNom_Sta = " + PreparaStr("1") + " AND " + strBim + " AND NomNom_FolNom = " + PreparaStr(strFolNom)
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            Try
                ' No matching row gives Nothing, which converts to 0. When several rows match,
                ' only the first value is used.
                decSueIntCdx = cmdSum.ExecuteScalar
            Catch ex As Exception
                decSueIntCdx = 0
            End Try
            ' A folio with no stored integrated wage uses the employee's aSueInt from the grid.
            If decSueIntCdx = 0 Then
                decSueIntCdx = decSueInt
            End If
            strSum = "SELECT NomNom_SalMinDF FROM NomNom WHERE NomNom_Emp = " + PreparaStr(strClave) + " AND NomNom_Tip = " + PreparaStr("0") + " AND NomNom_Pos = " + PreparaStr(strPosX) + " AND NomNom_Sta = " + PreparaStr("1") + " AND " + strBim + " AND NomNom_FolNom = " + PreparaStr(strFolNom)
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            Try
                decSalMinDFCdx = cmdSum.ExecuteScalar
            Catch ex As Exception
                decSalMinDFCdx = 0
            End Try
            ' A folio with no stored minimum falls back to mdecSalMin.
            If decSalMinDFCdx = 0 Then
                decSalMinDFCdx = mdecSalMin
            End If
            Select Case strPos
                Case "26"
                    Calcular_decDiasPunt()
                    ' Example: mPorPuntImss 10, decSueIntCdx 500 and 15 days give a limit of 750.
                    ' A folio total of 900 adds 150, and a total of 700 adds 0.
                    decIngTem2 = ((mPorPuntImss / 100) * decSueIntCdx) * (decDiasPunt)
                    If decIngTemNom <= decIngTem2 Then
                        decIngTem2 = 0
                    Else
                        decIngTem2 = decIngTemNom - decIngTem2
                    End If
                Case "28"
                    Calcular_DiasDespensa()
                    ' The limit is a percentage of the folio's minimum times the days from
                    ' Calcular_DiasDespensa. Totals at or under the limit add nothing.
                    decIngTem2 = ((mPorDespImss / 100) * decSalMinDFCdx) * (decDiasDesp)
                    If decIngTemNom <= decIngTem2 Then
                        decIngTem2 = 0
                    Else
                        decIngTem2 = decIngTemNom - decIngTem2
                    End If
            End Select
            decIngPunDes = decIngPunDes + decIngTem2
        Next
        decIngTem = decIngPunDes
    End Sub

    ''' <summary>
    ''' Chooses the day count for position "26" from the employee's unit and amount set by
    ''' Calcular_VariablesBase.
    ''' </summary>
    Private Sub Calcular_decDiasPunt()
        Select Case strUniBasX
            Case "0"
                DecDiasPunt = 15
                ' Values outside the listed ranges keep the default of 15, and fractions such
                ' as 6.5 fall in the next range. Any unit other than "0" or "1" leaves
                ' DecDiasPunt at its previous value.
                Select Case decCanBasX
                    ' Select Case takes the first case that matches, so exactly 6 gives 7 and
                    ' exactly 10 gives 10.
                    Case 0 To 6
                        DecDiasPunt = 7
                    Case 6 To 10
                        DecDiasPunt = 10
                    Case 10 To 30
                        DecDiasPunt = 15
                End Select
            Case "1"
                DecDiasPunt = 15
                Select Case decCanBasX
                    ' The hour limits are the day limits times 8 (48, 80, 240), and exactly 48
                    ' gives 7.
                    Case 0 To 48
                        DecDiasPunt = 7
                    Case 48 To 80
                        DecDiasPunt = 10
                    Case 80 To 240
                        DecDiasPunt = 15
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Leer_Emp2 must run first. When strCmbBas is "0", the unit and amount come from the
    ''' employee's position, and when it is "1", from the employee record. Any other value keeps the
    ''' values from the previous employee.
    ''' </summary>
    Private Sub Calcular_VariablesBase()
        Leer_Emp2()
        Select Case strCmbBas
            Case "0"
                strUniBasX = strBasSuePue
                decCanBasX = decCanBasPue
            Case "1"
                strUniBasX = strCmbUni
                decCanBasX = decCanBas
        End Select
        decHrsDiaX = decHrsDia
    End Sub
    ''' <summary>
    ''' Loads one employee by key. Each field is read inside its own Try, so a bad or NULL column
    ''' falls back to its default without losing the others.
    ''' </summary>
    Private Sub Leer_Emp2()
        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " + PreparaStr(strClave)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        ' Fields are read by ordinal from SELECT *, so these positions depend on
                        ' the NomEmp column order. If column 17 cannot be read, Leer_Pue2 is
                        ' skipped and the position values stay at their defaults.
                        decHrsDia = 0
                        strBasSuePue = "0"
                        decCanBasPue = 0
                        strCvePue = darEmp.GetString(17).Trim
                        Leer_Pue2()
                    Catch ex2 As Exception
                        strCvePue = ""
                    End Try

                    Try
                        strCmbUni = darEmp.GetString(31).Trim
                    Catch ex2 As Exception
                        strCmbUni = "0"
                    End Try
                    Try
                        decCanBas = darEmp.GetDecimal(32)
                    Catch ex2 As Exception
                        decCanBas = 0
                    End Try
                    Try
                        strCmbBas = darEmp.GetString(33).Trim
                    Catch ex2 As Exception
                        strCmbBas = "0"
                    End Try
                    ' bolExisteEmp becomes True only after a row has been read.
                    bolExisteEmp = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            ' Closing the reader lets the next query run on cnnBDNomEmp, because a connection
            ' allows only one open reader unless multiple active result sets are enabled.
            darEmp.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs while the employee reader is still open, which is why it uses its own connection,
    ''' cnnBDNomPue. It reads NomPue columns 3, 4 and 6 by ordinal.
    ''' </summary>
    Private Sub Leer_Pue2()
        bolExistePue = False
        Try
            'Lee las Puestos del Empleado
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " + PreparaStr(strCvePue)
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        decHrsDia = darPue.GetDecimal(3)
                    Catch ex2 As Exception
                        decHrsDia = 0
                    End Try
                    Try
                        strBasSuePue = darPue.GetString(4)
                    Catch ex2 As Exception
                        strBasSuePue = "0"
                    End Try
                    Try
                        decCanBasPue = darPue.GetDecimal(6)
                    Catch ex2 As Exception
                        decCanBasPue = 0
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
    ''' Adds up the quantities of positions "01", "02" and "14" on the current folio strFolNom. The
    ''' first two are converted from hours to days by dividing by decHrsDia when the unit is "1".
    ''' Example: 80 hours and 16 hours at 8 hours a day, plus 3, give 15 days.
    ''' </summary>
    Private Sub Calcular_DiasDespensa()
        decDiasDesp = 0
        ' strPosX is overwritten here and restored before this returns.
        Dim strPosAnt As String = strPosX
        strPosX = "01"
        Calcular_DecDiascdx()
        If strUniBasX = "1" Then
            decDiasCdx = decDiasCdx / decHrsDia
        End If
        decDiasDesp = decDiasDesp + decDiasCdx

        strPosX = "02"
        Calcular_DecDiascdx()
        If strUniBasX = "1" Then
            decDiasCdx = decDiasCdx / decHrsDia
        End If
        decDiasDesp = decDiasDesp + decDiasCdx

        strPosX = "14"
        Calcular_DecDiascdx()
        decDiasDesp = decDiasDesp + decDiasCdx
        ' Restoring strPosX matters because Calcular_IngresoVariable's queries for the same folio
        ' still use it.
        strPosX = strPosAnt
    End Sub

    Private Sub Calcular_DecDiascdx()
        strSum = "SELECT NomNom_Can FROM NomNom WHERE NomNom_Emp = " + PreparaStr(strClave) + " AND NomNom_Tip = " + PreparaStr("0") + " AND NomNom_Pos = " + PreparaStr(strPosX) + " AND NomNom_Sta = " + PreparaStr("1") + " AND " + strBim + " AND NomNom_FolNom = " + PreparaStr(strFolNom)
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        Try
            ' No row gives Nothing, which converts to 0, and a NULL quantity is caught and set to
            ' 0.
            decDiasCdx = cmdSum.ExecuteScalar
        Catch ex As Exception
            decDiasCdx = 0
        End Try
    End Sub
    ''' <summary>
    ''' Uses a fixed 55 days instead of Calcular_DiasDespensa. It keeps in decIngTem only the part
    ''' above the limit, or 0 when the amount is at or under it.
    ''' </summary>
    Private Sub Calcular_IngresoVarDespensa()
        Cargar_Nominas()
        If decSalMinDF = 0 Then
            decSalMinDF = mdecSalMin
        End If
        decIngTem2 = ((mPorDespImss / 100) * decSalMinDF) * (55)
        If decIngTem <= decIngTem2 Then
            decIngTem = 0
        Else
            decIngTem = decIngTem - decIngTem2
        End If
    End Sub
    ''' <summary>
    ''' The caller must set strNomNom first. The query fills a new DataSet, and davNomNom becomes
    ''' its default view, which Calcular_IngresoVariable then walks.
    ''' </summary>
    Private Sub Cargar_Nominas()
        Try
            dasNomNom.Clear()
            dapNomNom.SelectCommand = New SqlCommand(strNomNom, cnnBDNomNom)
            dasNomNom = New DataSet
            dapNomNom.Fill(dasNomNom, "tabNomNom")
            datNomNom = dasNomNom.Tables("tabNomNom")
            If dasNomNom Is Nothing = False Then
                davNomNom = New DataView
                davNomNom = dasNomNom.Tables("tabNomNom").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNomNom.Dispose()
            dasNomNom.Dispose()
        End Try
    End Sub

End Class
