' Builds the payroll complement XML in the nomina12 namespace for one employee inside
' NominaComplemento. It loads the template from strComplementoBase and fills the attributes of the
' Nomina, Emisor, Receptor and Percepciones elements from form fields. It then appends Percepcion
' children (with HorasExtra children for concepts 03, 04 and 45), an optional
' SeparacionIndemnizacion, Deduccion nodes, an OtrosPagos block and Incapacidades, reading the
' rows of davIngr (income) and davEgre (deductions). Helper routines such as Leer_TipPerDed and
' Calcular_intDiasHe are called after shared fields like strCveCon, strPosCon, decCan and
' decHrsExt have been set. Their outputs, such as strTipPerDed, strNomCon and intDiasHe, are read
' right after each call, so the order of assignments around every call matters.
Imports System.Windows.Forms
Imports System.Xml
Imports CrystalDecisions.CrystalReports.engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Imports System.Math
Imports Sie.Psj.ActualizaBDCnt
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports Sie.Psj.ActualizaSsKey
Imports zxing.QrCode
Imports System.Management

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only by side effects on NominaComplemento and on form fields such as mPerPag, mImssEmp
    ''' and the dec* accumulators. The only early exit is a failed template load; any other
    ''' exception raised outside the local Try blocks ends the method with the document partly
    ''' filled.
    ''' </summary>
    Public Sub CreaComplementoNom()
        'vamos a crear complemento de nomina
        Try
            ' A failed load shows the message and leaves the method. Every lookup below
            ' takes element 0 of a nomina12 tag and sets attributes through Item, so the template
            ' must already contain those elements and attributes.
            NominaComplemento.Load(strComplementoBase)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        ' Whitespace handling during Load follows the value this property had at load time, so
        ' setting it here only affects later operations on the document, such as saving.
        NominaComplemento.PreserveWhitespace = False

        '-------------------datos de nomina-------------------
        Dim atrCompNom As XmlAttributeCollection
        ' The lookup by name (Item would take an index) returns Nothing for an attribute the template
        ' does not define, and setting Value on it throws. Only Curp and Sindicalizado are guarded by Try.
        atrCompNom = NominaComplemento.GetElementsByTagName("Nomina", "http://www.sat.gob.mx/nomina12")(0).Attributes()
        'propiedades del complemento
        atrCompNom("Version").Value = "1.2"
        ' These form fields are copied as text without reformatting, so they must already hold the
        ' exact string form the template attribute expects.
        atrCompNom("TipoNomina").Value = strTipoNomina
        atrCompNom("FechaPago").Value = mFecPag
        atrCompNom("FechaInicialPago").Value = mFecIniPag
        atrCompNom("FechaFinalPago").Value = mFecFinPag
        ' A zero day count is replaced by the text "1.000", so a value of "0.000" is written as
        ' 1.000 days. CDec is not guarded here, so non-numeric text in mNumDiasPagEmp raises an
        ' exception that ends the method.
        If CDec(mNumDiasPagEmp) = 0 Then mNumDiasPagEmp = Format(1, "##0.000")
        atrCompNom("NumDiasPagados").Value = mNumDiasPagEmp
        ' TotalPercepciones is written on every run. TotalDeducciones is written only for a
        ' positive decDedu; otherwise the template's own value stays in place.
        atrCompNom("TotalPercepciones").Value = Format(decPerc, "##0.00")
        If decDedu > 0 Then
            atrCompNom("TotalDeducciones").Value = Format(decDedu, "##0.00")
        End If
        'aqui depende del tipo pago XML(tabla nomina), si <3 se jala decOtrPag + decPrest
        If strTabNom >= "3" Then
            ' strTabNom is compared as a string, character by character: "3", "4" and "30" take
            ' this branch, while "2" and "10" take the Else branch. Both branches write the sum of
            ' decOtrPag and decPrest when it is positive, e.g. 150 + 50 gives "200.00".
            If decOtrPag + decPrest > 0 Then atrCompNom("TotalOtrosPagos").Value = Format(decOtrPag + decPrest, "##0.00")
        Else 'se jala igual que como estaba para tipos de pago 01,02 o 04
            If (decOtrPag + decPrest) > 0 Then
                atrCompNom("TotalOtrosPagos").Value = Format(decOtrPag + decPrest, "##0.00")
            Else
                'agregar totalotros pagos siempre cuando <= '2' y deducciones ISR=0
                If mTotSubCau > 0 Then
                    ' The guard tests mTotSubCau, but the value written is decSubSat. With
                    ' mTotSubCau at 80 and decSubSat at 0, the attribute becomes "0.00".
                    atrCompNom("TotalOtrosPagos").Value = Format(decSubSat, "##0.00")
                    '-------------------------------------------------------------
                End If
            End If
        End If

        '-------------------------datos del emisor-------------------
        atrCompNom = NominaComplemento.GetElementsByTagName("Emisor", "http://www.sat.gob.mx/nomina12")(0).Attributes()
        ' A 13-character RFC sets the issuer's Curp. The empty Catch lets the run continue when
        ' the template has no Curp attribute on Emisor, because the lookup then returns Nothing
        ' and setting Value fails.
        If Len(mRfcEmisor) = 13 Then 'es persona fisica
            Try
                atrCompNom("Curp").Value = mCurpEmisor
            Catch ex As Exception

            End Try
        End If
        ' strTipCto is compared as a string: "01" to "08" (and an empty string) are below "09" and
        ' set RegistroPatronal. "09", "10" and "99" fall to the empty Case Else, which leaves the
        ' template value untouched.
        If Len(mRegPat) > 0 Then
            Select Case strTipCto
                Case Is < "09"
                    atrCompNom("RegistroPatronal").Value = mRegPat
                Case Else

            End Select
        End If
        '-------------------------datos del empleado-------------------
        atrCompNom = NominaComplemento.GetElementsByTagName("Receptor", "http://www.sat.gob.mx/nomina12")(0).Attributes()
        ' The receiver's Curp is written for every contract type, unlike the social-security
        ' fields below.
        atrCompNom("Curp").Value = mCurpEmp
        Select Case strTipCto
            Case Is < "09"
                ' The value is passed to Revisa_Imss through the shared strImss field: it is
                ' copied in, the routine is called, and the result is copied back. mImssEmp
                ' therefore keeps whatever Revisa_Imss leaves in strImss.
                strImss = mImssEmp
                Revisa_Imss()
                mImssEmp = strImss
                atrCompNom("NumSeguridadSocial").Value = mImssEmp
                atrCompNom("FechaInicioRelLaboral").Value = mFecIniRelLabEmp
                atrCompNom("Antigüedad").Value = strAntigEmp
            Case Else

        End Select

        ' Only the value "0" writes Sindicalizado, as "Sí". The Try lets the run continue when the
        ' template lacks that attribute, and any other strCmbTra value leaves the template as it
        ' is.
        If strCmbTra = "0" Then
            Try
                atrCompNom("Sindicalizado").Value = "Sí"
            Catch ex As Exception

            End Try
        End If
        ' TipoContrato is written for every contract type, while TipoJornada, RiesgoPuesto and the
        ' salary attributes below follow the same string test against "09" used above.
        atrCompNom("TipoContrato").Value = strTipCto
        Select Case strTipCto
            Case Is < "09"
                atrCompNom("TipoJornada").Value = strTipoJorEmp
            Case Else

        End Select
        atrCompNom("TipoRegimen").Value = strTipRegEmp
        atrCompNom("NumEmpleado").Value = mNumEmp
        atrCompNom("Departamento").Value = mDeptoEmp
        atrCompNom("Puesto").Value = mPuestoEmp
        Select Case strTipCto
            Case Is < "09"
                atrCompNom("RiesgoPuesto").Value = mRiesPueEmp
            Case Else

        End Select
        ' For a payroll of type "E", the form field mPerPag itself is overwritten with "99". Later
        ' code that reads mPerPag therefore also sees "99".
        If strTipoNomina = "E" Then
            mPerPag = "99"
        End If
        atrCompNom("PeriodicidadPago").Value = mPerPag
        'hacer validacion de clabe banamex 18 digitos
        If Len(mClabeEmp) = 18 Then
            atrCompNom("CuentaBancaria").Value = mClabeEmp
        Else
            If mCveBan <> "" Then
                atrCompNom("Banco").Value = mCveBan
            End If
            If mCtaBanEmp <> "" Then
                atrCompNom("CuentaBancaria").Value = mCtaBanEmp
            End If
        End If
        Select Case strTipCto
            Case Is < "09"
                ' Both attributes receive the same mSalDiaIntEmp text.
                atrCompNom("SalarioBaseCotApor").Value = mSalDiaIntEmp
                atrCompNom("SalarioDiarioIntegrado").Value = mSalDiaIntEmp
            Case Else

        End Select

        atrCompNom("ClaveEntFed").Value = strSatEntFed
        'Configura Percepciones
        bolIncapacidad = False
        bolIndemnizacion = False
        decTotGrav = 0
        decTotExe = 0
        '-----------
        decIndemnizacion = 0
        decPrimaAntiguedad = 0
        bolIndem = False
        'Suma percepciones para el nodo percepcion
        For intW = 0 To davIngr.Count - 1
            strCveCon = "0"
            strPosCon = davIngr(intW).Item("aPos").ToString().Trim()
            If strPosCon = "24" Then 'salta el pago en especie
                decImp = 0
                decExe = 0
            Else
                Try
                    ' A value that CDec cannot convert, such as DBNull or non-numeric text, counts
                    ' as 0 instead of stopping the run.
                    decImp = CDec(davIngr(intW).Item("aExt"))
                Catch eImp As Exception
                    decImp = 0
                End Try
                Try
                    decExe = CDec(davIngr(intW).Item("aExe"))
                Catch eImp As Exception
                    decExe = 0
                End Try
            End If

            'si es indemnizacion
            If strPosCon = "16" Or strPosCon = "17" Then 'es indemnizacion en calculo anual
                ' Assignment rather than addition means that, if concept 16 or 17 appears on
                ' several rows, only the last row's amount is kept.
                Select Case strPosCon
                    Case "16"
                        '--acumula indemnizacion de este concepto
                        decIndemnizacion = decImp
                    Case "17"
                        '--acumula prima de antiguedad de este concepto
                        decPrimaAntiguedad = decImp
                End Select
                bolIndemnizacion = True
            End If
            '-------------------------
            decImp = decImp - decExe
            '-------------------------
            decTotGrav = decTotGrav + decImp
            decTotExe = decTotExe + decExe
        Next
        '--facturas globales
        mTotGravado = Format(decTotGrav, "##0.00")
        mTotExento = Format(decTotExe, "##0.00")
        '-------------------------
        atrCompNom = NominaComplemento.GetElementsByTagName("Percepciones", "http://www.sat.gob.mx/nomina12")(0).Attributes()
        ' TotalSueldos is taxed plus exempt, minus decOtrPag, minus severance and seniority
        ' premium. For example, 5000 taxed, 1000 exempt, 300 other payments and no severance give
        ' "5700.00".
        atrCompNom("TotalSueldos").Value = Format((CDec(mTotGravado) - decOtrPag + CDec(mTotExento)) - (decIndemnizacion + decPrimaAntiguedad), "##0.00")
        ' The Double difference is assigned without a format string, so it takes the default
        ' conversion to text: 4700 becomes "4700" rather than "4700.00".
        atrCompNom("TotalGravado").Value = CDbl(mTotGravado) - Convert.ToDouble(decOtrPag)
        atrCompNom("TotalExento").Value = mTotExento
        '-------------------------
        intNodoXml = 0
        '-------------------------
        '--- para horas extras agrupadas
        Dim rootNodoPer As XmlNode
        '-------------------------

        'Configura Percepciones
        For intW = 0 To davIngr.Count - 1
            ' The Percepciones element is fetched again on each iteration because the overtime
            ' code below points rootNodoPer at a Percepcion element.
            rootNodoPer = NominaComplemento.GetElementsByTagName("Percepciones", "http://www.sat.gob.mx/nomina12")(0)
            strCveCon = "0"
            strPosCon = davIngr(intW).Item("aPos").ToString().Trim()
            ' Concepts 24 and 91 to 94 produce no Percepcion and do not advance intNodoXml. Rows
            ' with 24, 91, 92 and 93 can appear later as OtrosPagos.
            Select Case strPosCon
                Case "24"
                Case "91"
                Case "92"
                Case "93"
                Case "94"
                Case Else
                    '-------------------
                    Call Leer_TipPerDed()
                    '-------------------
                    Try
                        ' This pass re-reads the amounts instead of reusing the first pass, so the
                        ' per-row values are computed independently of the totals.
                        decImp = CDec(davIngr(intW).Item("aExt"))
                    Catch eImp As Exception
                        decImp = 0
                    End Try
                    Try
                        decExe = CDec(davIngr(intW).Item("aExe"))
                    Catch eImp As Exception
                        decExe = 0
                    End Try
                    '-------------------------
                    decImp = decImp - decExe
                    '-------------------------

                    If decImp < 0 Then
                        ' The taxed part is clamped at zero, while the exempt part stays as read.
                        ' For example, aExt 100 and aExe 150 give ImporteGravado "0.00" and
                        ' ImporteExento "150.00".
                        decImp = 0
                    End If
                    'agregar nodo de percepcion
                    NodoXML = NominaComplemento.CreateElement("nomina12", "Percepcion", "http://www.sat.gob.mx/nomina12")

                    'agregar atributos a percepcion
                    atrCuenta = NominaComplemento.CreateAttribute("TipoPercepcion")
                    ' strTipPerDed and strNomCon come from the Leer_TipPerDed call made just after
                    ' strCveCon and strPosCon were set for this row.
                    atrCuenta.Value = strTipPerDed
                    NodoXML.Attributes.Append(atrCuenta)

                    atrCuenta = NominaComplemento.CreateAttribute("Clave")
                    ' Clave is the prefix "0" joined to the position code, e.g. "0" and "03" give
                    ' "003". Deductions use the prefix "1".
                    atrCuenta.Value = strCveCon + strPosCon
                    NodoXML.Attributes.Append(atrCuenta)

                    atrCuenta = NominaComplemento.CreateAttribute("Concepto")
                    atrCuenta.Value = strNomCon
                    NodoXML.Attributes.Append(atrCuenta)

                    atrCuenta = NominaComplemento.CreateAttribute("ImporteGravado")
                    atrCuenta.Value = Format(decImp, "##0.00")
                    NodoXML.Attributes.Append(atrCuenta)

                    atrCuenta = NominaComplemento.CreateAttribute("ImporteExento")
                    atrCuenta.Value = Format(decExe, "##0.00")
                    NodoXML.Attributes.Append(atrCuenta)

                    ' Each Percepcion is appended as the last child of Percepciones, in the order
                    ' of the davIngr rows.
                    rootNodoPer.AppendChild(NodoXML)
                    '--- toca verificar si es horas extras
                    If strPosCon = "03" Or strPosCon = "04" Or strPosCon = "45" Then
                        '--- obtener sueldo por dia
                        'decSueDia <- esta variable se obtiene la llamar a la funcion Calcular_HrsExt()
                        Call Calcular_HrsExt()
                        '-------------
                        Try
                            ' The row quantity is used below as the overtime hour count: it is
                            ' split at 9 and written as HorasExtra.
                            decCan = CDec(davIngr(intW).Item("aCan")) 'dias
                        Catch ea As Exception
                            decCan = 0
                        End Try
                        '--tripe es horas_extras
                        If strPosCon = "03" Then 'la formula anterior
                            ' Above 9 hours, the first 9 are reported as double and the rest as
                            ' triple; for example, 12 hours give 9 double and 3 triple.
                            If decCan > 9 Then
                                '--- se agrupa 9 dobles y se deja lo demas en triple
                                decCanD = 9
                                decCanT = (decCan - 9)
                                '--- formula para obtener horas extras dobles
                                If decHorPorDia > 0 Then
                                    ' The double amount is 9 hours × 2 = 18 times the hourly rate,
                                    ' where the hourly rate is decSueDia divided by decHorPorDia.
                                    ' With a daily wage of 400 and 8 hours per day, this gives 18
                                    ' × 50 = 900.
                                    decHrsExt = 18 * (decSueDia / decHorPorDia)
                                Else
                                    decHrsExt = 0
                                End If
                                ' decCan and decHrsExt are set to the double portion before
                                ' Calcular_intDiasHe is called, and intDiasHe is read after the
                                ' call.
                                decCan = decCanD
                                Call Calcular_intDiasHe()
                                ' The index is the number of Percepcion elements appended before
                                ' the current one, so it finds the one just appended only if the
                                ' template holds no Percepcion element of its own. The HorasExtra
                                ' elements have a different name and do not shift this count.
                                rootNodoPer = NominaComplemento.GetElementsByTagName("Percepcion", "http://www.sat.gob.mx/nomina12")(intNodoXml)
                                NodoXML = NominaComplemento.CreateElement("nomina12", "HorasExtra", "http://www.sat.gob.mx/nomina12")
                                '-------------
                                atrCuenta = NominaComplemento.CreateAttribute("Dias")
                                ' At least one day is reported, so a computed value of 0 is
                                ' written as "1".
                                If intDiasHe = 0 Then intDiasHe = 1
                                atrCuenta.Value = Format(intDiasHe, "##0")
                                NodoXML.Attributes.Append(atrCuenta)
                                '-------------
                                atrCuenta = NominaComplemento.CreateAttribute("TipoHoras")
                                atrCuenta.Value = "01"
                                NodoXML.Attributes.Append(atrCuenta)
                                '-------------
                                atrCuenta = NominaComplemento.CreateAttribute("HorasExtra")
                                ' The double portion is written as 9 hours whatever the row
                                ' quantity.
                                atrCuenta.Value = "9"
                                NodoXML.Attributes.Append(atrCuenta)
                                '-------------
                                atrCuenta = NominaComplemento.CreateAttribute("ImportePagado")
                                ' The row amount is shared in the ratio 18 : 3 × triple hours of the formulas here.
                                Dim decImpDob As Decimal = Math.Round((decImp + decExe) * 18 / (18 + 3 * decCanT), 2)
                                ' Example: a row total of 1000 with 3 triple hours gives 1000 × 18
                                ' / 27 = 666.67 for the double part.
                                atrCuenta.Value = Format(decImpDob, "##0.00")
                                NodoXML.Attributes.Append(atrCuenta)
                                '-------------
                                'agrega dobles
                                rootNodoPer.AppendChild(NodoXML)
                                '-------------
                                'ahora las horas_extras triples

                                '-------------
                                If decHorPorDia > 0 Then
                                    ' The triple amount is 3 times the triple hours times the
                                    ' hourly rate; for example, 3 hours at a rate of 50 give 450.
                                    decHrsExt = 3 * (decCanT) * (decSueDia / decHorPorDia)
                                Else
                                    decHrsExt = 0
                                End If
                                decCan = decCanT
                                Call Calcular_intDiasHe()
                                rootNodoPer = NominaComplemento.GetElementsByTagName("Percepcion", "http://www.sat.gob.mx/nomina12")(intNodoXml)
                                NodoXML = NominaComplemento.CreateElement("nomina12", "HorasExtra", "http://www.sat.gob.mx/nomina12")
                                '-------------
                                atrCuenta = NominaComplemento.CreateAttribute("Dias")
                                If intDiasHe = 0 Then intDiasHe = 1
                                atrCuenta.Value = Format(intDiasHe, "##0")
                                NodoXML.Attributes.Append(atrCuenta)
                                '-------------
                                atrCuenta = NominaComplemento.CreateAttribute("TipoHoras")
                                atrCuenta.Value = "02"
                                NodoXML.Attributes.Append(atrCuenta)
                                '-------------
                                atrCuenta = NominaComplemento.CreateAttribute("HorasExtra")
                                ' Only the displayed hour count is rounded, with a minimum of 1.
                                ' The amount split above used the unrounded decCanT.
                                decCanT = Math.Round(decCanT, 0)
                                If decCanT = 0 Then decCanT = 1
                                atrCuenta.Value = Format(decCanT, "##0")
                                NodoXML.Attributes.Append(atrCuenta)
                                '-------------
                                atrCuenta = NominaComplemento.CreateAttribute("ImportePagado")
                                ' The triple amount is taken as the remainder, so the double and
                                ' triple parts add up to the row total exactly; in the example
                                ' above, 1000 − 666.67 = 333.33.
                                atrCuenta.Value = Format(decImp + decExe - decImpDob, "##0.00")
                                NodoXML.Attributes.Append(atrCuenta)
                                '-------------
                                'AGREGA TRIPLES
                                rootNodoPer.AppendChild(NodoXML)
                            Else
                                Dim strNcon As String
                                strNcon = davIngr(intW).Item("aNcon").ToString()
                                '---

                                rootNodoPer = NominaComplemento.GetElementsByTagName("Percepcion", "http://www.sat.gob.mx/nomina12")(intNodoXml)

                                '-------------------
                                If decHorPorDia > 0 Then
                                    ' For 9 hours or fewer, every hour is double: 2 × hours ×
                                    ' hourly rate, e.g. 5 hours at 50 give 500.
                                    decHrsExt = 2 * decCan * (decSueDia / decHorPorDia)
                                Else
                                    decHrsExt = 0
                                End If
                                Call Calcular_intDiasHe()
                                NodoXML = NominaComplemento.CreateElement("nomina12", "HorasExtra", "http://www.sat.gob.mx/nomina12")

                                atrCuenta = NominaComplemento.CreateAttribute("Dias")
                                ' Unlike the split branch, Dias is written as computed, so a value
                                ' of 0 stays "0".
                                atrCuenta.Value = Format(intDiasHe, "##0")
                                NodoXML.Attributes.Append(atrCuenta)

                                atrCuenta = NominaComplemento.CreateAttribute("TipoHoras")
                                atrCuenta.Value = "01"
                                NodoXML.Attributes.Append(atrCuenta)

                                atrCuenta = NominaComplemento.CreateAttribute("HorasExtra")
                                ' The hour count is rounded to a whole number with a minimum of 1,
                                ' and the whole row amount is reported as paid.
                                decCan = Math.Round(decCan, 0)
                                If decCan = 0 Then decCan = 1
                                atrCuenta.Value = Format(decCan, "##0")

                                NodoXML.Attributes.Append(atrCuenta)

                                atrCuenta = NominaComplemento.CreateAttribute("ImportePagado")
                                atrCuenta.Value = Format(decImp + decExe, "##0.00")
                                NodoXML.Attributes.Append(atrCuenta)

                                rootNodoPer.AppendChild(NodoXML)
                            End If
                        Else
                            ' Concepts 04 and 45 always get a single double-time HorasExtra,
                            ' carrying the whole row amount. The hour count is not rounded or
                            ' raised to 1 here; it only passes through the "##0" format.
                            rootNodoPer = NominaComplemento.GetElementsByTagName("Percepcion", "http://www.sat.gob.mx/nomina12")(intNodoXml)
                            If decHorPorDia > 0 Then
                                decHrsExt = 2 * decCan * (decSueDia / decHorPorDia)
                            Else
                                decHrsExt = 0
                            End If
                            Call Calcular_intDiasHe()
                            NodoXML = NominaComplemento.CreateElement("nomina12", "HorasExtra", "http://www.sat.gob.mx/nomina12")

                            atrCuenta = NominaComplemento.CreateAttribute("Dias")
                            atrCuenta.Value = Format(intDiasHe, "##0")
                            NodoXML.Attributes.Append(atrCuenta)

                            atrCuenta = NominaComplemento.CreateAttribute("TipoHoras")
                            atrCuenta.Value = "01"
                            NodoXML.Attributes.Append(atrCuenta)

                            atrCuenta = NominaComplemento.CreateAttribute("HorasExtra")
                            atrCuenta.Value = Format(decCan, "##0")
                            NodoXML.Attributes.Append(atrCuenta)

                            atrCuenta = NominaComplemento.CreateAttribute("ImportePagado")
                            atrCuenta.Value = Format(decImp + decExe, "##0.00")
                            NodoXML.Attributes.Append(atrCuenta)

                            rootNodoPer.AppendChild(NodoXML)
                        End If
                    End If

                    ' Concept 44 turns on the Incapacidades block built at the end of the method.
                    If strPosCon = "44" Then
                        bolIncapacidad = True
                    End If
                    ' The index advances once for each Percepcion appended, which keeps it aligned
                    ' with the lookups by intNodoXml above.
                    intNodoXml = intNodoXml + 1 'ojo aqui
            End Select
        Next

        '-------------------
        'ISR segun la ley del ISR
        'verificar si es ingreso no acumulable
        If bolIndemnizacion Then
            '-------------------------
            '--toca determinar parte acumulable y no_acumulable
            atrCompNom = NominaComplemento.GetElementsByTagName("Percepciones", "http://www.sat.gob.mx/nomina12")(0).Attributes()
            ' The total of severance and seniority premium is written on Percepciones and repeated
            ' as TotalPagado on the new SeparacionIndemnizacion element.
            atrCompNom("TotalSeparacionIndemnizacion").Value = Format(decIndemnizacion + decPrimaAntiguedad, "##0.00")
            rootNodoPer = NominaComplemento.GetElementsByTagName("Percepciones", "http://www.sat.gob.mx/nomina12")(0)
            NodoXML = NominaComplemento.CreateElement("nomina12", "SeparacionIndemnizacion", "http://www.sat.gob.mx/nomina12")
            atrCuenta = NominaComplemento.CreateAttribute("TotalPagado")
            atrCuenta.Value = Format(decIndemnizacion + decPrimaAntiguedad, "##0.00")
            NodoXML.Attributes.Append(atrCuenta)
            ' Days of service count both ends: an entry date 364 days before datFec2 gives 365
            ' days. The week arguments play no part in a day count.
            decDiasServicio = CDec(Fix(DateDiff(DateInterval.Day, datFecIng.Date, datFec2.Date, FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1) + 1))
            decAnosServicio = decDiasServicio / 365
            ' Math.Round on a Decimal rounds halves to even by default: 547 days give 1.499 and
            ' round to 1 year, 548 days give 1.501 and round to 2 years, and exactly 2.5 years
            ' would round to 2.
            decAnosServicio = Math.Round(decAnosServicio, 0)
            atrCuenta = NominaComplemento.CreateAttribute("NumAñosServicio")
            atrCuenta.Value = decAnosServicio.ToString
            NodoXML.Attributes.Append(atrCuenta)
            ' For example, a daily wage of 500 times a factor of 30.4 gives 15200.00 as the last
            ' monthly ordinary salary.
            decUltSueldo = decSueDia * mdecFacDiaMes
            atrCuenta = NominaComplemento.CreateAttribute("UltimoSueldoMensOrd")
            atrCuenta.Value = Format(decUltSueldo, "##0.00")
            NodoXML.Attributes.Append(atrCuenta)
            Call Calcular_IngresoGravable2()
            ' The accumulable income is the smaller of decIngresoGravable, read after the call to
            ' Calcular_IngresoGravable2, and the last monthly salary.
            If decIngresoGravable < decUltSueldo Then
                decIngresoAcumulable = decIngresoGravable
            Else
                decIngresoAcumulable = decUltSueldo
            End If

            atrCuenta = NominaComplemento.CreateAttribute("IngresoAcumulable")
            atrCuenta.Value = Format(decIngresoAcumulable, "##0.00")
            NodoXML.Attributes.Append(atrCuenta)
            ' The exempt amount is 90 times mdecUma per year of service. Example: 3 years at 100
            ' give 27000. A payment of 50000 leaves 23000; subtracting the 15200 salary then
            ' leaves 7800. Each step is clamped at zero.
            decExento = decAnosServicio * 90 * mdecUma
            decIngresoNoAcumulable = (decIndemnizacion + decPrimaAntiguedad) - decExento
            If decIngresoNoAcumulable < 0 Then
                decIngresoNoAcumulable = 0
            End If
            decIngresoNoAcumulable = decIngresoNoAcumulable - decUltSueldo
            If decIngresoNoAcumulable < 0 Then
                decIngresoNoAcumulable = 0
            End If

            atrCuenta = NominaComplemento.CreateAttribute("IngresoNoAcumulable")
            atrCuenta.Value = Format(decIngresoNoAcumulable, "##0.00")
            NodoXML.Attributes.Append(atrCuenta)
            ' SeparacionIndemnizacion is appended after all the Percepcion children.
            rootNodoPer.AppendChild(NodoXML)
        End If
        '-------------------------
        'calcular deducciones
        If decDedu > 0 Then
            ' The deduction block runs only for a positive decDedu. This first pass sums amounts
            ' by type, and the second pass creates the nodes.
            decTotOtrDed = 0
            decTotImpRet = 0
            decIsptSalPag2 = 0
            For intW = 0 To davEgre.Count - 1
                strCveCon = "1"
                strPosCon = davEgre(intW).Item("aPos").ToString().Trim()
                '--------------------------
                Call Leer_TipPerDed()
                '--------------------------
                Try
                    decImp = CDec(davEgre(intW).Item("aExt"))
                Catch ex As Exception
                    decImp = 0
                End Try

                ' The amount of concept 94 is kept in decIsptSalPag2; if several rows carry 94,
                ' the last one wins.
                If strPosCon = "94" Then '--isp en salarios a solicitud de la ley del isr en salarios
                    decIsptSalPag2 = decImp
                End If

                ' Type "002" counts as a tax withheld, and every other type counts as another
                ' deduction. For example, a 300 row of type 002 and a 100 row of type 001 give 300
                ' and 100.
                Select Case strTipPerDed 'revisar si es otra deduccion
                    Case "002"
                        decTotImpRet = decTotImpRet + decImp
                    Case Else
                        decTotOtrDed = decTotOtrDed + decImp
                End Select
            Next
            atrCompNom = NominaComplemento.GetElementsByTagName("Deducciones", "http://www.sat.gob.mx/nomina12")(0).Attributes()
            ' Each total is written only when it is positive, so a zero total leaves the template
            ' attribute as it is.
            If decTotOtrDed > 0 Then
                atrCompNom("TotalOtrasDeducciones").Value = Format(decTotOtrDed, "##0.00")
            End If
            If decTotImpRet > 0 Then
                atrCompNom("TotalImpuestosRetenidos").Value = Format(decTotImpRet, "##0.00")
            End If
            rootNodoPer = NominaComplemento.GetElementsByTagName("Deducciones", "http://www.sat.gob.mx/nomina12")(0)
            'ahora si nodo deducciones

            For intW = 0 To davEgre.Count - 1
                ' Each row is read through the grid's current index, so the grid selection moves
                ' to each row of davEgre in turn while the document is built.
                grdEgr.CurrentRowIndex = intW
                strCveCon = "1"
                strPosCon = davEgre(grdEgr.CurrentRowIndex).Item("aPos").ToString().Trim()
                '-------------------
                Call Leer_TipPerDed()
                '-------------------
                Try
                    decImp = CDec(davEgre(grdEgr.CurrentRowIndex).Item("aExt"))
                Catch ex As Exception
                    decImp = 0
                End Try
                Try
                    decExe = CDec(davEgre(grdEgr.CurrentRowIndex).Item("aExe"))
                Catch ex As Exception
                    decExe = 0
                End Try
                ' Only positive amounts produce a Deduccion node, while every row still counted
                ' toward the totals of the first pass.
                If decImp > 0 Then
                    NodoXML = NominaComplemento.CreateElement("nomina12", "Deduccion", "http://www.sat.gob.mx/nomina12")

                    atrCuenta = NominaComplemento.CreateAttribute("TipoDeduccion")
                    atrCuenta.Value = strTipPerDed
                    NodoXML.Attributes.Append(atrCuenta)

                    atrCuenta = NominaComplemento.CreateAttribute("Clave")
                    ' The deduction key is "1" joined to the position code, e.g. "1" and "02" give
                    ' "102".
                    atrCuenta.Value = strCveCon + strPosCon
                    NodoXML.Attributes.Append(atrCuenta)

                    atrCuenta = NominaComplemento.CreateAttribute("Concepto")
                    atrCuenta.Value = strNomCon
                    NodoXML.Attributes.Append(atrCuenta)

                    atrCuenta = NominaComplemento.CreateAttribute("Importe")
                    atrCuenta.Value = Format(decImp, "##0.00")
                    NodoXML.Attributes.Append(atrCuenta)

                    rootNodoPer.AppendChild(NodoXML)
                End If

            Next
        End If
        '-------------------------
        'calcular otros pagos
        If strTabNom >= "3" Then
            ' For table types of "3" and above with a positive decOtrPag, an OtrosPagos element is
            ' appended as the last child of Nomina, after whatever the template and the code above
            ' placed there.
            If decOtrPag > 0 Then
                rootNodoPer = NominaComplemento.GetElementsByTagName("Nomina", "http://www.sat.gob.mx/nomina12")(0)
                NodoXML = NominaComplemento.CreateElement("nomina12", "OtrosPagos", "http://www.sat.gob.mx/nomina12")
                rootNodoPer.AppendChild(NodoXML)
                ' Index 0 finds the element just appended only if the template contains no
                ' OtrosPagos element of its own.
                rootNodoPer = NominaComplemento.GetElementsByTagName("OtrosPagos", "http://www.sat.gob.mx/nomina12")(0)
                For intW = 0 To davIngr.Count - 1
                    Try
                        strPosCon = davIngr(intW).Item("aPos").ToString().Trim()
                    Catch ej As Exception
                        strPosCon = ""
                    End Try
                    Select Case strPosCon
                        Case "24", "91", "92", "93"

                            '-------------------
                            strCveCon = "0"
                            Call Leer_TipPerDed()
                            Try
                                ' CType of DBNull to String raises an exception, so a missing
                                ' value becomes an empty key.
                                strCveTip = CType(davIngr(intW).Item("aCid"), String)

                            Catch ex As Exception
                                strCveTip = ""
                            End Try
                            Try
                                strNomCom = CType(davIngr(intW).Item("aNcon"), String)
                            Catch ex As Exception
                                strNomCom = ""
                            End Try
                            '-------------------

                            Try
                                decImp = CDec(davIngr(intW).Item("aExt"))
                            Catch ea As Exception
                                decImp = 0
                            End Try
                            ' Here the Clave comes from the row's aCid column, not from the
                            ' position code, and only positive amounts are reported.
                            If decImp > 0 Then
                                NodoXML = NominaComplemento.CreateElement("nomina12", "OtroPago", "http://www.sat.gob.mx/nomina12")
                                atrCuenta = NominaComplemento.CreateAttribute("TipoOtroPago")
                                atrCuenta.Value = strTipPerDed
                                NodoXML.Attributes.Append(atrCuenta)
                                atrCuenta = NominaComplemento.CreateAttribute("Clave")
                                atrCuenta.Value = strCveTip
                                NodoXML.Attributes.Append(atrCuenta)
                                atrCuenta = NominaComplemento.CreateAttribute("Concepto")
                                atrCuenta.Value = strNomCon
                                NodoXML.Attributes.Append(atrCuenta)
                                atrCuenta = NominaComplemento.CreateAttribute("Importe")
                                atrCuenta.Value = Format(decImp, "##0.00")
                                NodoXML.Attributes.Append(atrCuenta)
                                rootNodoPer.AppendChild(NodoXML)
                            End If

                        ' Concept 94 produces no OtroPago in this branch.
                        Case "94"
                    End Select
                Next
            Else
                'aqui validando sis es columna K
                If strTipRegEmp = "02" Then
                    strTipPerDed = "071"
                    strNomCon = "Subsidio para el empleo (efectivamente entregado al trabajador)"
                    strCveCon = "0"
                    strPosCon = "99"
                    decImp = 0
                    decExe = CDec(mTotSubEmp)
                    rootNodoPer = NominaComplemento.GetElementsByTagName("Nomina", "http://www.sat.gob.mx/nomina12")(0)
                    NodoXML = NominaComplemento.CreateElement("nomina12", "OtrosPagos", "http://www.sat.gob.mx/nomina12")
                    rootNodoPer.AppendChild(NodoXML)
                    rootNodoPer = NominaComplemento.GetElementsByTagName("OtrosPagos", "http://www.sat.gob.mx/nomina12")(0)


                    NodoXML = NominaComplemento.CreateElement("nomina12", "OtroPago", "http://www.sat.gob.mx/nomina12")

                    atrCuenta = NominaComplemento.CreateAttribute("TipoOtroPago")
                    ' The subsidy is reported with type "002", with the code held in strTipPerDed
                    ' ("071") as its Clave.
                    atrCuenta.Value = "002"
                    NodoXML.Attributes.Append(atrCuenta)
                    atrCuenta = NominaComplemento.CreateAttribute("Clave")
                    atrCuenta.Value = strTipPerDed
                    NodoXML.Attributes.Append(atrCuenta)

                    atrCuenta = NominaComplemento.CreateAttribute("Concepto")
                    atrCuenta.Value = strNomCon
                    NodoXML.Attributes.Append(atrCuenta)

                    atrCuenta = NominaComplemento.CreateAttribute("Importe")
                    ' The amount paid is decSubSat, while the SubsidioAlEmpleo child below carries
                    ' mTotSubCau as the subsidy caused.
                    atrCuenta.Value = Format(decSubSat, "##0.00")
                    NodoXML.Attributes.Append(atrCuenta)
                    rootNodoPer.AppendChild(NodoXML)

                    Dim auxXml As XmlNode 'para agregar subsidio al empleo
                    ' Index 0 is the OtroPago created just above, provided no earlier OtroPago
                    ' exists in the document.
                    auxXml = NominaComplemento.GetElementsByTagName("OtroPago", "http://www.sat.gob.mx/nomina12")(0)

                    NodoXML = NominaComplemento.CreateElement("nomina12", "SubsidioAlEmpleo", "http://www.sat.gob.mx/nomina12")

                    atrCuenta = NominaComplemento.CreateAttribute("SubsidioCausado")
                    atrCuenta.Value = Format(mTotSubCau, "##0.00")
                    NodoXML.Attributes.Append(atrCuenta)
                    auxXml.AppendChild(NodoXML)

                End If
            End If
        Else
            'aqui validando sis es columna K
            If strTipRegEmp = "02" Then
                ' This branch repeats the subsidy entry of the regime "02" case above, then adds
                ' concepts 24 and 94 as further OtroPago entries.
                strTipPerDed = "071"
                strNomCon = "Subsidio para el empleo (efectivamente entregado al trabajador)"
                strCveCon = "0"
                strPosCon = "99"
                decImp = 0
                decExe = CDec(mTotSubEmp)
                rootNodoPer = NominaComplemento.GetElementsByTagName("Nomina", "http://www.sat.gob.mx/nomina12")(0)
                NodoXML = NominaComplemento.CreateElement("nomina12", "OtrosPagos", "http://www.sat.gob.mx/nomina12")
                rootNodoPer.AppendChild(NodoXML)
                rootNodoPer = NominaComplemento.GetElementsByTagName("OtrosPagos", "http://www.sat.gob.mx/nomina12")(0)


                NodoXML = NominaComplemento.CreateElement("nomina12", "OtroPago", "http://www.sat.gob.mx/nomina12")

                atrCuenta = NominaComplemento.CreateAttribute("TipoOtroPago")
                atrCuenta.Value = "002"
                NodoXML.Attributes.Append(atrCuenta)
                atrCuenta = NominaComplemento.CreateAttribute("Clave")
                atrCuenta.Value = strTipPerDed
                NodoXML.Attributes.Append(atrCuenta)

                atrCuenta = NominaComplemento.CreateAttribute("Concepto")
                atrCuenta.Value = strNomCon
                NodoXML.Attributes.Append(atrCuenta)

                atrCuenta = NominaComplemento.CreateAttribute("Importe")
                atrCuenta.Value = Format(decSubSat, "##0.00")
                NodoXML.Attributes.Append(atrCuenta)
                rootNodoPer.AppendChild(NodoXML)


                'hay dos tipos de otro pago y ademas estos pagos distintos se reportan 
                'para empleados que tienen calculo anual /mensual 
                'creamos un nodo de un pago mas mas un elemento hijo mas
                'ahora vamos a agregar a otro pagos

                '-------------------------
                Dim auxXmlError As Integer
                Dim auxXml As XmlNode 'para agregar subsidio al empleo
                Dim auxXml2 As XmlNode 'para agregar el resto de los conceptos

                ' The subsidy OtroPago is the first in the document, at index 0, which is why the
                ' counter below starts at 1.
                auxXml = NominaComplemento.GetElementsByTagName("OtroPago", "http://www.sat.gob.mx/nomina12")(0)

                NodoXML = NominaComplemento.CreateElement("nomina12", "SubsidioAlEmpleo", "http://www.sat.gob.mx/nomina12")

                atrCuenta = NominaComplemento.CreateAttribute("SubsidioCausado")
                atrCuenta.Value = Format(mTotSubCau, "##0.00")
                NodoXML.Attributes.Append(atrCuenta)
                auxXml.AppendChild(NodoXML)

                '-----------------------------------------------
                auxXmlError = 1
                ' auxXmlError holds the number of OtroPago elements appended so far, so it equals
                ' the index of the next one. Example: the subsidy is index 0; a row 24 then
                ' becomes index 1 and the counter moves to 2; a row 94 is then appended at index 2
                ' and gets its child there.
                decIsptSalPag1 = 0
                'todo esto va dentro del ciclo
                For intW = 0 To davIngr.Count - 1
                    Try
                        strPosCon = davIngr(intW).Item("aPos").ToString().Trim()
                    Catch ex As Exception
                        strPosCon = ""
                    End Try
                    'agregar validacion de alguna percepcion por indemnizacion
                    Select Case strPosCon
                        ' Only concepts 24 and 94 are reported in this branch; rows 91 to 93 are
                        ' not added here.
                        Case "24", "94"
                            '-------------------------
                            '--validar si se reporto un pago gravado de isr correspondiente al año anterior en calculo mensual
                            '-------------------
                            strCveCon = "0"
                            Call Leer_TipPerDed()
                            Try
                                strCveTip = CType(davIngr(intW).Item("aCid"), String)
                            Catch ex As Exception
                                strCveTip = ""
                            End Try
                            Try
                                strNomCom = CType(davIngr(intW).Item("aNcon").Trim, String)
                            Catch ex As Exception
                                strNomCom = ""
                            End Try
                            '-------------------
                            Try
                                decImp = CDec(davIngr(intW).Item("aExt"))
                            Catch ea As Exception
                                decImp = 0
                            End Try
                            If decImp > 0 Then
                                Select Case strPosCon
                                    Case "24"
                                        NodoXML = NominaComplemento.CreateElement("nomina12", "OtroPago", "http://www.sat.gob.mx/nomina12")
                                        atrCuenta = NominaComplemento.CreateAttribute("TipoOtroPago")
                                        ' Concept 24 is reported as type "999" with the fixed text
                                        ' "Pagos distintos" as Concepto.
                                        atrCuenta.Value = "999"
                                        NodoXML.Attributes.Append(atrCuenta)
                                        atrCuenta = NominaComplemento.CreateAttribute("Clave")
                                        atrCuenta.Value = strCveTip
                                        NodoXML.Attributes.Append(atrCuenta)
                                        atrCuenta = NominaComplemento.CreateAttribute("Concepto")
                                        atrCuenta.Value = "Pagos distintos"
                                        NodoXML.Attributes.Append(atrCuenta)
                                        atrCuenta = NominaComplemento.CreateAttribute("Importe")
                                        atrCuenta.Value = Format(decImp, "##0.00")
                                        NodoXML.Attributes.Append(atrCuenta)
                                        rootNodoPer.AppendChild(NodoXML)
                                        auxXmlError = auxXmlError + 1

                                    Case "94"
                                        NodoXML = NominaComplemento.CreateElement("nomina12", "OtroPago", "http://www.sat.gob.mx/nomina12")
                                        atrCuenta = NominaComplemento.CreateAttribute("TipoOtroPago")
                                        atrCuenta.Value = "004"
                                        NodoXML.Attributes.Append(atrCuenta)
                                        atrCuenta = NominaComplemento.CreateAttribute("Clave")
                                        atrCuenta.Value = strCveTip
                                        NodoXML.Attributes.Append(atrCuenta)
                                        atrCuenta = NominaComplemento.CreateAttribute("Concepto")
                                        atrCuenta.Value = strNomCon
                                        NodoXML.Attributes.Append(atrCuenta)
                                        atrCuenta = NominaComplemento.CreateAttribute("Importe")
                                        '-------------------------
                                        atrCuenta.Value = decImp.ToString("##0.00")
                                        '-------------------------
                                        NodoXML.Attributes.Append(atrCuenta)
                                        rootNodoPer.AppendChild(NodoXML)

                                        ' After the type "004" entry is appended, auxXmlError is
                                        ' its index, so the CompensacionSaldosAFavor child lands
                                        ' on that entry.
                                        auxXml2 = NominaComplemento.GetElementsByTagName("OtroPago", "http://www.sat.gob.mx/nomina12")(auxXmlError)
                                        NodoXML = NominaComplemento.CreateElement("nomina12", "CompensacionSaldosAFavor", "http://www.sat.gob.mx/nomina12")
                                        atrCuenta = NominaComplemento.CreateAttribute("RemanenteSalFav")
                                        ' The remaining balance is decIsptSaldo minus the amount
                                        ' offset now, clamped at zero. For example, a balance of
                                        ' 1000 with 400 applied leaves 600.00.
                                        decTotX = decIsptSaldo - decImp
                                        If decTotX < 0 Then decTotX = 0
                                        atrCuenta.Value = decTotX.ToString("0.00")
                                        NodoXML.Attributes.Append(atrCuenta)
                                        atrCuenta = NominaComplemento.CreateAttribute("Año")
                                        ' The year is taken from the system clock as the current
                                        ' year minus one, not from the payment dates.
                                        atrCuenta.Value = Today.AddYears(-1).Year.ToString 'Año anterior a la fecha actual
                                        NodoXML.Attributes.Append(atrCuenta)
                                        atrCuenta = NominaComplemento.CreateAttribute("SaldoAFavor")
                                        atrCuenta.Value = decIsptSaldo.ToString("##0.00")
                                        NodoXML.Attributes.Append(atrCuenta)
                                        'nodo doble
                                        auxXml2.AppendChild(NodoXML)
                                        auxXmlError = auxXmlError + 1
                                        ' decIsptSalPag1 keeps the amount of the last row 94 that
                                        ' was processed.
                                        decIsptSalPag1 = decImp
                                End Select
                            End If
                    End Select
                Next
                '-----------------------------------------------

            End If
        End If

        '-------------------------
        'validar incapacidades

        If bolIncapacidad Then
            ' The Incapacidades element is appended as the last child of Nomina, and it receives
            ' one Incapacidad for each row with concept 44.
            rootNodoPer = NominaComplemento.GetElementsByTagName("Nomina", "http://www.sat.gob.mx/nomina12")(0)
            NodoXML = NominaComplemento.CreateElement("nomina12", "Incapacidades", "http://www.sat.gob.mx/nomina12")
            rootNodoPer.AppendChild(NodoXML)
            For intW = 0 To davIngr.Count - 1
                ' As in the deduction loop, the grid's current row is moved to each income row,
                ' and the row is read through that index.
                grdIng.CurrentRowIndex = intW
                strCveCon = "0"
                strPosCon = davIngr(grdIng.CurrentRowIndex).Item("aPos").ToString().Trim()
                If strPosCon = "44" Then
                    Try
                        ' The row quantity becomes DiasIncapacidad as a whole number, and aExt
                        ' becomes ImporteMonetario.
                        decCanX = CDec(davIngr(grdIng.CurrentRowIndex).Item("aCan"))
                    Catch ex As Exception
                        decCanX = 0
                    End Try
                    Try
                        decImpX = CDec(davIngr(grdIng.CurrentRowIndex).Item("aExt"))
                    Catch ex As Exception
                        decImpX = 0
                    End Try
                    '-------------------
                    Call Leer_TipoIncapacidad()
                    '-------------------

                    rootNodoPer = NominaComplemento.GetElementsByTagName("Incapacidades", "http://www.sat.gob.mx/nomina12")(0)
                    NodoXML = NominaComplemento.CreateElement("nomina12", "Incapacidad", "http://www.sat.gob.mx/nomina12")
                    '-------------
                    atrCuenta = NominaComplemento.CreateAttribute("DiasIncapacidad")
                    atrCuenta.Value = Format(decCanX, "##0")
                    NodoXML.Attributes.Append(atrCuenta)
                    '-------------
                    atrCuenta = NominaComplemento.CreateAttribute("TipoIncapacidad")
                    ' strTipInc is the value left by the Leer_TipoIncapacidad call made just
                    ' before for this row.
                    atrCuenta.Value = strTipInc
                    NodoXML.Attributes.Append(atrCuenta)
                    '-------------
                    atrCuenta = NominaComplemento.CreateAttribute("ImporteMonetario")
                    atrCuenta.Value = Format(decImpX, "##0.00")
                    NodoXML.Attributes.Append(atrCuenta)
                    '-------------
                    rootNodoPer.AppendChild(NodoXML)
                End If
            Next
        End If
    End Sub
End Class
