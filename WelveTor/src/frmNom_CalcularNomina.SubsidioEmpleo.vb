' Sums an employee's earlier payroll rows, checks a delimited time-clock file and writes its
' problems to a report that can be opened in notepad, enables toolbar buttons and menu items from
' checkbox state and a permission string, and posts ISPT and employment-subsidy rows. Data moves
' through shared form fields rather than parameters: callers set values such as strClave, strTxt,
' strCmbTip or the monthly tax and subsidy amounts, and each routine reads and overwrites them.
' Subsidy rows go through Registrar_ConceptoSubsidio, which looks up the concept catalog with
' Leer_Concepto before handing the row to Registrar_EnGrid. Carga_controles must fill the menu
' array before Autoriza_Opciones runs, and Validar_Archivo sets the strArch that Exhibe_Errores
' opens.
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.Data.SqlClient
Imports System.Management
Imports dllInstServSierra

Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

#Region "Declaración de variables"

#Region "Variables de conexión"

#End Region

#Region "Variables del programa"

#End Region
#End Region

    ''' <summary>
    ''' Sums three columns of the employee's NomNom rows with type "0", position modCveAgu and
    ''' status "1": quantity (NomNom_Can) into decDiaPag, NomNom_Ext into decImpPag, and NomNom_Exe
    ''' into decAcumExeAgu. Cargar_TabVacAgu and Calcular_Antiguedad run first. Afterwards, whatever
    ''' decDiaAgu holds after Leer_VacAgu is reduced by decDiaPag.
    ''' </summary>
    Private Sub Calcular_DiasAgu()
        Cargar_TabVacAgu()
        Calcular_Antiguedad()
        cnnBDSum.ConnectionString = modstrcnnBDNom
        cnnBDSum.Open()
        strSum = "SELECT SUM(NomNom_Can) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & " AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr(modCveAgu) & " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' When no row matches, SUM returns NULL. That DBNull cannot convert to a decimal, so
            ' the catch yields zero. A failed query also yields zero. The two sums below follow
            ' the same rule.
            decDiaPag = cmdSum.ExecuteScalar
        Catch ex As Exception
            decDiaPag = 0
        End Try
        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & " AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr(modCveAgu) & " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decImpPag = cmdSum.ExecuteScalar
        Catch ex As Exception
            decImpPag = 0
        End Try
        strSum = "SELECT SUM(NomNom_Exe) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & " AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr(modCveAgu) & " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decAcumExeAgu = cmdSum.ExecuteScalar
        Catch ex As Exception
            decAcumExeAgu = 0
        End Try

        cnnBDSum.Close()
        cnnBDSum.Dispose()
        Leer_VacAgu()
        ' Example: if decDiaAgu is 15 and the summed quantity is 5, then 10 remain.
        decDiaAgu = decDiaAgu - decDiaPag
    End Sub


    ''' <summary>
    ''' Toolbar button 6 can be used only while chkSn is checked.
    ''' </summary>
    Private Sub chkSn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSn.CheckedChanged
        If chkSn.Checked = True Then
            tbaPrincipal.Buttons(6).Enabled = True
        Else
            tbaPrincipal.Buttons(6).Enabled = False
        End If
    End Sub

    Private Sub Validar_Archivo()

        strArch = "C:\SierraDocs\Varios\ResultadoNom.csv"
        Try
            ' Deleting the previous results file first means the report holds only this run's
            ' lines. If no file exists, the error is ignored.
            Kill(strArch)
        Catch ex As Exception
        End Try
        ' File number 3 must stay open while Crear_ArchivoTxt runs, because that routine prints to
        ' it by number.
        FileOpen(3, strArch, OpenMode.Output)

        FileOpen(2, strTxt, OpenMode.Input)
        intLinea = 0
        Cursor.Current = Cursors.WaitCursor
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()
        Try
        Do While Not EOF(2)
            Dim strArr() As String
            strLinea = LineInput(2)
            ' Line zero is treated as a header and skipped. intLinea counts every line read,
            ' including the header.
            If intLinea <> 0 Then
                strArr = Split(strLinea, strDelim)
                Try
                    ' On a blank or short line, strArr lacks the index and the access throws, so a
                    ' default is used. The hours fields below fall back to zero the same way. Val
                    ' also returns 0 for text that does not start with a number.
                    strCveEmpReloj = strArr(0)
                Catch ex As Exception
                    strCveEmpReloj = "0"
                End Try
                ' Left-pads the clock key to five characters, e.g. "42" becomes "00042". A longer
                ' key is left as it is.
                If Len(strCveEmpReloj) < 5 Then strCveEmpReloj = StrDup(5 - Len(strCveEmpReloj), "0") & strCveEmpReloj
                ' The checks below read bolExisteEmp, strStaBaj and strNomCom after this lookup by
                ' the padded key.
                Leer_Emp2()
                Try
                    decHrsReloj = Val(strArr(1))
                Catch ex As Exception
                    decHrsReloj = 0
                End Try
                Try
                    decHrsExtReloj = Val(strArr(2))
                Catch ex As Exception
                    decHrsExtReloj = 0
                End Try
                Try
                    decHrsCumpReloj = Val(strArr(3))
                Catch ex As Exception
                    decHrsCumpReloj = 0
                End Try
                Try
                    decHrsPerGoceSueReloj = Val(strArr(4))
                Catch ex As Exception
                    decHrsPerGoceSueReloj = 0
                End Try
                Try
                    decHrsDescLabReloj = Val(strArr(5))
                Catch ex As Exception
                    decHrsDescLabReloj = 0
                End Try
                Try
                    decHrsDiaFestReloj = Val(strArr(6))
                Catch ex As Exception
                    decHrsDiaFestReloj = 0
                End Try
                Try
                    decHrsFestLabReloj = Val(strArr(7))
                Catch ex As Exception
                    decHrsFestLabReloj = 0
                End Try

                ' Pads or cuts the name to exactly 60 characters so the hours columns line up in
                ' the report. For example, a 20-character name gets 40 trailing spaces.
                If Len(strNomCom.Trim) <= 60 Then
                    strNomCom = strNomCom.Trim & StrDup(60 - Len(strNomCom.Trim), " ")
                Else
                    strNomCom = Mid(strNomCom, 1, 60)
                End If

                ' Only the first failing check is reported for each line, so an over-limit hour
                ' count is reported even for an unknown or inactive employee. With mdecMaxHrs at
                ' 48 and 7.5 extra hours, "00.00" shows "07.50" and the line ends "Horas
                ' trabajadas mayor que 48.00". intKont counts reported lines and is not reset
                ' here.
                If decHrsReloj > mdecMaxHrs Then
                    strMsg = "Emp: " & strCveEmpReloj & "  " & strNomCom & "   Hrs trab: " & _
                    Format(decHrsReloj, "00.00") & "   Hrs ext: " & _
                    Format(decHrsExtReloj, "00.00") & "   Horas trabajadas mayor que " & Format(mdecMaxHrs, "#0.00")
                    Crear_ArchivoTxt()
                    intKont = intKont + 1
                ElseIf bolExisteEmp = False Then
                    strMsg = "Emp: " & strCveEmpReloj & "  " & strNomCom & "   Hrs trab: " & _
                    Format(decHrsReloj, "00.00") & "   Hrs ext: " & _
                    Format(decHrsExtReloj, "00.00") & "   El empleado no existe"
                    Crear_ArchivoTxt()
                    intKont = intKont + 1
                ElseIf strStaBaj = "1" Then
                    strMsg = "Emp: " & strCveEmpReloj & "  " & strNomCom & "   Hrs trab: " & _
                    Format(decHrsReloj, "00.00") & "   Hrs ext: " & _
                    Format(decHrsExtReloj, "00.00") & "   El empleado está dado de baja"
                    Crear_ArchivoTxt()
                    intKont = intKont + 1
                End If
            End If
            intLinea = intLinea + 1
        Loop
        Finally
            ' The connection and both files are closed even when a line fails, so file numbers 2
            ' and 3 are free for the next run.
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            Cursor.Current = Cursors.Default
            FileClose(2)
            FileClose(3)
        End Try

    End Sub

    ''' <summary>
    ''' Writes strMsg as one line to file number 3. PrintLine ends the line even if Print failed, so
    ''' each message occupies its own line.
    ''' </summary>
    Private Sub Crear_ArchivoTxt()
        strLinea2 = ""
        Try
            strLinea2 = strMsg
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Try
            Print(3, strLinea2)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        PrintLine(3)
    End Sub

    ''' <summary>
    ''' Opens the file named in strArch with the notepad copy under strPF and strDirUti, then blocks
    ''' until that window closes, so the form does not respond in the meantime. A launch error, such
    ''' as a missing executable, is only shown in a message box.
    ''' </summary>
    Private Sub Exhibe_Errores()
        Try
            proLoc = New Process
            proLoc.StartInfo.FileName = strPF & strDirUti & "\Utilerias de Base de Datos SQL\notepad.exe"
            proLoc.StartInfo.Arguments = strArch
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proLoc.Start()
            proLoc.WaitForExit()
            proLoc.Close()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Switches toolbar button 10 between deleting one employee and deleting the whole prenómina.
    ''' In single mode the button is enabled only when txtEmp has a key. In delete-all mode it is
    ''' always enabled.
    ''' </summary>
    Private Sub chkBorTod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBorTod.CheckedChanged
        If chkBorTod.Checked = False Then
            tbaPrincipal.Buttons(10).ToolTipText = "Borrar prenómina del empleado seleccionado"
            If txtEmp.Text <> "" Then
                tbaPrincipal.Buttons(10).Enabled = True
            Else
                tbaPrincipal.Buttons(10).Enabled = False
            End If
        Else
            tbaPrincipal.Buttons(10).ToolTipText = "Borrar todos los empleados de la prenómina seleccionada"
            tbaPrincipal.Buttons(10).Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The delete-all checkbox appears only when a prenómina key is entered and lblNumEmp converts
    ''' to a nonzero count; text that cannot convert counts as zero. In every case the box is left
    ''' unchecked. When that changes its state, chkBorTod_CheckedChanged returns button 10 to
    ''' single-employee mode.
    ''' </summary>
    Private Sub Verifica_BorrarTodo()
        If txtCve.Text <> "" Then
            Try
                intNumEmp = lblNumEmp.Text
            Catch ex As Exception
                intNumEmp = 0
            End Try
            If intNumEmp <> 0 Then
                chkBorTod.Visible = True
                chkBorTod.Checked = False
            Else
                chkBorTod.Visible = False
                chkBorTod.Checked = False
            End If
        Else
            chkBorTod.Visible = False
            chkBorTod.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Fills ctrlMenu positions 1 to 8. Autoriza_Opciones indexes the same positions, so this must
    ''' run first.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltPre
        ctrlMenu(2) = mnuAltAho
        ctrlMenu(3) = mnuAltCla
        ctrlMenu(4) = mnuAltEmp
        ctrlMenu(5) = mnuAltDep
        ctrlMenu(6) = mnuAltPue
        ctrlMenu(7) = mnuAltCon
        ctrlMenu(8) = mnuAltNom
    End Sub
    ''' <summary>
    ''' Maps each menu position to a character position in modOpciones; for example, position 3
    ''' (mnuAltCla) checks character 11. intJ and intAut are shared fields that Autoriza_opcion
    ''' reads, so both are set before each call. Values of intJ above 8 match no case and change
    ''' nothing.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 6
                    Autoriza_opcion()
                Case 2
                    intAut = 7
                    Autoriza_opcion()
                Case 3
                    intAut = 11
                    Autoriza_opcion()
                Case 4
                    intAut = 9
                    Autoriza_opcion()
                Case 5
                    intAut = 12
                    Autoriza_opcion()
                Case 6
                    intAut = 13
                    Autoriza_opcion()
                Case 7
                    intAut = 23
                    Autoriza_opcion()
                Case 8
                    intAut = 1
                    Autoriza_opcion()
            End Select
        Next intJ
    End Sub

    Private Sub Autoriza_opcion()
        ' The item is enabled only when that character is "1". If modOpciones is shorter than
        ' intAut, Mid returns an empty string and the item is disabled.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Keys are two-character strings compared as text; modCveAgu "11" is the position filter used
    ''' by Calcular_DiasAgu. The last three reuse the values "01" to "03" under different names.
    ''' </summary>
    Private Sub ConceptosDefinidos_PorSistema()
        modCveOrd = "01"
        modCveSep = "02"
        modCveHorExt = "03"
        modCveAgu = "11"
        modCvePtu = "12"
        modCvePriDom = "13"
        modCveVac = "14"
        modCvePriVac = "15"
        modCveIndem = "16"
        modCvePriAntig = "17"
        modCveComp = "18"

        modCveIspt = "01"
        modCveImss = "02"
        modCveInfo = "03"
    End Sub

    ''' <summary>
    ''' Runs the query the caller left in strCon and reads only the first row. bolExisteCon is
    ''' cleared first, so a failed or empty lookup reports false with empty strDes and strCveSat.
    ''' </summary>
    Private Sub Leer_Concepto()
        bolExisteCon = False
        Try
            strDes = ""
            strCveSat = ""
            cnnBDNomCon4.ConnectionString = modstrcnnBDNom
            cnnBDNomCon4.Open()
            strFol = ""
            cmdCon = New SqlCommand(strCon, cnnBDNomCon4)
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon4)
            darCon = cmdCon.ExecuteReader
            If darCon.HasRows = True AndAlso darCon.Read() Then
                Try
                    ' Columns are read by ordinal, so this relies on NomCon's SELECT * order:
                    ' column 4 for the description and column 20 for strCveSat. A NULL value makes
                    ' GetString throw, which leaves an empty string.
                    strDes = darCon.GetString(4).Trim
                Catch ex As Exception
                    strDes = ""
                End Try
                Try
                    strCveSat = darCon.GetString(20).Trim
                Catch ex As Exception
                    strCveSat = ""
                End Try
                bolExisteCon = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
            cnnBDNomCon4.Close()
            cnnBDNomCon4.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Posts the monthly ISPT and subsidy adjustment rows, but only for type "1", concept "01" and
    ''' strTabNom of at least "3", compared as text. Every other case goes straight to
    ''' Registrar_EnGrid. Each row is built by setting decUnit, decExt, strCmbTip, strPosX,
    ''' decSubFijo, decSubPago and strDescripcion, then calling Registrar_ConceptoSubsidio. The
    ''' assignments therefore have to be complete before each call.
    ''' </summary>
    Private Sub Calcular_SubsidioEmpleo()
        If strCmbTip = "1" And strTabNom >= "3" And txtCon.Text = "01" Then
            ' The signs of decSubX and decIsrX pick one of four branches.
            decSubX = decSubMes - decFijAnt
            decIsrX = decIsptMes - decTotIsptMes
            Select Case decSubX
                Case Is < 0
                    Select Case decIsrX
                        Case Is < 0
                            ' Example: decTotIsptMes 350, decIsptMes 300 and decSubMes 100 give
                            ' 150, posted as type "0" at position 93. A result of zero or less
                            ' posts nothing, as with every non-ISPT row in this routine.
                            decUnit = decTotIsptMes - decIsptMes + decSubMes
                            decExt = decUnit
                            strCmbTip = "0"
                            strPosX = "93"
                            decSubFijo = 0
                            decSubPago = 0
                            strDescripcion = "Reintegro de ISR pagado en exceso"
                            If decUnit > 0 Then
                                Registrar_ConceptoSubsidio()
                            End If
                            decUnit = decSubAnt
                            decExt = decUnit
                            strCmbTip = "1"
                            strPosX = "92"
                            decSubFijo = 0
                            decSubPago = 0
                            strDescripcion = "Ajuste en Subsidio para el empleo (efectivamente entregado al trabajador)"
                            If decUnit > 0 Then
                                Registrar_ConceptoSubsidio()
                            End If
                        Case Is >= 0
                            ' The five adjustment rows are posted only when decFijAnt is positive,
                            ' while the ISPT row after this block is posted either way. decSubAnt
                            ' goes out twice, as type "1" and type "0" at position 92. decFijAnt
                            ' minus decSubAnt also goes out twice: at 91 as type "0" and at 93 as
                            ' type "1".
                            If decFijAnt > 0 Then
                                decUnit = decFijAnt
                                decExt = decUnit
                                strCmbTip = "1"
                                strPosX = "91"
                                decSubFijo = 0
                                decSubPago = 0
                                strDescripcion = "Ajuste al subsidio causado"
                                If decUnit > 0 Then
                                    Registrar_ConceptoSubsidio()
                                End If

                                decUnit = decSubAnt
                                decExt = decUnit
                                strCmbTip = "1"
                                strPosX = "92"
                                decSubFijo = 0
                                decSubPago = 0
                                strDescripcion = "Ajuste en Subsidio para el empleo (efectivamente entregado al trabajador)"
                                If decUnit > 0 Then
                                    Registrar_ConceptoSubsidio()
                                End If

                                decUnit = decFijAnt - decSubAnt
                                decExt = decUnit
                                strCmbTip = "0"
                                strPosX = "91"
                                decSubFijo = 0
                                decSubPago = 0
                                strDescripcion = "ISR ajustado por subsidio"
                                If decUnit > 0 Then
                                    Registrar_ConceptoSubsidio()
                                End If

                                decUnit = decSubAnt
                                decExt = decUnit
                                strCmbTip = "0"
                                strPosX = "92"
                                decSubFijo = 0
                                decSubPago = 0
                                strDescripcion = "Subsidio efectivamente entregado que no correspondía"
                                If decUnit > 0 Then
                                    Registrar_ConceptoSubsidio()
                                End If

                                decUnit = decFijAnt - decSubAnt
                                decExt = decUnit
                                strCmbTip = "1"
                                strPosX = "93"
                                decSubFijo = 0
                                decSubPago = 0
                                strDescripcion = "ISR por ajuste mensual"
                                If decUnit > 0 Then
                                    Registrar_ConceptoSubsidio()
                                End If
                            End If
                            ' Example: decIsptMes 400, decTotIsptMes 100, decFijAnt 80 and
                            ' decSubAnt 30 give 250. Unlike the adjustment rows, a zero ISPT is
                            ' still posted; a negative one is dropped.
                            decUnit = decIsptMes - decTotIsptMes - decFijAnt + decSubAnt
                            decExt = decUnit
                            decSubFijo = 0
                            decSubPago = 0
                            strCmbTip = "1"
                            strPosX = "01"
                            strDescripcion = "ISPT"
                            If decUnit >= 0 Then
                                Registrar_ConceptoSubsidio()
                            End If
                    End Select
                Case Is >= 0
                    Select Case decIsrX
                        Case Is < 0
                            ' Example: decTotIsptMes 300, decIsptMes 250, decSubMes 120 and
                            ' decFijAnt 20 give 300 - 250 + 120 - 20 = 150.
                            decUnit = decTotIsptMes - decIsptMes + decSubMes - decFijAnt
                            decExt = decUnit
                            strCmbTip = "0"
                            strPosX = "93"
                            decSubFijo = 0
                            decSubPago = 0
                            strDescripcion = "Reintegro de ISR pagado en exceso"
                            If decUnit > 0 Then
                                Registrar_ConceptoSubsidio()
                            End If
                            decUnit = 0
                            decExt = decUnit
                            decSubFijo = 0
                            strCmbTip = "1"
                            strPosX = "01"
                            ' The ISPT row carries an amount of zero but records decSubMes minus
                            ' decFijAnt in decSubFijo.
                            decSubFijo = decSubMes - decFijAnt
                            decSubPago = 0
                            strDescripcion = "ISPT"
                            If decUnit >= 0 Then
                                Registrar_ConceptoSubsidio()
                            End If
                        Case Is >= 0
                            decUnit = decSubAnt
                            decExt = decUnit
                            strCmbTip = "1"
                            strPosX = "92"
                            ' This test uses decSubFijo and decSubPago as they stand from earlier
                            ' in the run, because this branch has not assigned them yet.
                            If decSubFijo < decSubPago Then
                                decSubFijo = 0
                                decSubPago = 0
                                strDescripcion = "Ajuste en Subsidio para el empleo (efectivamente entregado al trabajador)"
                                If decUnit > 0 Then
                                    Registrar_ConceptoSubsidio()
                                End If
                            End If
                            ' A negative result means the subsidy exceeds the tax difference. For
                            ' example, decIsptMes 500, decTotIsptMes 300 and decSubMes 250 give
                            ' -50, so decSubPago becomes 50 and the ISPT amount is zero. Both
                            ' outcomes of the comparison below post that zero row with the values
                            ' just set.
                            decUnit = decIsptMes - decTotIsptMes - decSubMes
                            If decUnit < 0 Then
                                decSubFijo = decSubMes - decFijAnt
                                decSubPago = Math.Abs(decUnit)
                                If decSubFijo < decSubPago Then
                                    decSubFijo = decSubMes - decFijAnt
                                    decSubPago = Math.Abs(decUnit)
                                    decUnit = 0
                                    decExt = decUnit
                                    strCmbTip = "1"
                                    strPosX = "01"
                                    strDescripcion = "ISPT"
                                    If decUnit >= 0 Then
                                        Registrar_ConceptoSubsidio()
                                    End If
                                Else
                                    decUnit = 0
                                    decExt = decUnit
                                    strCmbTip = "1"
                                    strPosX = "01"
                                    strDescripcion = "ISPT"
                                    If decUnit >= 0 Then
                                        Registrar_ConceptoSubsidio()
                                    End If
                                End If

                            Else
                                ' Here the tax covers the subsidy, so the positive amount is
                                ' posted as ISPT with no subsidy paid; for example, 600 - 300 -
                                ' 250 = 50.
                                decExt = decUnit
                                decSubFijo = decSubMes - decFijAnt
                                decSubPago = 0
                                strCmbTip = "1"
                                strPosX = "01"
                                strDescripcion = "ISPT"
                                If decUnit >= 0 Then
                                    Registrar_ConceptoSubsidio()
                                End If
                            End If
                    End Select
            End Select
            ' The branches switch strCmbTip to "0". This restores the type "1" that the entry
            ' condition required.
            strCmbTip = "1"
        Else
            Registrar_EnGrid()
        End If
    End Sub

    ''' <summary>
    ''' Same posting as the last branch of Calcular_SubsidioEmpleo, but with no earlier subsidy to
    ''' subtract, so decSubFijo is the full decSubMes. For example, decIsptMes 200, decTotIsptMes 50
    ''' and decSubMes 180 give -30, so ISPT is posted as zero with 30 of subsidy paid.
    ''' </summary>
    Private Sub Calcular_SubsidioEmpleoSoloMes()
        If strCmbTip = "1" And strTabNom >= "3" And txtCon.Text = "01" Then
            decUnit = decIsptMes - decTotIsptMes - decSubMes
            If decUnit < 0 Then
                decSubFijo = decSubMes
                decSubPago = Math.Abs(decUnit)
                decUnit = 0
                decExt = decUnit
                strCmbTip = "1"
                strPosX = "01"
                strDescripcion = "ISPT"
                If decUnit >= 0 Then
                    Registrar_ConceptoSubsidio()
                End If
            Else
                decExt = decUnit
                decSubFijo = decSubMes
                decSubPago = 0
                strCmbTip = "1"
                strPosX = "01"
                strDescripcion = "ISPT"
                If decUnit >= 0 Then
                    Registrar_ConceptoSubsidio()
                End If
            End If
            strCmbTip = "1"
        Else
            Registrar_EnGrid()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the catalog concept for the current strCmbTip and strPosX. When it is found, its
    ''' description replaces the fixed text the caller chose; otherwise that text is kept. The row
    ''' is posted either way.
    ''' </summary>
    Private Sub Registrar_ConceptoSubsidio()
        strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr(strCmbTip) & _
        " AND NomCon_Pos = " & PreparaStr(strPosX)
        Leer_Concepto()
        If bolExisteCon = True Then
            strDescripcion = strDes
        End If
        Registrar_EnGrid()
    End Sub

End Class
