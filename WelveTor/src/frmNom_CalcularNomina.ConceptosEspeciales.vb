' Registers a payroll's special income and deduction concepts through the form's registration
' path, using one of six calculation methods chosen by mMetCal. Each method reads the character
' flags in mVecEsp to decide which concepts apply, and computes decUnit from day counts, wage
' amounts, the UMA value or configured bases and percentages. For each concept it sets txtCon and
' strConcepto, looks up the concept with Buscar_ConceptoIng or Buscar_ConceptoDed, and registers
' it through Iniciar_Registrar or Registrar_Premio. Calcular_PremioX and Calcular_HrsTrab support
' the tiered premiums by summing worked hours from the davCdx rows. The two calculations share
' form fields such as decTotHorTra, decCan and decUnit.
#Region "Option"
Option Strict Off
Option Explicit On
#End Region
#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Drawing.Printing
Imports System.Management
Imports System.ServiceModel ' Instalar Servicio Sierra
Imports System.ServiceModel.Description ' Instalar Servicio Sierra
#End Region
Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form
#Region "Declarar Objetos"
#End Region
#Region "Declarar Variables"
#End Region
#Region "Registrar_ConceptosEspeciales"
    ''' <summary>
    ''' Handles one pass per call, either percepciones or deducciones as strCmbTip says. Each
    ''' registered concept overwrites the shared txtCon, txtCan, txtUnit, decUnit and strConcepto,
    ''' so the concepts within a pass run strictly one after another.
    ''' </summary>
    Private Sub Registrar_ConceptosEspeciales()
        ' Only values 0 through 5 are handled; any other mMetCal registers nothing.
        Select Case mMetCal
#Region "SE104"
            Case 0
                strCveTip = "0" '    Percepción
                ' On a weekly payroll one extra day is added per six ordinary days. For example,
                ' decCantOrd = 6 gives decSepDia = 1, so the day base becomes 7.
                Select Case mintTipNom
                    Case 0 '         Semanal
                        decSepDia = decCantOrd / 6
                    Case Else
                        decSepDia = 0
                End Select
                ' Each pass runs only one of these branches, so percepciones and deducciones need
                ' separate calls.
                Select Case strCmbTip
                    Case "0" '       Percepción
                        ' Each position of mVecEsp is an independent on/off flag, and "1" enables
                        ' the concept at that position.
                        If Mid(mVecEsp, 1, 1) = "1" Then '    Prima Dominical
                            txtCon.Text = "26"
                            decCan = 0
                            lblUni.Text = ""
                            txtCan.Text = Format(1, "##0.00")
                            ' Any strCmbSue other than "0" or "1" leaves decUnit unchanged from
                            ' the previous concept.
                            Select Case strCmbSue
                                Case "0" '      Diario
                                    ' Example: 6 ordinary days on a weekly payroll, decSueDia =
                                    ' 200 and decEspPor = 25 give (6 + 1) × 200 × 0.25 = 350.
                                    decUnit = (decCantOrd + decSepDia) * decSueDia * (decEspPor / 100)
                                Case "1" '      Integrado
                                    decUnit = (decCantOrd + decSepDia) * decSueInt * (decEspPor / 100)
                            End Select
                            txtUnit.Text = Format(decUnit, "#,##0.00")
                            strConcepto = "26"
                            ' This method calls Iniciar_Registrar directly instead of
                            ' Registrar_Premio, so a zero amount is still registered here.
                            Buscar_ConceptoIng()
                            Iniciar_Registrar()
                        End If
                        If Mid(mVecEsp, 2, 1) = "1" Then '    Prima Vacacional
                            txtCon.Text = "27"
                            decCan = 0
                            lblUni.Text = ""
                            txtCan.Text = Format(1, "##0.00")
                            Select Case strCmbSue
                                Case "0" '      Diario
                                    decUnit = (decCantOrd + decSepDia) * decSueDia * (decEspPor / 100)
                                Case "1" '      Integrado
                                    decUnit = (decCantOrd + decSepDia) * decSueInt * (decEspPor / 100)
                            End Select
                            txtUnit.Text = Format(decUnit, "#,##0.00")
                            strConcepto = "27"
                            Buscar_ConceptoIng()
                            Iniciar_Registrar()
                        End If
                        If Mid(mVecEsp, 3, 1) = "1" Then '    Pto. de Ingreso
                            txtCon.Text = "28"
                            decCan = 0
                            lblUni.Text = ""
                            txtCan.Text = Format(1, "##0.00")
                            ' For this concept strEspOpc "0" means UMA, "1" a fixed amount and "2"
                            ' a fixed amount prorated by days.
                            Select Case strEspOpc
                                Case "0" '      UMA
                                    decUnit = (decCantOrd + decSepDia) * mdecUma * (decEspPor / 100)
                                    txtUnit.Text = Format(decUnit, "#,##0.00")
                                    strConcepto = "28"
                                    Buscar_ConceptoIng()
                                    Iniciar_Registrar()
                                Case "1" '      Fijo
                                    decUnit = decEspFij
                                    txtUnit.Text = Format(decUnit, "#,##0.00")
                                    strConcepto = "28"
                                    Buscar_ConceptoIng()
                                    Iniciar_Registrar()
                                Case "2" '      Salario
                                    ' Prorates decEspFij by ordinary days over decDiasBas. For
                                    ' example, 5 of 7 days with 700 gives 500. decDiasBas must be
                                    ' non-zero for a meaningful amount.
                                    decUnit = (decCantOrd / decDiasBas) * decEspFij
                                    txtUnit.Text = Format(decUnit, "#,##0.00")
                                    strConcepto = "28"
                                    Buscar_ConceptoIng()
                                    Iniciar_Registrar()
                            End Select
                        End If
                            ' Flag 4 is tested on its own, so concept 29 is registered whether
                            ' or not flag 3 is set.
                            If Mid(mVecEsp, 4, 1) = "1" Then '    Dominical Imm.
                                ' This concept always uses the UMA and percentage and ignores
                                ' strEspOpc.
                                txtCon.Text = "29"
                                decCan = 0
                                lblUni.Text = ""
                                txtCan.Text = Format(1, "##0.00")
                                decUnit = (decCantOrd + decSepDia) * mdecUma * (decEspPor / 100)
                                txtUnit.Text = Format(decUnit, "#,##0.00")
                                strConcepto = "29"
                                Buscar_ConceptoIng()
                                Iniciar_Registrar()
                            End If


                    Case "1" '       Deducción
                        strCveTip = "1"
                        If Mid(mVecEsp, 5, 1) = "1" Then '    Servicios Censales
                            txtCon.Text = "16"
                            decCan = 0
                            lblUni.Text = ""
                            txtCan.Text = Format(1, "##0.00")
                            ' For this deduction the option codes are the reverse of concept 28:
                            ' "0" is fixed and "1" is UMA.
                            Select Case strEspOpc
                                Case "0" '      Fijo
                                    ' The fixed amount applies per ordinary day and leaves out the
                                    ' extra weekly day. For example, 6 days × 50 = 300.
                                    decUnit = decCantOrd * decEspFij
                                    txtUnit.Text = Format(decUnit, "#,##0.00")
                                    strConcepto = "16"
                                    Buscar_ConceptoDed()
                                    Iniciar_Registrar()
                                Case "1" '      UMA
                                    decUnit = (decCantOrd + decSepDia) * mdecUma * (decEspPor / 100)
                                    txtUnit.Text = Format(decUnit, "#,##0.00")
                                    strConcepto = "16"
                                    Buscar_ConceptoDed()
                                    Iniciar_Registrar()
                            End Select
                        End If
                End Select
#End Region
#Region "IG009"
            ' In this method the premiums for concepts 26 and 28 are tiered by hours worked, and
            ' concept 25 pays per hour.
            Case 1
                strCveTip = "0" '    Percepción
                Select Case strCmbTip
                    Case "0" '       Percepción
                        If Mid(mVecEsp, 1, 1) = "1" Then '    Prima Dominical
                            txtCon.Text = "26"
                            strCveCon = "26"
                            ' Leer_ConEsp runs with strCveCon already set to this concept and
                            ' before Calcular_PremioX. The tier calculation therefore follows the
                            ' reading of the concept's settings.
                            Leer_ConEsp()
                            Calcular_PremioX()
                            decUnit = decPremioX
                            strConcepto = "26"
                            Buscar_ConceptoIng()
                            Registrar_Premio()
                        End If
                        If Mid(mVecEsp, 3, 1) = "1" Then '    Pto. de Ingreso
                            txtCon.Text = "28"
                            strCveCon = "28"
                            Leer_ConEsp()
                            Calcular_PremioX()
                            decUnit = decPremioX
                            strConcepto = "28"
                            Buscar_ConceptoIng()
                            Registrar_Premio()
                        End If
                        If Mid(mVecEsp, 6, 1) = "1" Then '    Premio
                            txtCon.Text = "25"
                            strCveCon = "25"
                            Leer_ConEsp()
                            Calcular_HrsTrab()
                            ' Calcular_HrsTrab leaves the summed hours in decTotHorTra. For
                            ' example, 40 hours × a premio of 10 gives 400.
                            decUnit = decTotHorTra * decPremio
                            strConcepto = "25"
                            Buscar_ConceptoIng()
                            Registrar_Premio()
                        End If
                    Case "1" '       Deducción
                        strCveTip = "1"
                        If Mid(mVecEsp, 7, 1) = "1" Then '    Fondo de Ahorro
                            ' The savings-fund deduction is registered only when davAho has at
                            ' least one row.
                            If davAho.Count > 0 Then
                                txtCon.Text = "13"
                                decCan = 0
                                lblUni.Text = ""
                                txtCan.Text = Format(1, "##0.00")
                                Calcular_DecIngSujDed()
                                ' The deduction is the income subject to deduction, capped at
                                ' mdecLimFonAho. For example, 1,500 against a limit of 1,200
                                ' registers 1,200.
                                If decIngSujDed > mdecLimFonAho Then
                                    decUnit = mdecLimFonAho
                                Else
                                    decUnit = decIngSujDed
                                End If
                                txtUnit.Text = Format(decUnit, "#,##0.00")
                                strConcepto = "13"
                                Buscar_ConceptoDed()
                                Iniciar_Registrar()
                            End If
                        End If
                End Select
#End Region
#Region "SC002"
            ' In this method the savings fund appears both as a percepción (concept 08) and as a
            ' matching deduction (concept 13).
            Case 2
                strCveTip = "0" '    Percepción
                Select Case strCmbTip
                    Case "0" '       Percepción
                        ' Flag 8 stores its capped amount in decFondAho, which the deduction pass
                        ' later reads. The percepción pass must therefore run before the deducción
                        ' pass for the two to match.
                        If Mid(mVecEsp, 8, 1) = "1" Then '    Fondo de Ahorro
                            txtCon.Text = "08"
                            strCveCon = "08"
                            decUnit = (decImpOrd + decImpSep) * (mPorcFondAho / 100)
                            ' The cap scales with days. For example, mdecUma = 100, mFacFondAho =
                            ' 1.3 and 7 days give 100 × 1.3 × 7 / 8 = 113.75.
                            decMax = mdecUma * mFacFondAho * (decCantOrd + decCantSep) / 8
                            If decUnit > decMax Then
                                decUnit = decMax
                            End If
                            decFondAho = decUnit
                            strConcepto = "08"
                            Buscar_ConceptoIng()
                            Registrar_Premio()
                        End If
                        If Mid(mVecEsp, 1, 1) = "1" Then '    Prima Dominical
                            txtCon.Text = "26"
                            strCveCon = "26"
                            ' Below 48 the amount is 0, and Registrar_Premio then skips
                            ' registration.
                            If decCantOrd < 48 Then
                                decUnit = 0
                            Else
                                decUnit = mBasePunt
                            End If
                            strConcepto = "26"
                            Buscar_ConceptoIng()
                            Registrar_Premio()
                        End If
                        If Mid(mVecEsp, 3, 1) = "1" Then '    Pto. de Ingreso
                            txtCon.Text = "28"
                            strCveCon = "28"
                            ' Despensa is a base prorated over 48, plus a percentage of wages
                            ' capped by a second base prorated over 56.
                            decTem1 = mBaseDesp1 * decCantOrd / 48
                            decTem2 = (mPorcDesp2 / 100) * (decImpOrd + decImpSep)
                            decMax = mBaseDesp2 * (decCantOrd + decCantSep) / 56
                            If decTem2 > decMax Then
                                decTem2 = decMax
                            End If
                            decUnit = decTem1 + decTem2
                            strConcepto = "28"
                            ' Math.Round with no mode rounds halves to even, so 352.5 becomes 352.
                            ' The rounding happens before Registrar_Premio formats txtUnit.
                            decUnit = Math.Round(decUnit, 0)
                            Buscar_ConceptoIng()
                            Registrar_Premio()
                        End If
                    Case "1" '       Deducción
                        strCveTip = "1"
                        If Mid(mVecEsp, 7, 1) = "1" Then '    Fondo de Ahorro
                            If davAho.Count > 0 Then
                                txtCon.Text = "13"
                                decCan = 0
                                lblUni.Text = ""
                                txtCan.Text = Format(1, "##0.00")
                                ' Uses whatever decFondAho the last percepción pass stored, and
                                ' does not recompute it.
                                decUnit = decFondAho
                                txtUnit.Text = Format(decUnit, "#,##0.00")
                                strConcepto = "13"
                                Buscar_ConceptoDed()
                                Iniciar_Registrar()
                            End If
                        End If
                End Select
#End Region
#Region "Retroactivo"
            Case 3
                ' Opens the connection before any Leer_Con3 call in this method, and it stays open
                ' for the whole pass.
                cnnBDNomCon3.ConnectionString = modstrcnnBDNom
                cnnBDNomCon3.Open()
                Try
                ' Unlike the other methods, this one leaves strCveTip as it was before.
                Select Case strCmbTip
                    Case "0" '           Percepciones
                        If Mid(mVecEsp, 1, 1) = "1" Then '    Prima Dominical
                            ' The concept is paid only when decCantOrd is exactly 6. Any other
                            ' count registers nothing.
                            If decCantOrd = 6 Then '    No puede ser mayor o menor a seis dias
                                txtCon.Text = "26"
                                strCveCon = "26"
                                Leer_Con3()
                                decUnit = decEspFij
                                strConcepto = "26"
                                Buscar_ConceptoIng()
                                Registrar_Premio()
                            End If
                        End If
                        If Mid(mVecEsp, 2, 1) = "1" Then '    Prima Vacacional
                            If decCantOrd = 6 Then '    No puede ser mayor o menor a seis dias
                                txtCon.Text = "27"
                                strCveCon = "27"
                                Leer_Con3()
                                decUnit = decEspFij
                                strConcepto = "27"
                                Buscar_ConceptoIng()
                                Registrar_Premio()
                            End If
                        End If
                        If Mid(mVecEsp, 9, 1) = "1" Then '    SC002 DES ESP
                            txtCon.Text = "35"
                            strCveCon = "35"
                            Leer_Con3()
                            ' Prorates decEspFij over seven days. For example, 6 ordinary days
                            ' plus 1 extra give the full decEspFij.
                            decUnit = ((decCantOrd + decCantSep) / 7) * decEspFij
                            strConcepto = "35"
                            Buscar_ConceptoIng()
                            Registrar_Premio()
                        End If
                    ' No deductions are defined for this method, so a deducción pass registers
                    ' nothing.
                    Case "1" '           Deducciones
                End Select
                Finally
                ' The Finally block closes and disposes the connection even if a calculation or
                ' registration throws.
                cnnBDNomCon3.Close()
                cnnBDNomCon3.Dispose()
                End Try
#End Region
#Region "SC003"
            ' In this method asistencia and puntualidad are percentages of ordinary plus extra
            ' wages, and despensa is prorated by days.
            Case 4
                strCveTip = "0" '    Percepción
                Select Case strCmbTip
                    Case "0" '       Percepción
                        If Mid(mVecEsp, 1, 1) = "1" Then '    % x Asistencia
                            txtCon.Text = "26"
                            strCveCon = "26"
                            ' Example: wages of 2,000 with mPorAsist = 10 give 200.
                            decUnit = (decImpOrd + decImpSep) * (mPorAsist / 100)
                            strConcepto = "26"
                            Buscar_ConceptoIng()
                            Registrar_Premio()
                        End If
                        If Mid(mVecEsp, 2, 1) = "1" Then '    % x Puntualidad
                            txtCon.Text = "27"
                            strCveCon = "27"
                            decUnit = (decImpOrd + decImpSep) * (mPorPunt / 100)
                            strConcepto = "27"
                            Buscar_ConceptoIng()
                            Registrar_Premio()
                        End If
                        If Mid(mVecEsp, 3, 1) = "1" Then '    Despensa
                            txtCon.Text = "28"
                            strCveCon = "28"
                            ' Prorates mBaseDesp1 by ordinary days over decDiasBas. For example, 6
                            ' of 7 days with a base of 700 gives 600.
                            decUnit = mBaseDesp1 * (decCantOrd / decDiasBas)
                            strConcepto = "28"
                            Buscar_ConceptoIng()
                            Registrar_Premio()
                        End If
                    Case "1" '           Deducción
                        strCveTip = "1"
                        If Mid(mVecEsp, 7, 1) = "1" Then '    Fondo de Ahorro
                            If davAho.Count > 0 Then
                                txtCon.Text = "13"
                                decCan = 0
                                lblUni.Text = ""
                                txtCan.Text = Format(1, "##0.00")
                                ' Here the deduction is a plain percentage of wages, with no cap
                                ' and no link to a percepción amount.
                                decUnit = (decImpOrd + decImpSep) * (mPorcFondAho / 100)
                                txtUnit.Text = Format(decUnit, "#,##0.00")
                                strConcepto = "13"
                                Buscar_ConceptoDed()
                                Iniciar_Registrar()
                            End If
                        End If
                End Select
#End Region
#Region "IQTINV "
            ' In this method concept 02 is computed on every percepción pass. The other concepts
            ' also depend on the first flag of strVecEmp.
            Case 5
                strCveTip = "0" '    Percepción
                Select Case strCmbTip
                    Case "0" '       Percepción
                        txtCon.Text = "02" '                          Primas
                        strCveCon = "02"
                        ' Concept 02 does not depend on mVecEsp. For example, decImpOrd = 1,200
                        ' gives 200, and it is registered whenever that amount is positive.
                        decUnit = decImpOrd / 6
                        strConcepto = "02"
                        Buscar_ConceptoIng()
                        Registrar_Premio()
                        ' The first character of strVecEmp gates both attendance concepts, and
                        ' each of them also needs exactly 6 ordinary days.
                        If Mid(strVecEmp, 1, 1) = "1" Then
                            If Mid(mVecEsp, 1, 1) = "1" Then '      % x Asistencia
                                If decCantOrd = 6 Then
                                    txtCon.Text = "26"
                                    strCveCon = "26"
                                    decUnit = (decImpOrd + decImpSep) * (mPorAsist / 100)
                                    strConcepto = "26"
                                    Buscar_ConceptoIng()
                                    Registrar_Premio()
                                End If
                            End If
                            If Mid(mVecEsp, 2, 1) = "1" Then '    % x Puntualidad
                                If decCantOrd = 6 Then
                                    txtCon.Text = "27"
                                    strCveCon = "27"
                                    decUnit = (decImpOrd + decImpSep) * (mPorPunt / 100)
                                    strConcepto = "27"
                                    Buscar_ConceptoIng()
                                    Registrar_Premio()
                                End If
                            End If
                        End If
                    Case "1" '       Deducción
                End Select
#End Region
        End Select
    End Sub
#End Region
#Region "Registrar_Premio"
    ''' <summary>
    ''' Sets the quantity to 1, so the whole amount goes into txtUnit before registration.
    ''' </summary>
    Private Sub Registrar_Premio()
        decCan = 0
        lblUni.Text = ""
        txtCan.Text = Format(1, "##0.00")
        txtUnit.Text = Format(decUnit, "#,##0.00")
        ' Zero or negative amounts are not registered, unlike the direct Iniciar_Registrar calls
        ' used by other branches.
        If decUnit > 0 Then
            Iniciar_Registrar()
        End If
    End Sub
