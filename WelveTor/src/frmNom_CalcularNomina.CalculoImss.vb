' Payroll helpers for the form: they read the concept grid and several payroll tables into shared
' form fields. The summing routines walk davCdx by moving grdCdx.CurrentRowIndex one row at a
' time, add into fields such as decTotIng, decIngSujDed, decDiasInf and decDias, and then leave
' the grid cursor on a fixed row. The reader routines load loans, savings, folio balances and
' employer IMSS rates, and Calcular_Imss multiplies the rates and caps that Leer_PrmImss fills.
' Leer_Ispt and Leer_Subsidio take the first bracket that covers decIngParaSub, which
' Verificar_IngresosTotales sets. The Buscar_* routines report through bolNuevoCdx whether a
' concept already has a row in the grid.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds aExt from every row whose aTip is "0" into decTotIng, then moves the cursor back to row
    ''' 0. Example: rows (aTip 0, aExt 100), (aTip 1, aExt 30) and (aTip 0, aExt 50) give 150.
    ''' </summary>
    Private Sub Calcular_DecTotIng()
        decTotIng = 0
        For intI = 0 To davCdx.Count - 1
            ' The cursor is set first because the row is then read through grdCdx.CurrentRowIndex,
            ' not through intI.
            grdCdx.CurrentRowIndex = intI
            strTipC = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aTip"), String)
            Select Case strTipC
                Case "0"
                    Try
                        intPos = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aPos"), Integer)
                    Catch ex As Exception
                        ' An aPos value that cannot be converted falls back to position 1.
                        intPos = 1
                    End Try
                    decTotIng = decTotIng + CType(davCdx.Item(grdCdx.CurrentRowIndex)("aExt"), Decimal)
            End Select
        Next
        If davCdx.Count > 0 Then
            grdCdx.CurrentRowIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Works like Calcular_DecTotIng, but an income row is added only when the character of
    ''' strVecCon at its aPos is "1". Example: with strVecCon "0110", a row with aPos 2 and aExt 200
    ''' is added, and a row with aPos 4 is skipped.
    ''' </summary>
    Private Sub Calcular_DecIngSujDed()
        decIngSujDed = 0
        For intI = 0 To davCdx.Count - 1
            grdCdx.CurrentRowIndex = intI
            strTipC = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aTip"), String)
            Select Case strTipC
                Case "0"
                    Try
                        intPos = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aPos"), Integer)
                    Catch ex As Exception
                        intPos = 1
                    End Try
                    ' Mid counts from 1. A position past the end of strVecCon returns an empty
                    ' string, so that row is not counted.
                    If Mid(strVecCon, intPos, 1) = "1" Then
                        decIngSujDed = decIngSujDed + CType(davCdx.Item(grdCdx.CurrentRowIndex)("aExt"), Decimal)
                    End If
            End Select
        Next
        If davCdx.Count > 0 Then
            grdCdx.CurrentRowIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Sums aCan of income rows into decDiasInf when aPos is exactly "01", "02" or "14". The test
    ''' compares text, so "1" or " 01" does not match. An aCan value that cannot be converted counts
    ''' as 0.
    ''' </summary>
    Private Sub Calcular_DiasInf()
        decDiasInf = 0
        For intI = 0 To davCdx.Count - 1
            grdCdx.CurrentRowIndex = intI
            strTipC = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aTip"), String)
            Select Case strTipC
                Case "0"
                    strPosC = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aPos"), String)
                    Select Case strPosC
                        Case "01", "02", "14"
                            Try
                                decDias = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aCan"), Decimal)
                            Catch ex As Exception
                                decDias = 0
                            End Try
                            decDiasInf = decDiasInf + decDias
                    End Select
            End Select
        Next
        If davCdx.Count > 0 Then
            grdCdx.CurrentRowIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Loads one row per loan key for the employee in txtEmp, holding the summed debits and
    ''' credits, and exposes the result through davPre.
    ''' </summary>
    Private Sub Leer_Prestamos()
        Try
            ' When bolMul is True the caller opens and closes cnnBDNomPre, so this routine neither
            ' opens nor closes it.
            If Not bolMul Then
                cnnBDNomPre.ConnectionString = modstrcnnBDNom
                cnnBDNomPre.Open()
            End If
            ' HAVING filters after grouping, so each key of the employee gives one row. Example:
            ' two NomCdx rows for one key, with Deb 100 and 50, give aDeb 150.
            strPre = "SELECT NomCdx_Emp as aEmp, NomCdx_Cve as aCve, SUM(NomCdx_Deb) AS aDeb, SUM(NomCdx_Hab) AS aHab FROM NomCdx GROUP BY NomCdx_Emp, NomCdx_Cve HAVING Nomcdx_Emp = @Emp"
            dapPre.SelectCommand = New SqlCommand(strPre, cnnBDNomPre)
            dapPre.SelectCommand.Parameters.AddWithValue("@Emp", txtEmp.Text.Trim)
            dasPre = New DataSet
            dapPre.Fill(dasPre, "tblPre")
            datPre = dasPre.Tables("tblPre")
            ' On failure the error is shown and the view from the previous read is emptied.
            If dasPre Is Nothing = False Then
                davPre = New DataView
                davPre = dasPre.Tables("tblPre").DefaultView
            End If
        Catch ex As Exception
            If davPre IsNot Nothing AndAlso davPre.Table IsNot Nothing Then
                davPre.Table.Clear()
            End If
            MessageBox.Show(ex.Message)
        Finally
            dapPre.Dispose()
            dasPre.Dispose()
            If Not bolMul Then
                cnnBDNomPre.Close()
                cnnBDNomPre.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The savings counterpart of Leer_Prestamos: it groups NomCd2 by employee and key and exposes
    ''' the rows through davAho. The bolMul rule for the connection is the same.
    ''' </summary>
    Private Sub Leer_Ahorros()
        Try
            If Not bolMul Then
                cnnBDNomAho.ConnectionString = modstrcnnBDNom
                cnnBDNomAho.Open()
            End If
            strAho = "SELECT NomCd2_Emp as aEmp, NomCd2_Cve as aCve, SUM(NomCd2_Deb) AS aDeb, SUM(NomCd2_Hab) AS aHab FROM NomCd2 GROUP BY NomCd2_Emp, NomCd2_Cve HAVING Nomcd2_Emp = @Emp"
            dapAho.SelectCommand = New SqlCommand(strAho, cnnBDNomAho)
            dapAho.SelectCommand.Parameters.AddWithValue("@Emp", txtEmp.Text.Trim)
            dasAho = New DataSet
            dapAho.Fill(dasAho, "tblAho")
            datAho = dasAho.Tables("tblAho")
            ' As with loans, on failure the error is shown and davAho is emptied.
            If dasAho Is Nothing = False Then
                davAho = New DataView
                davAho = dasAho.Tables("tblAho").DefaultView
            End If
        Catch ex As Exception
            If davAho IsNot Nothing AndAlso davAho.Table IsNot Nothing Then
                davAho.Table.Clear()
            End If
            MessageBox.Show(ex.Message)
        Finally
            dapAho.Dispose()
            dasAho.Dispose()
            If Not bolMul Then
                cnnBDNomAho.Close()
                cnnBDNomAho.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reads the NomCxc row for strFolio on cnnBDNomCxc, which is not opened here. Column 5 goes to
    ''' decPag, column 9 to strCvePre and column 11 to strStaInfFij. decPag and strCvePre are reset
    ''' first, so a folio with no row leaves 0 and "". strStaInfFij is not reset, so it keeps its
    ''' earlier value.
    ''' </summary>
    Private Sub Leer_decPag()
        decPag = 0
        strCvePre = ""
        Try
            strCxc = "SELECT * FROM NomCxc WHERE NomCxc_Cve = @Cve"
            cmdCxc = New SqlCommand(strCxc, cnnBDNomCxc)
            cmdCxc.Parameters.AddWithValue("@Cve", strFolio)
            dapCxc.SelectCommand = New SqlCommand(strCxc, cnnBDNomCxc)
            dapCxc.SelectCommand.Parameters.AddWithValue("@Cve", strFolio)
            darCxc = cmdCxc.ExecuteReader()
            If darCxc.HasRows Then
                If darCxc.Read Then
                    ' Each column read has its own Try, so a null or a value of the wrong type
                    ' sets only that field to its fallback.
                    Try
                        decPag = darCxc.GetDecimal(5)
                    Catch ex As Exception
                        decPag = 0
                    End Try
                    Try
                        strCvePre = darCxc.GetString(9)
                    Catch ex As Exception
                        strCvePre = ""
                    End Try
                    Try
                        strStaInfFij = darCxc.GetString(11)
                    Catch ex As Exception
                        strStaInfFij = "0"
                    End Try
                End If
            End If
        Catch EX As Exception
            MessageBox.Show(EX.Message)
        Finally
            cmdCxc.Dispose()
            dapCxc.Dispose()
            darCxc.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the NomCxp row for strFolio on cnnBDNomCxp. Column 4 goes to decPag and column 8 to
    ''' strCveAho. Leer_decPag also writes decPag, so whichever routine runs last sets its value.
    ''' </summary>
    Private Sub Leer_decAho()
        decPag = 0
        strCveAho = ""
        Try
            strCxp = "SELECT * FROM NomCxp WHERE NomCxp_Cve = @Cve"
            cmdCxp = New SqlCommand(strCxp, cnnBDNomCxp)
            cmdCxp.Parameters.AddWithValue("@Cve", strFolio)
            dapCxp.SelectCommand = New SqlCommand(strCxp, cnnBDNomCxp)
            dapCxp.SelectCommand.Parameters.AddWithValue("@Cve", strFolio)
            darCxp = cmdCxp.ExecuteReader()
            If darCxp.HasRows Then
                If darCxp.Read Then
                    Try
                        decPag = darCxp.GetDecimal(4)
                    Catch ex As Exception
                        decPag = 0
                    End Try
                    Try
                        strCveAho = darCxp.GetString(8)
                    Catch ex As Exception
                        strCveAho = ""
                    End Try
                End If
            End If
        Catch EX As Exception
            MessageBox.Show(EX.Message)
        Finally
            cmdCxp.Dispose()
            dapCxp.Dispose()
            darCxp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills decLimInf, decLimSup, decFij and decPorc from the first tblTab row whose aSup is at
    ''' least decIngParaSub. Example: with aSup limits 1000 and 5000, an income of 3000 selects the
    ''' second row. If no row matches, decFij and decPorc stay 0 and the limits keep their earlier
    ''' values.
    ''' </summary>
    Private Sub Leer_Ispt()
        If davTab.Count > 0 Then
            decFij = 0
            decPorc = 0
            ' When chkAgu is checked, decIngParaSub is not recalculated, so it keeps whatever
            ' value it had before this call.
            If Not chkAgu.Checked Then
                Call Verificar_IngresosTotales()
            End If
            For intI = 0 To davTab.Count - 1
                Try
                    ' Rows are read by index from dasTab's table, so only davTab.Count depends on
                    ' the view. The table's own row order decides which bracket matches first.
                    dr1 = dasTab.Tables("tblTab").Rows(intI)
                    ' Because the test is <=, an income exactly equal to a bracket's upper limit
                    ' falls in that bracket. A row with a value that cannot be converted is
                    ' skipped by the empty Catch.
                    If decIngParaSub <= CType(dr1("aSup"), Decimal) Then
                        decLimInf = CType(dr1("aInf"), Decimal)
                        decLimSup = CType(dr1("aSup"), Decimal)
                        decFij = CType(dr1("aFij"), Decimal)
                        decPorc = CType(dr1("aPor"), Decimal)
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Finds the first tblSub row whose aSup is at least decIngParaSub and stores its aFij and
    ''' aInf. This routine always recalculates decIngParaSub first. If no row matches, decSubFij
    ''' stays 0.
    ''' </summary>
    Private Sub Leer_Subsidio()
        If davSub.Count > 0 Then
            decSubFij = 0
            Call Verificar_IngresosTotales()
            For intI = 0 To davSub.Count - 1
                Try
                    dr1 = dasSub.Tables("tblSub").Rows(intI)
                    If decIngParaSub <= CType(dr1("aSup"), Decimal) Then
                        decSubFij = CType(dr1("aFij"), Decimal)
                        decIngInf = CType(dr1("aInf"), Decimal)
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' When position 42 of modVecNom is "1", the bracket lookups use decTotIngAnt. Otherwise they
    ''' use decTotIng.
    ''' </summary>
    Private Sub Verificar_IngresosTotales()
        If Mid(modVecNom, 42, 1) = "1" Then
            decIngParaSub = decTotIngAnt
        Else
            decIngParaSub = decTotIng
        End If
    End Sub

    ''' <summary>
    ''' Builds the employee IMSS amount in decImss. The daily average is decTotIngSinSub divided by
    ''' 7, 10 or 15 according to mintTipNom. Any other value leaves decSueDiaPrm as it was.
    ''' Contributions are computed only when that average is above mdecSalMin; otherwise decImss
    ''' stays 0.
    ''' </summary>
    Private Sub Calcular_Imss()
        decImss = 0
        'Calcular el sueldo base de cotización
        Select Case mintTipNom
            Case 0 'Semanal
                decSueDiaPrm = decTotIngSinSub / 7
            Case 1 'Decenal
                decSueDiaPrm = decTotIngSinSub / 10
            Case Is = 2
                decSueDiaPrm = decTotIngSinSub / 15
        End Select
        'Calcular topes para invalidez y vejez y para enfermedades y maternidad
        If decSueDiaPrm > mdecSalMin Then
            'Tope de invalidez y vejez
            If decSueInt > (decTopInvVej * mdecUma) Then
                ' Caps are multiples of mdecUma. Example: mdecUma 100 with decTopInvVej 25 gives a
                ' cap of 2500, and a decSueInt of 400 stays 400.
                decIntInvVej = decTopInvVej * mdecUma
            Else
                decIntInvVej = decSueInt
            End If
            'Tope de enfermedades y maternidad
            If decSueInt > (decTopEnfMat * mdecUma) Then
                decIntEnfMat = decTopEnfMat * mdecUma
            Else
                decIntEnfMat = decSueInt
            End If
            'Calcular el Excedente al triple del salario minimo
            If decSueInt > (3 * mdecUma) Then
                ' The excess is taken from the capped wage. Example: mdecUma 100 and decIntEnfMat
                ' 400 give an excess of 100.
                decExcIntEnfMat = decIntEnfMat - (3 * mdecUma)
            Else
                decExcIntEnfMat = 0
            End If
            'Multiplicar los diferentes conceptos del patron por los dias de imss()
            If bolSueNet Then
                decDias = mdecFacDiaMes
            Else
                Call Calcular_DiasImss()
            End If
            decDiasImss = decDias
            ' When position 16 of modVecNom is "1", the full period length replaces the counted
            ' days.
            If Mid(modVecNom, 16, 1) = "1" Then 'Suspencion de imss
                Select Case mintTipNom
                    Case 0 'Semanal
                        decDiasImss = 7
                    Case 1 'Decenal
                        decDiasImss = 10
                    Case Is = 2
                        decDiasImss = 15
                End Select
            End If
            ' The rates are percentages. Four terms multiply only days by rate. The others also
            ' multiply by a capped wage or by the excess. Example: 7 days, decIntEnfMat 400 and
            ' decEnfMatDinEmp 0.25 give 7 × 400 × 0.0025 = 7.
            decTotRieTra = decDiasImss * (decRieTraEmp / 100)
            decTotEnfMatH3 = decDiasImss * (decEnfMatH3Emp / 100)
            decTotEnfMatM3 = (decDiasImss * decExcIntEnfMat) * (decEnfMatM3Emp / 100)
            decTotEnfMatDin = (decDiasImss * decIntEnfMat) * (decEnfMatDinEmp / 100)
            decTotEnfMatPen = (decDiasImss * decIntEnfMat) * (decEnfMatPenEmp / 100)
            decTotInvVid = (decDiasImss * decIntInvVej) * (decInvVidEmp / 100)
            decTotGua = decDiasImss * (decGuaEmp / 100)
            decTotCesVej = (decDiasImss * decIntInvVej) * (decCesVejEmp / 100)
            decTotRet = decDiasImss * (decRetEmp / 100)
            decImss = decTotRieTra + decTotEnfMatH3 + decTotEnfMatM3 + decTotEnfMatDin + decTotEnfMatPen + _
                     decTotInvVid + decTotGua + decTotCesVej + decTotRet

            If Mid(modVecNom, 16, 1) <> "1" Then 'Suspencion de imss
                If strUniOrd = "1" Then 'Se captura por hora
                    If mintTipNom = 0 Then
                        Try
                            ' Dividing a Decimal by a decHrs of zero throws DivideByZeroException.
                            ' The Catch then divides by 8 instead.
                            decImss = decImss / decHrs
                        Catch ex As Exception
                            decImss = decImss / 8
                        End Try
                    End If
                End If
            End If
        End If
        ' This check runs even when the contribution block was skipped. The amount is zeroed only
        ' when the daily wage equals the minimum, decPriDom is positive and the grid has three or
        ' fewer income rows.
        If Mid(modVecNom, 43, 1) = "1" Then
            'Pagar prima dominical
            If decSueDia = mdecSalMin AndAlso decPriDom > 0 Then
                intKont = 0
                For intK = 0 To davCdx.Count - 1
                    If davCdx.Item(intK)("aTip") = "0" Then
                        intKont = intKont + 1
                    End If
                Next
                If intKont <= 3 Then
                    decImss = 0
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sums aCan into decDias for income rows whose aPos is flagged "1" in strVecCon. It leaves the
    ''' cursor on the last row, not on row 0. An aPos that is not numeric throws, and this routine
    ''' does not catch it.
    ''' </summary>
    Private Sub Calcular_DiasImss()
        If davCdx.Count > 0 Then
            ' intReg is an Integer, so the row count's text is converted back to a number.
            intReg = davCdx.Count.ToString
            decDias = 0
            grdCdx.CurrentRowIndex = 0
            For intI = 1 To intReg
                strTipC = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aTip"), String)
                Select Case strTipC
                    Case "0"
                        strPosC = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aPos"), String)
                        Select Case strTipC
                            Case "0"
                                strPosC = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aPos"), String)
                                intPos = CType(strPosC, Integer)
                                If Mid(strVecCon, intPos, 1) = "1" Then
                                    decDiasTemp = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aCan"), Decimal)
                                    decDias = decDias + decDiasTemp
                                End If
                        End Select
                End Select
                ' The cursor moves at the end of each pass. On the last pass it is set to intReg,
                ' past the last row, and the assignment after the loop puts it back on the last
                ' row.
                grdCdx.CurrentRowIndex = intI
            Next
            grdCdx.CurrentRowIndex = intReg - 1
        End If
    End Sub

    ''' <summary>
    ''' Opens its own connection and reads the NomIms row for strCvePrm. Employer rates come from
    ''' every third column from 2 to 26, and caps come from columns 28 to 31. If no row matches, all
    ''' these fields keep their earlier values.
    ''' </summary>
    Private Sub Leer_PrmImss()
        Try
            cnnBDNomIms.ConnectionString = modstrcnnBDNom
            cnnBDNomIms.Open()
            strIms = "SELECT * FROM NomIms WHERE NomIms_Cve = @Cve"
            cmdIms = New SqlCommand(strIms, cnnBDNomIms)
            cmdIms.Parameters.AddWithValue("@Cve", strCvePrm)
            dapIms.SelectCommand = New SqlCommand(strPrm, cnnBDNomIms)
            darIms = cmdIms.ExecuteReader()
            If darIms.HasRows Then
                If darIms.Read Then
                    Try
                        decRieTraEmp = darIms.GetDecimal(2)
                    Catch ex As Exception
                        decRieTraEmp = 0
                    End Try
                    Try
                        decEnfMatH3Emp = darIms.GetDecimal(5)
                    Catch ex As Exception
                        decEnfMatH3Emp = 0
                    End Try
                    Try
                        decEnfMatM3Emp = darIms.GetDecimal(8)
                    Catch ex As Exception
                        decEnfMatM3Emp = 0
                    End Try
                    Try
                        decEnfMatDinEmp = darIms.GetDecimal(11)
                    Catch ex As Exception
                        decEnfMatDinEmp = 0
                    End Try
                    Try
                        decEnfMatPenEmp = darIms.GetDecimal(14)
                    Catch ex As Exception
                        decEnfMatPenEmp = 0
                    End Try
                    Try
                        decInvVidEmp = darIms.GetDecimal(17)
                    Catch ex As Exception
                        decInvVidEmp = 0
                    End Try
                    Try
                        decGuaEmp = darIms.GetDecimal(20)
                    Catch ex As Exception
                        decGuaEmp = 0
                    End Try
                    Try
                        decCesVejEmp = darIms.GetDecimal(23)
                    Catch ex As Exception
                        decCesVejEmp = 0
                    End Try
                    Try
                        decRetEmp = darIms.GetDecimal(26)
                    Catch ex As Exception
                        decRetEmp = 0
                    End Try
                    Try
                        ' A cap that falls back to 0 becomes a zero cap in Calcular_Imss. Any
                        ' positive decSueInt is then clamped to 0 in that branch.
                        decTopEnfMat = darIms.GetDecimal(28)
                    Catch ex As Exception
                        decTopEnfMat = 0
                    End Try
                    Try
                        decTopInvVej = darIms.GetDecimal(29)
                    Catch ex As Exception
                        decTopInvVej = 0
                    End Try
                    Try
                        decTopInf = darIms.GetDecimal(30)
                    Catch ex As Exception
                        decTopInf = 0
                    End Try
                    Try
                        decTopSar = darIms.GetDecimal(31)
                    Catch ex As Exception
                        decTopSar = 0
                    End Try
                End If
            End If
        Catch EX As Exception
            MessageBox.Show(EX.Message, "Status", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        Finally
            cmdIms.Dispose()
            dapIms.Dispose()
            darIms.Close()
            cnnBDNomIms.Close()
            cnnBDNomIms.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolNuevoCdx to False when a deduction row (aTip "1") has an aPos equal to strConcepto.
    ''' It exits with the cursor left on that row.
    ''' </summary>
    Private Sub Buscar_ConceptoDed()
        bolNuevoCdx = True
        If davCdx.Count > 0 Then
            intReg = davCdx.Count.ToString
            grdCdx.CurrentRowIndex = 0
            For intI = 1 To intReg
                ' The grid values are compared with strings directly, with no explicit conversion.
                If davCdx.Item(grdCdx.CurrentRowIndex)("aTip") = "1" Then
                    If davCdx.Item(grdCdx.CurrentRowIndex)("aPos") = strConcepto Then
                        bolNuevoCdx = False
                        Exit Sub
                    End If
                End If
                grdCdx.CurrentRowIndex = intI
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same search as Buscar_ConceptoDed, but it looks at income rows (aTip "0").
    ''' </summary>
    Private Sub Buscar_ConceptoIng()
        bolNuevoCdx = True
        If davCdx.Count > 0 Then
            intReg = davCdx.Count.ToString
            grdCdx.CurrentRowIndex = 0
            For intI = 1 To intReg
                If davCdx.Item(grdCdx.CurrentRowIndex)("aTip") = "0" Then
                    If davCdx.Item(grdCdx.CurrentRowIndex)("aPos") = strConcepto Then
                        bolNuevoCdx = False
                        Exit Sub
                    End If
                End If
                grdCdx.CurrentRowIndex = intI
            Next
        End If
    End Sub

    ''' <summary>
    ''' A deduction row counts as existing only when both aPos and aFol equal strConcepto. A row
    ''' where only one of them matches leaves bolNuevoCdx True.
    ''' </summary>
    Private Sub Buscar_Concepto2()
        bolNuevoCdx = True
        If davCdx.Count > 0 Then
            intReg = davCdx.Count.ToString
            grdCdx.CurrentRowIndex = 0
            For intI = 1 To intReg
                If davCdx.Item(grdCdx.CurrentRowIndex)("aTip") = "1" Then
                    If davCdx.Item(grdCdx.CurrentRowIndex)("aPos") = strConcepto Then
                        If davCdx.Item(grdCdx.CurrentRowIndex)("aFol") = strConcepto Then
                            bolNuevoCdx = False
                            Exit Sub
                        End If
                    End If
                End If
                grdCdx.CurrentRowIndex = intI
            Next
        End If
    End Sub

End Class
