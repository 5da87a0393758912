' Computes the exempt share of each payroll concept line and writes the line into the davCdx view
' behind grdCdx, either updating the selected row or taking the new-line path. Iniciar_Registrar
' drives the flow: Agregar_Factor sets decExt, perceptions then get decExe from
' Calcular_IngresoExento, and Proceso_Registrar hands off to Registra_EnGrid. grdCdx_Click and
' Verifica_ExisteEnGrid set bolNuevoCdx and the current row, and that choice decides whether a
' line is updated or treated as new. All methods share form-level fields (decCan, decUnit, decExt,
' decExe and the overtime accumulators), so decExt must be set before any exempt cap is applied.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Management

Partial Public Class frmNom_CalcularNomina

#Region " Funciones y Procedimientos Friend "

    ''' <summary>
    ''' Picks decExe by the concept code in txtCon.Text, and most branches then cap it at decExt.
    ''' That cap relies on Agregar_Factor having already set decExt.
    ''' </summary>
    Private Sub Calcular_IngresoExento()
        Select Case txtCon.Text
            Case "03" '* Horas extras doble
                Calcular_HrsExt03()
            Case "04" '* Horas extras triple
                Calcular_HrsExt04()
            Case "11" '* Previsión social
                ' Allowance is 30 UMA minus what has already been exempted in decAcumExeAgu,
                ' floored at zero. For example, UMA 100 and 2500 accumulated gives 500, and a
                ' decExt of 400 then lowers it to 400.
                decExe = (mdecUma * 30) - decAcumExeAgu
                If decExe < 0 Then decExe = 0
                '* dic-2017
                If decExt < decExe Then decExe = decExt
                '* dic-2017
            Case "12" '* Caja de ahorro
                ' Flat 15 UMA cap, with no earlier accumulation subtracted.
                decExe = mdecUma * 15
                '* dic-2017
                If decExt < decExe Then decExe = decExt
                '* dic-2017
            Case "13" '* Prima dominical
                ' In the single-line If below, both statements after Then run only when decExt is
                ' under one UMA. So decPriDom is set only in the capped case.
                decExe = mdecUma * 1 '* Siempre un día
                '* dic-2017
                If decExt < decExe Then decExe = decExt : decPriDom = decExt
                '* dic-2017
            Case "15" '* Bono de puntualidad
                ' Opens the connection on each call and sums the exempt amounts already posted for
                ' this employee under type "0", concept 15, status "1".
                cnnBDNom.ConnectionString = modstrcnnBDNom
                cnnBDNom.Open()
                '* 07-Ago-2014
                strSum = "SELECT SUM(NomNom_Exe) FROM NomNom WHERE NomNom_Emp = @Emp AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr("15") & " AND NomNom_Sta = " & PreparaStr("1")
                '* 07-Ago-2014
                cmdSum = New SqlCommand(strSum, cnnBDNom)
                cmdSum.Parameters.AddWithValue("@Emp", txtEmp.Text)
                Try
                    ' With no matching rows SUM returns DBNull, and the assignment to a decimal
                    ' throws. Any failure lands in the Catch and counts as nothing used, so the
                    ' full 15 UMA stays available.
                    decDiaPag = (cmdSum.ExecuteScalar())
                Catch ex As Exception
                    decDiaPag = 0
                End Try
                ' For example, UMA 100 and 1200 already exempted gives 1500 - 1200 = 300. Anything
                ' at or above 1500 floors to 0.
                decExe = (mdecUma * 15) - decDiaPag
                If decExe < 0 Then decExe = 0
                '* dic-2017
                If decExt < decExe Then decExe = decExt
                '* dic-2017
                cnnBDNom.Close()
                ' Open and Close sit outside the Try, so a failure to connect propagates to the
                ' caller instead of giving 0.
                cnnBDNom.Dispose()
            Case "16", "17" '* Prima quinquenal, Prima antigüedad
                Calcular_Antiguedad()
                ' Allows 90 UMA per unit of intAntig, which Calcular_Antiguedad sets just before.
                ' For example, UMA 100 and intAntig 3 gives 27000, before the decExt cap.
                decExe = (90 * mdecUma) * intAntig
                '* dic-2017
                If decExt < decExe Then decExe = decExt
                '* dic-2017
            Case Else
                ' For other concepts except 94, the numeric concept code is a 1-based position in
                ' strVecIspt. A "0" there makes the whole decExt exempt. Any other character, or a
                ' position past the end, leaves decExe at the 0 set by Iniciar_Registrar.
                If txtCon.Text <> "94" Then '* 94 es pago a Srio de Educación Pública
                    If Mid(strVecIspt, CInt(txtCon.Text), 1) = "0" Then
                        decExe = decExt
                    End If
                    '* 28-Ago-2014
                End If
        End Select

        '* 19-Jun-2013: 
        '* sin importar lo que diga el tipo de concepto, siempre va redondear a dos decimales
        decExe = Round(decExe, 2)
        '* 19-Jun-2013: 
        If Mid(modVecNom, 25, 1) = "1" Then
            ' When position 25 of modVecNom is "1", the two-decimal value is further rounded to
            ' whole units.
            decExe = Round(decExe, 0)
        End If

    End Sub

    ''' <summary>
    ''' Pays the first 9 hours at double rate and every hour beyond at triple. For example, decCan
    ''' 12 and decUniSf 50 gives 18*50 + 3*3*50 = 900 + 450 = 1350.
    ''' </summary>
    Private Sub Calcular_HrsExt03()
        If decCan > 9 Then
            decExt = (18 * decUniSf) + (((decCan - 9) * 3) * decUniSf)
        Else
            decExt = ((decCan * 2) * decUniSf)
        End If
        ' The exempt part is computed separately, always at double rate and within the shared hour
        ' and amount limits.
        Calcular_Exento()
    End Sub

    ''' <summary>
    ''' Every hour is paid at triple, but Calcular_Exento still values exempt hours at double.
    ''' </summary>
    Private Sub Calcular_HrsExt04()
        decExt = ((decCan * 3) * decUniSf)
        Calcular_Exento()
    End Sub

    ''' <summary>
    ''' Limits exempt hours to 9 in total across calls through decHrsExtAcu, and exempt money to 5
    ''' UMA through decExeTopAcu. Both accumulators only grow here. For example, 6 hours already
    ''' used plus decCan 5 leaves 3 exempt hours, worth 3*2*50 = 300 at rate 50.
    ''' </summary>
    Private Sub Calcular_Exento()
        decHrsExt = decCan
        If (decHrsExtAcu + decHrsExt) > 9 Then
            decHrsExtTem = 9 - decHrsExtAcu
            If decHrsExtTem > 0 Then
                decHrsExt = decHrsExtTem
            Else
                decHrsExt = 0
            End If
        End If
        ' This uses the hour count after the 9-hour clamp, not decCan.
        decExe = ((decHrsExt * 2) * decUniSf)
        decHrsExtAcu = decHrsExtAcu + decHrsExt
        '* 18 Sep 2013
        If decSueDia > mdecUma Then
            ' When the daily salary exceeds one UMA, only half the double-rate value is exempt. In
            ' the example, 300 becomes 150.
            decExe = decExe / 2
        End If
        '* 18 Sep 2013
        If (decExe + decExeTopAcu) > (5 * mdecUma) Then
            ' With UMA 100 and 400 already exempted, 150 would pass 500, so only 100 is kept and
            ' the accumulator reaches 500.
            decExe = (5 * mdecUma) - decExeTopAcu
            If decExe < 0 Then decExe = 0
        End If
        decExeTopAcu = decExeTopAcu + decExe
    End Sub