#End Region
#Region "Calcular_PremioX"
    ''' <summary>
    ''' Turns worked hours into a premium using three hour thresholds from strVecHrs and two factors
    ''' from strVecFac.
    ''' </summary>
    Private Sub Calcular_PremioX()
        Calcular_HrsTrab()
        ' strVecHrs is read as three 5-character segments at offsets 1, 6 and 11. A segment that
        ' fails to convert becomes 0.
        For intH = 1 To 3
            Try
                decH(intH) = Mid(strVecHrs, 5 * (intH - 1) + 1, 5)
            Catch ex As Exception
                decH(intH) = 0
            End Try
        Next
        ' strVecFac is read as 4-character segments at offsets 1, 5 and 9. Only decF(1) and
        ' decF(2) are used below.
        For intF = 1 To 3
            Try
                decF(intF) = Mid(strVecFac, 4 * (intF - 1) + 1, 4)
            Catch ex As Exception
                decF(intF) = 0
            End Try
        Next
        ' Example: thresholds 40, 44 and 48, factors 0.50 and 0.75, and 45 hours fall in the
        ' second band, so the result is 0.75 × decPremio.
        If decTotHorTra < decH(1) Then
            decPremioX = 0
        ElseIf decTotHorTra >= decH(1) And decTotHorTra < decH(2) Then
            decPremioX = decF(1) * decPremio
        ElseIf decTotHorTra >= decH(2) And decTotHorTra < decH(3) Then
            decPremioX = decF(2) * decPremio
        Else
            ' Hours at or above decH(3) get the full premio. If all thresholds are 0, any
            ' non-negative total lands here.
            decPremioX = decPremio
        End If

    End Sub
