' Closes a payroll folio and prints its pre-payroll report, passing nearly all state between
' methods through form-level fields. Inicia_Proceso writes the bank transfer file and marks the
' folio as generated in NomPno and NomNom, with its date, month, bimester and quarter. It can also
' record a policy, then registers loans and savings for each employee and logs the activity.
' Cargar_Nomina and Registrar_PrestAhor share one pattern: open a set of form connections, step
' grdEmp's current row through davEmp, set strCveEmp and related fields before calling
' per-employee helpers, then close and dispose the connections. Proceso_Imprimir builds a filter
' caption, fills davNom through Cargar_Nomina and opens the report dialog.
Imports System.Data.SqlClient

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form


#Region "Subs y funciones"

    ''' <summary>
    ''' Runs the generation in a fixed order: transfer file, NomPno status, optional policy, NomNom
    ''' period fields, loans and savings, then the security log. Each UPDATE reaches Actualiza_datos
    ''' as dapNom.UpdateCommand, with a copy of its text in strDatos.
    ''' </summary>
    Private Sub Inicia_Proceso()

        ' Cleared before the transfer file and policy steps, so a key left by an earlier run
        ' cannot reach the NomPno_Pol update.
        strClavePol = "" 'Inicializar variable.
        ' Built from modPathBan, the trimmed text box value and ".txt". For example, "NOM01" gives
        ' modPathBan & "NOM01.txt". The same path is later stored in NomPno_Arch.
        strArch = modPathBan & txtArch.Text.Trim & ".txt" 'Nombre del archivo de transferencia.

        ' Eight digits, year then month then day, so day 5 of month 3 ends in "0305". This one
        ' string is written to both NomPno_Fec and NomNom_Fec.
        strFecG = Format(dtpFec.Value, "yyyyMMdd")

        ' Runs before any database update, so the file is written even if a later UPDATE fails.
        Crear_ArchivoTransf()

        Try
            ' Sets the folio's status to "1" and stores the chosen date. Each value goes through
            ' PreparaStr before it is joined into the SQL text.
            strNom = "UPDATE NomPno " & _
                                   "SET NomPno_Sta = " & PreparaStr("1") & " ," & _
                                       "NomPno_Fec = " & PreparaStr(strFecG) & " " & _
                             "WHERE NomPno_Fol = " & PreparaStr(txtCve.Text.Trim)
            dapNom.UpdateCommand = New SqlClient.SqlCommand(strNom, cnnBDNom)
            strDatos = strNom
            Actualiza_datos()

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        Finally
            dapNom.Dispose()
        End Try

        ' A policy is recorded only when staCnx is "1" and the tenth character of modVecNom is
        ' "1". In every other case strClavePol ends up empty.
        If staCnx = "1" Then
            If Mid(modVecNom, 10, 1) = "1" Then
                Grabar_poliza()
                Try
                    ' Stores whatever strClavePol holds after Grabar_poliza, together with the
                    ' transfer file path built at the start.
                    strNom = "UPDATE NomPno " & _
                                           "SET NomPno_Pol = " & PreparaStr(strClavePol) & " ," & _
                                               "NomPno_Arch = " & PreparaStr(strArch) & " " & _
                                     "WHERE NomPno_Fol = " & PreparaStr(txtCve.Text.Trim)
                    dapNom.UpdateCommand = New SqlClient.SqlCommand(strNom, cnnBDNom)
                    strDatos = strNom
                    Actualiza_datos()

                Catch ex As Exception

                Finally
                    dapNom.Dispose()
                End Try
            Else
                strClavePol = ""
            End If

        Else
            strClavePol = ""
        End If

        Try
            ' The month as unpadded text, such as "3" or "11". The Select Case branches below
            ' compare against these unpadded forms, not against strNmes.
            strTem = dtpFec.Value.Month.ToString.Trim 'Dejar el mes para calcular bimestre y trimestre
            ' Left-pads to two digits. "3" gives StrDup(1, "0") & "3" = "03", while "11" gives
            ' StrDup(0, "0") = "", so it stays "11".
            strNmes = StrDup(2 - Len(strTem.Trim), "0") & strTem.Trim
            ' Two months per period: month 7 falls in "04" and month 12 in "06".
            Select Case strTem
                Case "1", "2"
                    strNbim = "01"
                Case "3", "4"
                    strNbim = "02"
                Case "5", "6"
                    strNbim = "03"
                Case "7", "8"
                    strNbim = "04"
                Case "9", "10"
                    strNbim = "05"
                Case "11", "12"
                    strNbim = "06"
            End Select

            ' Three months per period: month 7 gives "03" and month 10 gives "04". Each month 1–12
            ' matches exactly one case in both selects, so strNbim and strNtri are always set.
            Select Case strTem
                Case "1", "2", "3"
                    strNtri = "01"
                Case "4", "5", "6"
                    strNtri = "02"
                Case "7", "8", "9"
                    strNtri = "03"
                Case "10", "11", "12"
                    strNtri = "04"
            End Select

            ' NomNom rows of this folio get the same status and date as NomPno, plus the derived
            ' month, bimester and quarter strings.
            strNom = "UPDATE NomNom " & _
                                   "SET NomNom_Sta = " & PreparaStr("1") & " ," & _
                                       "NomNom_Fec = " & PreparaStr(strFecG) & " ," & _
                                       "NomNom_Mes = " & PreparaStr(strNmes) & " ," & _
                                       "NomNom_Bim = " & PreparaStr(strNbim) & " ," & _
                                       "NomNom_Tri = " & PreparaStr(strNtri) & " " & _
                             "WHERE NomNom_FolNom = " & PreparaStr(txtCve.Text.Trim)
            dapNom.UpdateCommand = New SqlClient.SqlCommand(strNom, cnnBDNom)
            strDatos = strNom
            Actualiza_datos()

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        Finally
            dapNom.Dispose()
        End Try

        ' Runs only after the folio updates. It opens cnnBDNom again along with the other
        ' connections, and closes and disposes all of them when it ends.
        Registrar_PrestAhor()

        strTipo = "P"
        ' Logged as type "P", with the folio key and its description.
        strActividad = "Proceso Automático: Generar Nómina " & txtCve.Text.Trim & " " & lblDescNom.Text.Trim()
        Registra_seguridad()
        Beep()

    End Sub

    Private Sub Proceso_Imprimir()
        Cursor.Current = Cursors.WaitCursor
        strMsg = ""
        modFiltros = ""
        ' Starts with the folio and its description. Each non-empty filter box then appends its
        ' own tag, so folio "12" with txtDep "5" gives "Folio: 12 <description>,  DEP 5".
        modFiltros = "Folio: " & txtCve.Text.Trim & " " & lblDescNom.Text.Trim()
        If txtCla.Text <> "" Then modFiltros = modFiltros & ",  CLA " & txtCla.Text
        If txtDep.Text <> "" Then modFiltros = modFiltros & ",  DEP " & txtDep.Text
        If txtPue.Text <> "" Then modFiltros = modFiltros & ",  PUE " & txtPue.Text
        If txtNombre.Text <> "" Then modFiltros = modFiltros & ",  " & txtNombre.Text.Trim

        ' Only the first 200 characters of the caption are kept in modMsg.
        modMsg = Mid(modFiltros, 1, 200)

        ' Rebuilds davNom from the database before the report is chosen.
        Cargar_Nomina()

        mTipRep = 0 'Sin preview
        modImp = "0" 'No reporte por correo

        ' modTipNom 0 or 2 selects report 24, and 1 selects report 25. Any other value leaves
        ' modRep unchanged.
        Select Case modTipNom
            Case 0, 2
                modRep = 24 'Prenomina de Percepciones y Deducciones.
            Case 1
                modRep = 25 'Prenomina de Horas Extras.
        End Select

        ' When both modFol and modEmp are non-empty, the view keeps only rows whose aCve equals
        ' modEmp. Otherwise it shows every employee.
        If modFol <> "" AndAlso modEmp <> "" Then
            strFiltro = "(aCve = " & PreparaStr(modEmp) & ")"
            davNom.RowFilter = strFiltro
        End If

        ' The view is handed over through modDataView, together with the report fields set above,
        ' before the dialog opens.
        modDataView = davNom

        frmImp.ShowDialog()
        strTipo = "R"
        ' strMsg was cleared at the start, so the log text holds whatever it contains once the
        ' dialog closes.
        strActividad = "Reporte: PreNomina " & strMsg & "."
        Registra_seguridad()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clears the error on txtArch and calls Crear_PagEmp first. strTipBan then picks the group and
    ''' strPagMas the format. Codes "03", "05" and "07", and any combination without a case, call no
    ''' writer.
    ''' </summary>
    Private Sub Crear_ArchivoTransf()
        ErrorProv.SetError(txtArch, "")
        Crear_PagEmp()

        Select Case strTipBan
            Case "00"
                Select Case strPagMas
                    Case "0" 'BBV talón cheque
                        Crear_ArchivoTxtBmxC()
                    Case "1" 'BBV talón cheques.
                        Crear_ArchivoTxtBmxD()
                End Select
            Case "01"
                Select Case strPagMas
                    Case "0"
                        Crear_ArchivoTxtBmr()
                End Select
            Case "02"
                Select Case strPagMas
                    Case "0"
                        Crear_ArchivoTxtBan()
                End Select
            Case "03"
                Select Case strPagMas
                    Case "0"
                End Select
            Case "04"
                Select Case strPagMas
                    Case "0"
                        Crear_ArchivoTxtSan()
                End Select
            Case "05"
                Select Case strPagMas
                    Case "0"
                End Select
            Case "06"
                Select Case strPagMas
                    Case "0"
                        Crear_ArchivoTxtReg()
                End Select
            Case "07"
                Select Case strPagMas
                    Case "0"
                End Select
            Case "08"
                Select Case strPagMas
                    Case "0"
                        Crear_ArchivoTxtAfi()
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Button 6 follows bolExisteFolNom directly. Buttons 8 and 14 change only when modTipNom is 2,
    ''' and otherwise keep their current state.
    ''' </summary>
    Private Sub Verificar_Folio()

        If bolExisteFolNom = True Then
            tbaPrincipal.Buttons(6).Enabled = True
            Select Case modTipNom
                Case 2
                    ' strTipNom "0" enables button 8 and "1" disables it. Any other value leaves
                    ' buttons 8 and 14 untouched.
                    Select Case strTipNom
                        Case "0"
                            tbaPrincipal.Buttons(8).Enabled = True ' Sólo para quincenal
                            If Mid(modVecNom, 20, 1) = "1" Then ' Registrar ahorros y prestamos por empleado en una nomina para que no se siga ejerciendo el préstamo en las nóminas posteriores.
                                tbaPrincipal.Buttons(14).Enabled = False
                            Else
                                tbaPrincipal.Buttons(14).Enabled = True
                            End If
                        Case "1"
                            tbaPrincipal.Buttons(8).Enabled = False 'y para extras
                    End Select
            End Select
        Else
            tbaPrincipal.Buttons(6).Enabled = False
            Select Case modTipNom
                Case 2
                    tbaPrincipal.Buttons(8).Enabled = False ' Sólo para quincenal
                    tbaPrincipal.Buttons(14).Enabled = False
            End Select
        End If


    End Sub

    ''' <summary>
    ''' For each employee, pairs the percepción and deducción rows by position and sends each pair
    ''' to the grid through Registrar_EnGrid. The eight connections must be open before the helpers
    ''' run.
    ''' </summary>
    Private Sub Cargar_Nomina()
        Crear_davNom()

        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()

        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()

        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()

        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()

        cnnBDNomCiu.ConnectionString = modstrcnnBDNom
        cnnBDNomCiu.Open()

        cnnBDNomSub.ConnectionString = modstrcnnBDNom
        cnnBDNomSub.Open()

        cnnBDNomIngr.ConnectionString = modstrcnnBDNom
        cnnBDNomIngr.Open()

        cnnBDNomEgre.ConnectionString = modstrcnnBDNom
        cnnBDNomEgre.Open()

        ' The grid's current row is the cursor into davEmp. It advances to intI + 1 at the end of
        ' every pass, so it stays in step with intI.
        grdEmp.CurrentRowIndex = 0
        ' Calcular_SubEmp filters on strCveFol, so it is set once before the employee loop.
        strCveFol = txtCve.Text
        For intI = 0 To davEmp.Count - 1
            Try
                strCveEmp = davEmp(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
                strNomc = davEmp(grdEmp.CurrentRowIndex)("aNomc").ToString.Trim
                Leer_Emp()

                ' Uses cnnBDNomSub, which is opened above. It runs before the rows are loaded, so
                ' mDecSubEmp is already set for every grid row of this employee.
                Calcular_SubEmp() ' Calcular la suma de los Subetes.

                strCla = davEmp(grdEmp.CurrentRowIndex)("aCla").ToString.Trim
                strPue = davEmp(grdEmp.CurrentRowIndex)("aPue").ToString.Trim
                strDep = davEmp(grdEmp.CurrentRowIndex)("aDep").ToString.Trim

                Carga_davIngr()
                Carga_davEgre()

                ' The longer list drives the loop, and the shorter side gets blanks and zeros past
                ' its end. With 5 percepciones and 3 deducciones, rows 0–2 are paired and rows 3–4
                ' carry empty deducción fields. Equal counts take the Else branch.
                If davIngr.Count > davEgre.Count Then
                    For intIngr = 0 To davIngr.Count - 1
                        Try
                            dr1 = dasIngr.Tables("tabIngr").Rows(intIngr)
                            Try ' Percepciones
                                strConI = dr1("aPos")
                                strNconI = dr1("aNcon")
                                decCanI = dr1("aCan")
                                strUnidI = dr1("aUni")
                                decUniI = dr1("aUnit")
                                decExtI = dr1("aExt")
                                ' Row intIngr has no deducción once it passes the last index of
                                ' davEgre.
                                If intIngr > davEgre.Count - 1 Then
                                    strConE = ""
                                    strNconE = ""
                                    decCanE = 0
                                    strUnidE = ""
                                    decUniE = 0
                                    decExtE = 0
                                Else ' Deducciones.
                                    dr2 = dasEgre.Tables("tabEgre").Rows(intIngr)
                                    strConE = dr2("aPos")
                                    strNconE = dr2("aNcon")
                                    decCanE = dr2("aCan")
                                    strUnidE = dr2("aUni")
                                    decUniE = dr2("aUnit")
                                    decExtE = dr2("aExt")
                                End If
                                ' A row whose fields fail to read is skipped without a message.
                                ' Only a failure to fetch the row reaches the outer handler.
                                Registrar_EnGrid()
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    Next
                Else 'Egresos 
                    For intEgre = 0 To davEgre.Count - 1
                        Try
                            dr1 = dasEgre.Tables("tabEgre").Rows(intEgre)
                            Try ' Deducciones.
                                strConE = dr1("aPos")
                                strNconE = dr1("aNcon")
                                decCanE = dr1("aCan")
                                strUnidE = dr1("aUni")
                                decUniE = dr1("aUnit")
                                decExtE = dr1("aExt")
                                ' Mirror of the branch above, with the deducción list as the
                                ' longer side.
                                If intEgre > davIngr.Count - 1 Then
                                    strConI = ""
                                    strNconI = ""
                                    decCanI = 0
                                    strUnidI = ""
                                    decUniI = 0
                                    decExtI = 0
                                    decExeI = 0
                                Else ' Percepciones
                                    dr2 = dasIngr.Tables("tabIngr").Rows(intEgre)
                                    strConI = dr2("aPos")
                                    strNconI = dr2("aNcon")
                                    decCanI = dr2("aCan")
                                    strUnidI = dr2("aUni")
                                    decUniI = dr2("aUnit")
                                    decExtI = dr2("aExt")
                                End If
                                Registrar_EnGrid()
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    Next
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ' After the last employee, CurrentRowIndex has been set to davEmp.Count.
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
            grdEmp.CurrentRowIndex = intI + 1
        Next

        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()

        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()

        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()

        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()

        cnnBDNomCiu.Close()
        cnnBDNomCiu.Dispose()

        cnnBDNomSub.Close()
        cnnBDNomSub.Dispose()

        cnnBDNomIngr.Close()
        cnnBDNomIngr.Dispose()

        cnnBDNomEgre.Close()
        cnnBDNomEgre.Dispose()

        ' Moves the grid back to its first row, unless it reports no current row.
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If

        lblReg.Text = davEmp.Count.ToString()
    End Sub

    ''' <summary>
    ''' Sums aSub over vwNom rows for this folio and employee where aTip is "1", using cnnBDNomSub,
    ''' which the caller must already have opened. Any exception sets the total to 0.
    ''' </summary>
    Private Sub Calcular_SubEmp()
        strSum = "SELECT SUM(aSub) " & _
                 "FROM vwNom " & _
                 "WHERE aFolNom = " & PreparaStr(strCveFol) & " and " & _
                       "aEmp = " & PreparaStr(strCveEmp) & " AND " & _
                       "aTip = " & PreparaStr("1")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNomSub)
        Try
            mDecSubEmp = cmdSum.ExecuteScalar
        Catch ex As Exception
            mDecSubEmp = 0
        End Try
    End Sub

    ''' <summary>
    ''' Walks every employee's deducción rows and hands positive contributions to the loan or
    ''' savings registrar. The shared connections, including cnnBDNom, are opened and closed around
    ''' the loop.
    ''' </summary>
    Private Sub Registrar_PrestAhor()
        Crear_davNom()

        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()

        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()

        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()

        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()

        cnnBDNomCiu.ConnectionString = modstrcnnBDNom
        cnnBDNomCiu.Open()

        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()

        cnnBDNomCxp.ConnectionString = modstrcnnBDNom
        cnnBDNomCxp.Open()

        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()

        cnnBDNomIngr.ConnectionString = modstrcnnBDNom
        cnnBDNomIngr.Open()

        cnnBDNomEgre.ConnectionString = modstrcnnBDNom
        cnnBDNomEgre.Open()

        grdEmp.CurrentRowIndex = 0

        ' intMax is set before Parametros_ProgressBar, and the loop makes one PerformStep per
        ' employee.
        intMax = davEmp.Count
        Parametros_ProgressBar()

        For intI = 0 To davEmp.Count - 1
            PBar1.PerformStep()
            Try
                strCveEmp = davEmp(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
                strNomc = davEmp(grdEmp.CurrentRowIndex)("aNomc").ToString.Trim
                Leer_Emp()
                strCla = davEmp(grdEmp.CurrentRowIndex)("aCla").ToString.Trim
                strPue = davEmp(grdEmp.CurrentRowIndex)("aPue").ToString.Trim
                strDep = davEmp(grdEmp.CurrentRowIndex)("aDep").ToString.Trim
                Carga_davEgre()

                For intEgre = 0 To davEgre.Count - 1
                    Try
                        dr1 = dasEgre.Tables("tabEgre").Rows(intEgre)
                        Try
                            strConE = dr1("aPos")
                            strFol = dr1("aFol")
                            ' The unit amount, not aExt, is what decides whether a row counts as a
                            ' contribution.
                            decExtE = dr1("aUnit")
                            Try
                                ' A missing or unreadable aCon becomes 0 rather than skipping the
                                ' row.
                                intCon = dr1("aCon")
                            Catch ex As Exception
                                intCon = 0
                            End Try
                            If decExtE > 0 Then 'El único aporte mayor cero es para el préstamo o ahorro.
                                Leer_Con()
                                ' strPreAho is read after Leer_Con. "1" registers a loan and "2" a
                                ' saving, and any other value does nothing for this row.
                                Select Case strPreAho
                                    Case "1"
                                        Registrar_Prestamo()
                                    Case "2"
                                        Registrar_Ahorro()
                                End Select
                            End If
                        Catch ex As Exception

                        End Try
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ' The same cursor advance as in Cargar_Nomina keeps the grid row in step with intI.
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
            grdEmp.CurrentRowIndex = intI + 1
        Next

        ' The bar is hidden once every employee has been processed, before the connections are
        ' closed.
        PBar1.Visible = False

        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()

        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()

        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()

        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()

        cnnBDNomCiu.Close()
        cnnBDNomCiu.Dispose()

        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()

        cnnBDNomCxp.Close()
        cnnBDNomCxp.Dispose()

        cnnBDNom.Close()
        cnnBDNom.Dispose()

        cnnBDNomIngr.Close()
        cnnBDNomIngr.Dispose()

        cnnBDNomEgre.Close()
        cnnBDNomEgre.Dispose()

        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If

        ' Shows the number of employees processed in this pass.
        lblReg.Text = davEmp.Count.ToString()

    End Sub

#End Region

End Class