#End Region

    ''' <summary>
    ''' Wired to both Click and DoubleClick. It loads the current row back into the edit controls so
    ''' the line can be changed.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        If davCdx.Count() > 0 Then
            strCveTip = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTip")
            strCveCon = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos").ToString.Trim
            ' Leer_Con2 reads the concept named by strCveTip and strCveCon. An strMod of "0" then
            ' blocks the edit before any field is touched.
            Leer_Con2()
            If strMod = "0" Then
                MessageBox.Show("No se permite modificar el concepto" & vbCr & _
                                strCveCon & " " & strDesCon, _
                                "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ErrorProv.SetError(cmbTip, "")
            ' Clearing bolNuevoCdx makes Registra_EnGrid overwrite this row. It also stops
            ' Agregar_Factor from applying decFac a second time to a unit price that already
            ' carries it.
            bolNuevoCdx = False
            bolNvo = False
            ' Uses the stored type value directly as the combo index, so type values must match
            ' combo positions.
            cmbTip.SelectedIndex = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTip")
            txtCla.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCla").ToString.Trim
            txtDep.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aDep").ToString.Trim
            txtPue.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPue").ToString.Trim
            txtCon.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos").ToString.Trim
            lblDes.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aNcon").ToString.Trim
            decCan = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan")
            decCan = Round(decCan, 2)
            lblUni.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni").ToString.Trim
            decUnit = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUnit")
            strSta = davCdx.Item(grdCdx.CurrentRowIndex).Item("aSta")
            decSubPago = davCdx.Item(grdCdx.CurrentRowIndex).Item("aSub")
            strFolio = davCdx.Item(grdCdx.CurrentRowIndex).Item("aFol")
            decSubFijo = davCdx.Item(grdCdx.CurrentRowIndex).Item("aFij")
            modClaveNom = davCdx.Item(grdCdx.CurrentRowIndex).Item("aFolNom")
            txtCan.Text = Format(decCan, "#,##0.00")
            txtUnit.Text = Format(decUnit, "#,##0.00")
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ActivarInactivar_Grabar(False)
            '* 21 may 2013
            'se guarda el sueldo base para comparar después
            If strCmbTip = "0" And txtCon.Text = modCveOrd Then
                decUnitOrd = decUnit
                bolStaOrd = True
            End If
            '* 21 may 2013
        End If
    End Sub

    ''' <summary>
    ''' Returns the form to its idle state: reloads the grid format, clears the employee and payment
    ''' fields, and hides the row buttons.
    ''' </summary>
    Private Sub Proceso_cancelar()
        txtCon.Enabled = False
        ActivarInactivar_Registro(False)
        cmbTab.Enabled = True
        Carga_FormatoCdx()
        Inicializa_RegEmp()
        Inicializa_RegPago()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        txtCon.Focus()
    End Sub

    ''' <summary>
    ''' Entry point for recording one concept line. Each step uses the fields left by the one
    ''' before.
    ''' </summary>
    Private Sub Iniciar_Registrar()

        ' Clears the previous line's subsidy and exempt values. Concepts that never assign decExe
        ' then record zero exempt.
        decSubPago = 0
        decSubFijo = 0
        decExe = 0

        ' Must run first, because decExt becomes the cap for every exempt calculation below.
        Agregar_Factor()

        '* 08-Ago-2017
        Select Case strCmbTip
            Case "0"
                If txtCon.Text = modCveOrd Then
                    decCantOrd = decCan
                    ' One sixth of the ordinary quantity, for example 15 days gives 2.5. decImpSep
                    ' is then 2.5 times the unit price.
                    decCantSep = decCantOrd / 6
                    decImpOrd = decExt
                    decImpSep = decCantSep * decUnit
                End If
            Case "1"
        End Select
        '* 08-Ago-2017

        Select Case strCmbTip
            Case "0"
                '* 12-Jul-2013
                decUniSf = decUnit
                Calcular_IngresoExento()
            Case "1"
                ' For the ISPT and IMSS deductions, the pending decSubPag and decSubFij move into
                ' this line and are zeroed so they are used only once. Any other deduction simply
                ' discards them.
                If modCveIspt = txtCon.Text Then
                    decSubPago = decSubPag
                    decSubFijo = decSubFij
                    decSubPag = 0
                    decSubFij = 0
                ElseIf txtCon.Text = modCveImss Then
                    decSubPago = decSubPag
                    decSubFijo = decSubFij
                    decSubPag = 0
                    decSubFij = 0
                Else
                    decSubPag = 0
                    decSubFij = 0
                End If
        End Select

        ' Finalizar_ProcesoRegistrar runs afterwards whether or not a line was written.
        Proceso_Registrar()

        Inicializa_RegPago()
        cmbTip.Enabled = True
        txtCon.Enabled = True
        Habilitar_Campos()
        Inicializar_ErrorProv()
        bolNuevoCdx = True
        bolNvo = True
        txtCon.Focus()

    End Sub

    ''' <summary>
    ''' Only new lines are scaled by decFac. For example, unit 100 and factor 1.5 gives 150. A
    ''' quantity of 0 treats the unit as a flat amount, so decExt is 150; a quantity of 2 gives 300.
    ''' </summary>
    Private Sub Agregar_Factor()
        If bolNuevoCdx = True Then
            decUnit = decUnit * decFac
        End If
        If decCan = 0 Then
            decExt = decUnit
        Else
            decExt = decCan * decUnit
        End If
    End Sub

    Private Sub Proceso_Registrar()
        ' ISPT is always registered, even at zero. Other concepts need a positive unit, subsidy or
        ' decFijAnt.
        If modCveIspt = txtCon.Text Then
            Registrar_concepto()
        Else
            If decUnit > 0 Or decSubPago > 0 Or decFijAnt > 0 Then
                Registrar_concepto()
            End If
        End If
        Finalizar_ProcesoRegistrar()
    End Sub

    ''' <summary>
    ''' Totals are refreshed even when Registra_EnGrid leaves early on a missing folio.
    ''' </summary>
    Private Sub Registrar_concepto()
        Registra_EnGrid()
        Exhibe_Totales()
        If davCdx.Count > 0 Then
            ' Sorting by type then position reorders the view, so the current row is moved to the
            ' last index afterwards.
            davCdx.Sort = "aTip, aPos"
            grdCdx.CurrentRowIndex = davCdx.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Clears the entry fields, hides the row buttons and re-enables saving, ready for the next
    ''' concept.
    ''' </summary>
    Private Sub Finalizar_ProcesoRegistrar()
        Inicializar_Registro()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        ActivarInactivar_Grabar(True)
        txtCon.Focus()
    End Sub

    ''' <summary>
    ''' Prepares the dates, rounding, folio and calendar period for the line. It then updates the
    ''' current row, or for new lines sets strPosX and strDescripcion and runs the subsidy
    ''' calculation.
    ''' </summary>
    Private Sub Registra_EnGrid()

        '* 03-Nov-2017
        If strCmbTip = "0" Then
            ' Any perception turns on the deduction recalculation. The ordinary salary quantity is
            ' also kept as days worked.
            bolCalcDed = True
            btnCalcDed.Visible = True
            If txtCon.Text = modCveOrd Then
                decDiasTrab = decCan
            End If
        End If
        '* 03-Nov-2017

        strFec1G = Format(dtpFec1.Value.Date, "yyyyMMdd")
        strFec2G = Format(dtpFec2.Value.Date, "yyyyMMdd")
        strFecG = Format(Today.Date, "yyyyMMdd")

        decUnit = Round(decUnit, 2)

        decExt = Round(decExt, 2)

        ' Turns a null folio into an empty string, so the concatenations and the "" checks below
        ' behave.
        If strFolio = vbNullString Then strFolio = ""

        '* 31-Dic-2014
        If strCmbTip = "0" Then
            ' Perceptions never carry a folio or a loan description.
            strTip = "0"
            strFolio = ""
            strDesc = ""
        Else

            strCveTip = strCmbTip
            strCveCon = txtCon.Text.Trim
            ' Deductions are looked up again here. Leer_Cxc fetches folio data only when strTip is
            ' not "0".
            Leer_Con2()

            If strTip = "0" Then
                strFolio = ""
                strDesc = ""
            Else
                '* 30-Jun-2014: 
                Leer_Cxc()
            End If

        End If
        '* 31-Dic_2014

        '* 07-Oct-2017
        '* Calendario cotidiano
        '* mes
        strTem = mMes
        ' Left-pads the month to two digits, so "3" becomes "03". The bimester and quarter come
        ' from the same month text; for example "08" gives bimester "04" and quarter "03".
        strNmes = StrDup(2 - Len(strTem.Trim), "0") & strTem.Trim
        '* bimestre
        Select Case strTem
            Case "01", "02"
                strNBim = "01"
            Case "03", "04"
                strNBim = "02"
            Case "05", "06"
                strNBim = "03"
            Case "07", "08"
                strNBim = "04"
            Case "09", "10"
                strNBim = "05"
            Case "11", "12"
                strNBim = "06"
        End Select
        '* trimestre
        Select Case strTem
            Case "01", "02", "03" : strNtri = "01"
            Case "04", "05", "06" : strNtri = "02"
            Case "07", "08", "09" : strNtri = "03"
            Case "10", "11", "12" : strNtri = "04"
        End Select

        '* 21-Sep-2012
        '* se quitan los decimales a pago
        '* La posición 25 de modVecNom determina si el cálculo será completo ó por salario entero,
        '* lo cual descarta el centavo del concepto de pago.
        If Mid(modVecNom, 25, 1) = "1" Then
            ' Same whole-unit rule as in Calcular_IngresoExento, applied here to the subsidy, the
            ' unit price and the extended amount.
            decSubPago = Round(decSubPago, 0)
            decUnit = Round(decUnit, 0)
            decExt = Round(decExt, 0)
        End If
        '* 07-Ago-2013

        If mMetCal = 2 And strCmbTip = "0" And txtCon.Text = "28" Then
            ' Under calculation method 2, perception 28 is also rounded to whole units.
            decSubPago = Round(decSubPago, 0)
            decUnit = Round(decUnit, 0)
            decExt = Round(decExt, 0)
        End If

        '* 18-Ago-2014
        If bolNomProt = False Then
            ' Outside protected payroll, loan deductions (strCveTipX "1") and savings deductions
            ' ("2") without a folio are rejected. Exit Sub happens before any row is written.
            If strCmbTip = "1" Then
                Select Case strCveTipX
                    Case "1"
                        If strFolio = "" Then
                            Beep()
                            MessageBox.Show("El concepto de préstamo " & txtCon.Text & " " & strDesCon & "," & vbCr & _
                                            "no tiene folio asignado." & vbCr & _
                                            "Debe asignarlo en alta de préstamos, para que" & vbCr & _
                                            "sea registrado automáticamente.", _
                                            "No autorizado...", MessageBoxButtons.OK)
                            Exit Sub
                        End If
                    Case "2"
                        If strFolio = "" Then
                            Beep()
                            MessageBox.Show("El concepto de ahorro " & txtCon.Text & " " & strDesCon & "," & vbCr & _
                                            "no tiene folio asignado." & vbCr & _
                                            "Debe asignarlo en alta de ahorros, para que" & vbCr & _
                                            "sea registrado automáticamente.", _
                                            "No autorizado...", MessageBoxButtons.OK)
                            Exit Sub
                        End If
                End Select
            End If
        End If
        '* 18-Ago-2014


        Select Case strCmbTip
            Case "0"
                Select Case txtCon.Text
                    Case "28"
                        ' Concept 28 has its unit label cleared, and that empty text is what the
                        ' row stores in aUni.
                        lblUni.Text = ""
                End Select
            Case "1"
        End Select

        If bolNuevoCdx = True Then

            '* 25-11-2010
            '* Ponemos un switch para saber si el concepto es el primario, para después calcular IMSS
            If strCmbTip = "0" And txtCon.Text = modCveOrd Then
                '* 21 may 2013
                'se agrega validación tipo=0 únicamente en percepciones, porque aquí no se puede tener deducciones
                bolStaOrd = True
                '* 21 may 2013
            End If

            strSta = "0"

            ' Builds the description from the label, two spaces, the folio, a space and the
            ' description, cut to 80 characters.
            strDescripcion = Mid(lblDes.Text.Trim & "  " & strFolio & " " & strDesc, 1, 80)

            ' strPosX and strDescripcion are the values Registrar_EnGrid writes into aPos and
            ' aNcon.
            strPosX = txtCon.Text

            '* Validación subsidio
            If Mid(modVecNom, 41, 1) = "1" Then
                If Mid(modVecNom, 40, 1) = "1" Then
                    Calcular_SubsidioEmpleoSoloMes()
                Else
                    Calcular_SubsidioEmpleo()
                End If
            Else
                Calcular_SubsidioEmpleo_Ori()
            End If

        Else

            strSta = "0"

            ' Clamps decExe to the range 0 to decExt before it is stored.
            Validar_Exento()

            Try

                ' Overwrites the row at CurrentRowIndex, set either by grdCdx_Click or by
                ' Verifica_ExisteEnGrid.
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aFec1") = dtpFec1.Value.Date
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aFec2") = dtpFec2.Value.Date
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aEmp") = txtEmp.Text
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aNemp") = lblEmp.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPag") = nupPag.Value.ToString
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCla") = txtCla.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aNcla") = lblCla.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDep") = txtDep.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aNdep") = lblDep.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPue") = txtPue.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aNpue") = lblPue.Text.Trim

                davCdx.Item(grdCdx.CurrentRowIndex).Item("aTip") = strCmbTip
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos") = txtCon.Text
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aNcon") = lblDes.Text.Trim

                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan") = decCan
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni") = lblUni.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aUnit") = decUnit
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aExt") = decExt
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aSta") = strSta

                '* 06-Ene-2012
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aSub") = decSubPago
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aFol") = strFolio
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aFij") = decSubFijo

                davCdx.Item(grdCdx.CurrentRowIndex).Item("aFolNom") = modClaveNom

                '* 05 Jul 2014
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aFec") = Today.Date

                '* 07-Oct-2017
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aExe") = decExe

                davCdx.Item(grdCdx.CurrentRowIndex).Item("aMes") = strNmes
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aBim") = strNBim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aTri") = strNtri

                davCdx.Item(grdCdx.CurrentRowIndex).Item("aSalInt") = decSueInt
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aSalMinDF") = mdecSalMin
                '* 07-Oct-2017

            Catch ex As Exception 'datarowview
                ' On an error the message is shown. Columns already assigned before it keep their
                ' new values.
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Appends a new row with the same columns as the update path. It takes the concept and
    ''' description from strPosX and strDescripcion, and the names from the lblDes* labels.
    ''' </summary>
    Private Sub Registrar_EnGrid()

        '* 22-Jun-2017
        'Registro de Movimiento en Grid
        Validar_Exento()

        Try

            Dim drwCdx As DataRowView = davCdx.AddNew()
            ' BeginEdit and EndEdit hold the row back from the view until every column is filled.
            drwCdx.BeginEdit()

            drwCdx("aFec1") = dtpFec1.Value.Date
            drwCdx("aFec2") = dtpFec2.Value.Date
            drwCdx("aEmp") = txtEmp.Text
            drwCdx("aNemp") = lblEmp.Text.Trim
            drwCdx("aPag") = nupPag.Value.ToString
            drwCdx("aCla") = txtCla.Text.Trim
            drwCdx("aNcla") = lblDesCla.Text.Trim
            drwCdx("aDep") = txtDep.Text.Trim
            drwCdx("aNdep") = lblDesDep.Text.Trim
            drwCdx("aPue") = txtPue.Text.Trim
            drwCdx("aNpue") = lblDesPue.Text.Trim

            drwCdx("aTip") = strCmbTip
            drwCdx("aPos") = strPosX
            drwCdx("aNcon") = strDescripcion

            drwCdx("aCan") = decCan
            drwCdx("aUni") = lblUni.Text.Trim
            drwCdx("aUnit") = decUnit
            drwCdx("aExt") = decExt
            drwCdx("aSta") = strSta

            drwCdx("aSub") = decSubPago
            drwCdx("aFol") = strFolio
            drwCdx("aFij") = decSubFijo

            drwCdx("aFolNom") = modClaveNom

            drwCdx("aFec") = Today.Date

            '* 07-Oct-2017
            drwCdx("aExe") = decExe

            drwCdx("aMes") = strNmes
            drwCdx("aBim") = strNBim
            drwCdx("aTri") = strNtri

            drwCdx("aSalInt") = decSueInt
            drwCdx("aSalMinDF") = mdecSalMin
            '* 07-Oct-2017

            drwCdx.EndEdit()

        Catch ex As Exception 'datarowview
            MessageBox.Show(ex.Message)
        End Try
        '* 22-Jun-2017

    End Sub

    ''' <summary>
    ''' Keeps the exempt amount between 0 and the extended amount. For example, decExt 300 turns a
    ''' decExe of 450 into 300, and -20 into 0.
    ''' </summary>
    Private Sub Validar_Exento()

        If decExe < 0 Then decExe = 0

        '* dic-2017
        If decExt < decExe Then decExe = decExt
        '* dic-2017

    End Sub

    ''' <summary>
    ''' Looks for a row with the same type and concept. A match makes Registra_EnGrid update that
    ''' row in place instead of adding another.
    ''' </summary>
    Private Sub Verifica_ExisteEnGrid()

        '* 09-Ene-2015
        If davCdx.Count > 0 Then
            For intDv = 0 To davCdx.Count - 1
                ' Each row visited becomes current, so on a match CurrentRowIndex is left on the
                ' matching row.
                grdCdx.CurrentRowIndex = intDv
                grdCdx.UnSelect(intDv)

                If davCdx.Item(grdCdx.CurrentRowIndex).Item("aTip") = Me.strCmbTip And davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos") = Me.txtCon.Text Then
                    bolNuevoCdx = False
                    Exit Sub
                End If
            Next
            ' Set only after a full scan with no match. With an empty view the flag keeps its
            ' previous value.
            bolNuevoCdx = True
        End If
        '* 09-Ene-2015

    End Sub


End Class
