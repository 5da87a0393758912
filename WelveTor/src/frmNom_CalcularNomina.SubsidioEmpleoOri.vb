' Builds the payroll grid rows for income tax and the employment subsidy when the current concept
' is salary, as part of the payroll calculation form. The method has no parameters and returns
' nothing: it sets shared form fields (strCmbTip, strPosX, strDescripcion, decUnit, decExt) and
' then calls Registrar_EnGrid, which turns those fields into a row. Leer_Concepto runs the query
' left in strCon and sets bolExisteCon and strDes, so each query must be built right before its
' call. Rows already in davCdx are read to total income and patched afterward to reset or move
' subsidy amounts. Any other concept, table or type is registered as the caller prepared it.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The caller must set strCmbTip, strTabNom, txtCon and the monthly amounts (decSubMes,
    ''' decFijAnt, decSubAnt, decIsptMes, decTotIsptMes, decSubPago) first. The branch that emits
    ''' adjustment rows switches strCmbTip between "1" and "0" and leaves it at "1" when done.
    ''' </summary>
    Private Sub Calcular_SubsidioEmpleo_Ori()
        'Rutina que se usó la última vez que se hizo la primer quincena de marzo del 2010
        'Rutina temporal para calcular y pagar subsidio nuevo para empleo
        '07/03/2010
        '1. Calcular subsidio con nueva tabla
        If strCmbTip = "1" Then 'Percepciones
            ' strTabNom is compared as a string, so the order is by character, not by number.
            If strTabNom >= "3" Then 'Quincena,Semanal,Decenal,Unica, Mensual
                If txtCon.Text = "01" Then 'Sueldo
                    ' The adjustment rows are built only when no subsidy was caused this month and
                    ' a positive prior fixed amount exists. Every other combination goes to the
                    ' Else branch below.
                    If decSubMes = 0 And decFijAnt > 0 Then 'Se tiene que considerar lo que se salvó en el "saldo a favor" contra la regla 2.1.24
                        ' cmbTab.SelectedIndex chooses how the tax for the row is found. Indexes
                        ' 0–2 use a difference of monthly totals, index 3 recomputes the tax for
                        ' the period from a table, and index 4 leaves decUnit as it was.
                        Select Case cmbTab.SelectedIndex
                            Case 0, 1, 2
                                ' Example: decIsptMes 500, decTotIsptMes 200, decFijAnt 120 and
                                ' decSubAnt 30 give 500 − 200 − 120 + 30 = 210.
                                decUnit = decIsptMes - decTotIsptMes - decFijAnt + decSubAnt
                            Case 3
                                ' mintTipNom sets the table code and decSalMinDed as a multiple of
                                ' mdecUma before Carga_TablaIspt is called. Any value other than
                                ' 0–2 leaves both unchanged from earlier.
                                Select Case mintTipNom
                                    Case 0 'Quincenal
                                        strTabIspt = "07"
                                        decSalMinDed = 7 * mdecUma
                                    Case 1 'Semanal
                                        strTabIspt = "10"
                                        decSalMinDed = 10 * mdecUma
                                    Case 2 'Decenal
                                        strTabIspt = "15"
                                        decSalMinDed = 15 * mdecUma
                                End Select
                                Carga_TablaIspt()
                                decTotIngX = 0
                                ' Adds up aExt over the grid rows whose aTip is "0" and whose aExe
                                ' is zero. The total is the income used for the period table.
                                For intK = 0 To davCdx.Count - 1
                                    If davCdx(intK).Item("aTip") = "0" And davCdx(intK).Item("aExe") = 0 Then
                                        decTotIngX = decTotIngX + davCdx(intK).Item("aExt")
                                    End If
                                Next intK
                                decTotIngAnt = decTotIng
                                decTotIng = decTotIngX

                                Leer_Ispt()
                                ' Uses decLimInf, decPorc and decFij as they stand after
                                ' Leer_Ispt. Example: income 5000, lower limit 4000, 10 percent
                                ' and fixed 200 give 1000 × 0.10 + 200 = 300.
                                decUnit = (decTotIngX - decLimInf) * (decPorc / 100) + decFij
                                ' Math.Round on a Decimal with two places rounds halves to even by
                                ' default.
                                decUnit = Math.Round(decUnit, 2)
                                decIsptPer = decUnit
                                decTotIng = decTotIngAnt
                            Case 4

                        End Select

                        decExt = decUnit
                        decSubFijo = 0
                        strPosX = "01"
                        strDescripcion = "ISPT"
                        ' Each concept row follows the same steps: set a default text, query
                        ' NomCon by key and position through PreparaStr, and use strDes in place
                        ' of the default when the concept exists.
                        strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("1") & " AND NomCon_Pos = " & PreparaStr(strPosX)
                        Leer_Concepto()
                        If bolExisteCon Then
                            strDescripcion = strDes
                        End If
                        If decUnit > 0 Then
                            If decFijAnt <= 0 Then
                                Registrar_EnGrid()
                            End If
                        End If

                        ' Emits three key "1" rows: 91 with decFijAnt, 93 with decSubAnt −
                        ' decFijAnt, and 92 with decSubAnt, each only when positive. Example:
                        ' decSubAnt 150 and decFijAnt 100 give rows of 100, 50 and 150. If
                        ' decSubAnt were below decFijAnt, row 93 would be skipped.
                        If decFijAnt > 0 Then
                            'Poner como concepto 0 "Ajuste al subsidio causado" el importe de fijo1
                            decSubPago = 0
                            decSubFijo = 0
                            decUnit = decFijAnt
                            decExt = decUnit
                            strPosX = "91"
                            strDescripcion = "Ajuste al subsidio causado"
                            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("1") & " AND NomCon_Pos = " & PreparaStr(strPosX)
                            Leer_Concepto()
                            If bolExisteCon Then
                                strDescripcion = strDes
                            End If
                            If decUnit > 0 Then
                                Registrar_EnGrid()
                            End If

                            'Se calcula el "I.S.R por ajuste mensual" como la resta de "Subsidio para el empleo" menos "ajuste subsidio"
                            decUnit = decSubAnt - decFijAnt
                            decExt = decUnit
                            strPosX = "93"
                            strDescripcion = "ISR por ajuste mensual"
                            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("1") & " AND NomCon_Pos = " & PreparaStr(strPosX)
                            Leer_Concepto()
                            If bolExisteCon Then
                                strDescripcion = strDes
                            End If
                            If decUnit > 0 Then
                                Registrar_EnGrid()
                            End If

                            'Se hace un "ajuste en subsidio" por la integridad en la variable de decsubanterio
                            decUnit = decSubAnt
                            decExt = decUnit
                            strPosX = "92"
                            strDescripcion = "Ajuste en Subsidio para el empleo (efectivamente entregado al trabajador)"
                            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("1") & " AND NomCon_Pos = " & PreparaStr(strPosX)
                            Leer_Concepto()
                            If bolExisteCon Then
                                strDescripcion = strDes
                            End If
                            If decUnit > 0 Then
                                Registrar_EnGrid()
                            End If

                            'Generar de forma independiente los regsitros 91, 93 y 92 para que si el usuario incluye el importe en alguna pericepcion , se pague
                            'El usuario en caso de que sea isr podra cambiar el importe a 0 y la impresion de recibos tendrpa que estar controlada, sobre la
                            'Impresion de conceptos en 0 y no presentar al impresor en los recibos estos conceptos para el empleado
                            'Los conceptos 91, 93, 92 son sistema y deberán tener formulas, del tipo Formula=[90], Formula=[91], Formula=[93]-[91]
                            strCmbTip = "0"
                            ' The same positive or negative difference chooses between a refund
                            ' and an added tax. With index 3, monthly tax 900, period tax 300 and
                            ' month total 700 give −100.
                            Select Case cmbTab.SelectedIndex
                                Case 0, 1, 2
                                    decUnit = decFijAnt - decSubAnt
                                Case 3
                                    decUnit = decIsptMes - decIsptPer - decTotIsptMes
                                Case 4
                                    decUnit = decIsptMes - decIsptPer - decTotIsptAno
                            End Select
                            ' A negative result becomes a refund row 93 for its absolute value,
                            ' and a positive result becomes an ISPT row at "01". Zero adds
                            ' nothing.
                            Select Case decUnit
                                Case Is < 0
                                    decUnit = -1 * decUnit
                                    decExt = decUnit
                                    strPosX = "93"
                                    strDescripcion = "Reintegro de ISR pagado en exceso"
                                    strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("0") & " AND NomCon_Pos = " & PreparaStr(strPosX)
                                    Leer_Concepto()
                                    If bolExisteCon Then
                                        strDescripcion = strDes
                                    End If
                                    If decUnit > 0 Then
                                        Registrar_EnGrid()
                                    End If
                                Case Is > 0
                                    strCmbTip = "1"
                                    decExt = decUnit
                                    decSubFijo = 0
                                    strPosX = "01"
                                    strDescripcion = "ISPT"
                                    strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("1") & " AND NomCon_Pos = " & PreparaStr(strPosX)
                                    Leer_Concepto()
                                    If bolExisteCon Then
                                        strDescripcion = strDes
                                    End If
                                    If decUnit > 0 Then
                                        'Checa si Es  una nomina de Extraordinario y el parametro de que subsidiem no tiene subsidio
                                        If Mid(modVecNom, 37, 1) = "1" AndAlso decSueDia <= mdecSalMin Then
                                            decUnit = 0
                                            decExt = 0
                                        End If
                                        Registrar_EnGrid()
                                    End If
                                    strCmbTip = "0"
                            End Select
                            ' Row 91 of key "0" holds decFijAnt − decSubAnt and appears only when
                            ' the prior fixed amount is larger.
                            decUnit = decFijAnt - decSubAnt
                            decExt = decUnit
                            strPosX = "91"
                            strDescripcion = "ISR ajustado por subsidio"
                            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("0") & " AND NomCon_Pos = " & PreparaStr(strPosX)
                            Leer_Concepto()
                            If bolExisteCon Then
                                strDescripcion = strDes
                            End If
                            If decUnit > 0 Then
                                Registrar_EnGrid()
                            End If

                            strCmbTip = "0"
                            ' Row 92 of key "0" repeats decSubAnt and is skipped when it is zero
                            ' or negative.
                            decUnit = decSubAnt
                            decExt = decUnit
                            strPosX = "92"
                            strDescripcion = "Subsidio efectivamente entregado que no correspondía"
                            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("0") & " AND NomCon_Pos = " & PreparaStr(strPosX)
                            Leer_Concepto()
                            If bolExisteCon Then
                                strDescripcion = strDes
                            End If
                            If decUnit > 0 Then
                                Registrar_EnGrid()
                            End If

                            'Recarga tabla para quincenal
                            Select Case cmbTab.SelectedIndex
                                Case 0, 1, 2
                                Case 3 'Quincenal
                                    strTabIspt = "30"
                                    decSalMinDed = mdecFacDiaMes * mdecUma
                                    Carga_TablaIspt()
                                Case 4
                            End Select
                            ' Restores the perception type so the caller goes on from a known
                            ' state.
                            strCmbTip = "1"
                        End If
                    Else  'Se quiere calcular un Ajuste al Subsidio Causado, verificar si el IMSS pagó Subsidio
                        ' With no subsidy this month and no prior fixed amount, the row prepared
                        ' by the caller is registered without change.
                        If decSubMes = 0 And decFijAnt = 0 Then 'El IMSS No ha Pagado Subsidio
                            Registrar_EnGrid()
                        Else 'El Imss ha Pagado subsidio
                            ' If more subsidy was caused than tax, decSubPago is made
                            ' non-negative. Otherwise a positive decSubAnt replaces it, and a zero
                            ' or negative decSubAnt keeps it.
                            If decSubMes > decIsptMes Then 'El imss pago mas subsidio del que correspondia al trabajador
                                If decSubPago < 0 Then
                                    decSubPago = -1 * decSubPago
                                End If
                            Else
                                If decSubAnt > 0 Then 'En el ajuste se entrego mas subsidio del que le correspondia
                                    decSubPago = decSubAnt
                                Else
                                    decSubPago = decSubPago
                                End If
                            End If
                            ' Registers the caller's row only after decSubPago has been settled.
                            Registrar_EnGrid()
                            ' A positive decSubAnt adds a row 92 on each side with decSubPago.
                            ' After each one is added, aFij and aSub are cleared on every row at
                            ' position 92 of that type, including the row just added.
                            If decSubAnt > 0 Then
                                strCmbTip = "0"
                                decUnit = decSubPago
                                decExt = decUnit
                                strPosX = "92"
                                strDescripcion = "Subsidio efectivamente entregado que no correspondía"
                                strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("0") & " AND NomCon_Pos = " & PreparaStr(strPosX)
                                Leer_Concepto()
                                If bolExisteCon Then
                                    strDescripcion = strDes
                                End If
                                If decUnit > 0 Then
                                    Registrar_EnGrid()
                                End If

                                'Borra en "Subsidio efectivamente entregado" y "ajuste en subsidio entregado" y deja el ajuste al subsidio
                                'como subsidio que le corresponde al trabajador //PARA EL EMPLEADO
                                For intI = 0 To davCdx.Count - 1
                                    If davCdx(intI).Item("aTip") = "0" And davCdx(intI).Item("aPos") = "92" Then
                                        davCdx(intI).Item("aFij") = 0
                                        davCdx(intI).Item("aSub") = 0
                                    End If
                                Next intI

                                'Borra en "Subsidio efectivamente entregado" y "ajuste en subsidio entregado" y deja el ajuste al subsidio
                                'como subsidio que le corresponde al trabajador //PARA EL EMPLEADO SEGUNDO REGISTRO 
                                strCmbTip = "1"
                                decUnit = decSubPago
                                decExt = decUnit
                                strPosX = "92"
                                strDescripcion = "Ajuste en Subsidio para el empleo (efectivamente entregado al trabajador)"
                                strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("1") & " AND NomCon_Pos = " & PreparaStr(strPosX)
                                Leer_Concepto()
                                If bolExisteCon Then
                                    strDescripcion = strDes
                                End If
                                If decUnit > 0 Then
                                    Registrar_EnGrid()
                                End If

                                For intI = 0 To davCdx.Count - 1
                                    If davCdx(intI).Item("aTip") = "1" And davCdx(intI).Item("aPos") = "92" Then
                                        davCdx(intI).Item("aFij") = 0
                                        davCdx(intI).Item("aSub") = 0
                                    End If
                                Next intI
                            End If
                            ' The salary rows at "01" of type "1" are changed in only two cases.
                            ' If character 37 is "1" and the daily salary is above mdecSalMin,
                            ' they get decSubPago added to aUnit and aExt and their aSub cleared.
                            ' If decSubAnt is not positive, they are zeroed. If character 37 is
                            ' not "1", or the salary is at most the minimum, they stay as they
                            ' are.
                            If decSubAnt > 0 Then
                                If Mid(modVecNom, 37, 1) = "1" Then
                                    If decSueDia <= mdecSalMin Then
                                    Else
                                        For intI = 0 To davCdx.Count - 1
                                            If davCdx(intI).Item("aTip") = "1" And davCdx(intI).Item("aPos") = "01" Then
                                                davCdx(intI).Item("aUnit") = davCdx(intI).Item("aUnit") + decSubPago
                                                davCdx(intI).Item("aExt") = davCdx(intI).Item("aExt") + decSubPago
                                                davCdx(intI).Item("aSub") = 0
                                            End If
                                        Next intI
                                    End If
                                End If
                            Else
                                For intI = 0 To davCdx.Count - 1
                                    If davCdx(intI).Item("aTip") = "1" And davCdx(intI).Item("aPos") = "01" Then
                                        davCdx(intI).Item("aUnit") = 0
                                        davCdx(intI).Item("aExt") = 0
                                    End If
                                Next intI
                            End If
                        End If
                    End If
                Else
                    ' Concepts other than "01" are registered as prepared.
                    Registrar_EnGrid()
                End If
            Else
                ' Tables below "3" skip the subsidy logic.
                Registrar_EnGrid()
            End If
        Else
            ' Any type other than "1" is registered directly.
            Registrar_EnGrid()
        End If
    End Sub

End Class