#End Region
#Region "Calcular_HrsTrab"
    ''' <summary>
    ''' Sums the quantity of davCdx rows of type "0" whose position code is in strVecPos, and leaves
    ''' the total in decTotHorTra.
    ''' </summary>
    Private Sub Calcular_HrsTrab()
        decTotHorTra = 0
        ' strVecPos is read as five 2-character codes at offsets 1, 3, 5, 7 and 9. A shorter
        ' string yields empty codes, which match only rows with an empty aPos.
        For intP = 1 To 5
            Try
                strP(intP) = Mid(strVecPos, 2 * (intP - 1) + 1, 2)
            Catch ex As Exception
                strP(intP) = "00"
            End Try


        Next
        For intK = 0 To davCdx.Count - 1
            ' Each row is reached by moving the grid's current row, so after the loop the grid is
            ' left on the last row.
            grdCdx.CurrentRowIndex = intK
            strTip = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTip").ToString
            strPos = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos").ToString
            If strTip = "0" And (strPos = strP(1) Or strPos = strP(2) Or strPos = strP(3) Or strPos = strP(4) Or strPos = strP(5)) Then
                ' Position "05" is never counted, even when it is listed in strVecPos.
                If strPos <> "05" Then
                    ' decCan keeps the last row's quantity after the loop, so callers reset it
                    ' before registering.
                    decCan = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan")
                    decTotHorTra = decTotHorTra + decCan
                End If
            End If
        Next
    End Sub
#End Region
End Class
