' Prints or exports payroll documents for the folio on screen: liquidation receipts, labels, pay
' receipts one employee at a time or two at a time, and an officials' signature list.
' Proceso_Imprimir builds a filter caption, asks the user to confirm, loads the payroll rows, and
' then narrows and rewrites the shared views davNom and davEmp before each call to
' frmImp.ShowDialog. It hands its choices over only through shared fields set just before each
' dialog (modRep, modDataView, strCveSat, modImp, mPdf, totals and subsidy fields). Several
' database connections are opened around helper routines that read employee, stamp and total data,
' and closed once those reads finish. Every confirmed report ends by writing an audit entry
' through Registra_seguridad.
Option Strict Off
Option Explicit On
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class frmNom_ConsultarRecibosNomina
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Entry point for every print mode. intRep picks the report family, and the checkboxes pick
    ''' the variant: liquidation, labels, receipts, PDF only, print directly, email, or paired
    ''' receipts.
    ''' </summary>
    Private Sub Proceso_Imprimir()
        strMsg = ""
        modFiltros = ""
        ' Builds the caption from whichever filter boxes are filled. With folio "15", description
        ' "QUINCENA" and department "03", the result is "Folio: 15 QUINCENA  DEP: 03". Empty boxes
        ' add nothing.
        modFiltros = "Folio: " & txtCve.Text.Trim & " " & lblDescNom.Text.Trim
        If txtCla.Text <> "" Then modFiltros = modFiltros & "  CLA:" & txtCla.Text
        If txtDep.Text <> "" Then modFiltros = modFiltros & "  DEP: " & txtDep.Text
        If txtPue.Text <> "" Then modFiltros = modFiltros & "  PUE:" & txtPue.Text
        If txtEmp.Text <> "" Then modFiltros = modFiltros & "  EMP:" & txtEmp.Text
        If txtNombre.Text <> "" Then modFiltros = modFiltros & "  " & txtNombre.Text.Trim
        ' modMsg keeps at most the first 200 characters of the caption. It is what goes into the
        ' audit text at the end.
        modMsg = Mid(modFiltros, 1, 200)
        modCiu2 = modCiu & "    Cp " & modCp
        modFecImp = dtpFecImp.Value.ToShortDateString
        ' The PDF choice is stored as the text "1" or "0", not as a Boolean.
        If chkPdf.Checked = True Then
            mPdf = "1"
        Else
            mPdf = "0"
        End If

        ' Case 0 covers liquidation, labels and pay receipts. Case 1 covers the signature list.
        ' Any other value of intRep prints nothing and logs nothing.
        Select Case intRep
            Case 0
                ' The liquidation branch reads the selected employee before the confirmation. This
                ' lets the full name appear in the question.
                If chkForLiq.Checked = True Then 'Formato de liquidación
                    ' The employee is read for both answers: printing directly also prints the selected row.
                        ' This read is outside any Try. The grid must have a current row, or the
                        ' error is raised before anything is printed.
                        strClave = davEmp(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
                        Try
                            ' Remembers the selected grid row so it can be put back after the
                            ' question and the loading steps. If the read fails, row 0 is used
                            ' instead.
                            intCri = grdEmp.CurrentRowIndex
                        Catch ex As Exception
                            intCri = 0
                        End Try
                        ' Each of the six connections is opened before Leer_Emp runs, and they are
                        ' closed right after it. They are not left open for the printing stage.
                        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
                        cnnBDNomEmp.Open()
                        cnnBDNomCiu.ConnectionString = modstrcnnBDNom
                        cnnBDNomCiu.Open()
                        cnnBDNomPue.ConnectionString = modstrcnnBDNom
                        cnnBDNomPue.Open()
                        cnnBDNomDep.ConnectionString = modstrcnnBDNom
                        cnnBDNomDep.Open()
                        cnnBDNomGpo.ConnectionString = modstrcnnBDNom
                        cnnBDNomGpo.Open()
                        cnnBDNomCla.ConnectionString = modstrcnnBDNom
                        cnnBDNomCla.Open()
                        Leer_Emp()
                        cnnBDNomEmp.Close()
                        cnnBDNomEmp.Dispose()
                        cnnBDNomCiu.Close()
                        cnnBDNomCiu.Dispose()
                        cnnBDNomCiu.Close() : cnnBDNomPue.Dispose()
                        cnnBDNomDep.Close() : cnnBDNomDep.Dispose()
                        cnnBDNomGpo.Close() : cnnBDNomGpo.Dispose()
                        cnnBDNomCla.Close() : cnnBDNomCla.Dispose()
                        Try
                            ' The first character of modVecNom sets the name order. With "1", the
                            ' order is surname, second surname, given name, as in "PEREZ LOPEZ
                            ' ANA". Any other value gives "ANA PEREZ LOPEZ".
                            If Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
                            Else
                                strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
                            End If
                        Catch ex As Exception
                            strNomCom = ""
                        End Try
                    ' chkImp only changes the note shown in the question. The same confirmation
                    ' decides whether anything prints.
                    If chkImp.Checked = False Then 'No imprimir antes de exhibir
                        Respuesta = MessageBox.Show("Está solicitando imprimir el recibo de liquidación de:" & Chr(13) & strClave & " " & strNomCom.Trim & Chr(13) & Chr(13) & "Nota: Solicitó exhibir antes de imprimir.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    Else
                        Respuesta = MessageBox.Show("Está solicitando imprimir el recibo de liquidación de:" & Chr(13) & strClave & " " & strNomCom.Trim & Chr(13) & Chr(13) & "Nota: Solicitó imprimir directamente en la impresora.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    End If

                ElseIf chkEti.Checked = True Then
                    ' For labels, the count shown is the number of rows in davEmp, which is the
                    ' employees currently listed.
                    If chkImp.Checked = False Then
                        Respuesta = MessageBox.Show("Está solicitando imprimir " & davEmp.Count.ToString & " etiquetas," & Chr(13) & "Nota: Solicitó exhibir antes de imprimir.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    Else
                        Respuesta = MessageBox.Show("Está solicitando imprimir " & davEmp.Count.ToString & " etiquetas," & Chr(13) & "Nota: Solicitó imprimir directamente en la impresora.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    End If
                Else 'Recibos de nómina
                    If chkImp.Checked = False Then
                        ' When PDF is checked, the question is the same whether or not direct
                        ' printing is selected.
                        If chkPdf.Checked = True Then
                            Respuesta = MessageBox.Show("Está solicitando sólo crear el pdf de " & davEmp.Count.ToString & " recibos de nómina," & Chr(13), "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                        Else
                            Respuesta = MessageBox.Show("Está solicitando imprimir " & davEmp.Count.ToString & " recibos de nómina," & Chr(13) & "Nota: Solicitó exhibir antes de imprimir.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                        End If
                    Else
                        If chkPdf.Checked = True Then
                            Respuesta = MessageBox.Show("Está solicitando sólo crear el pdf de " & davEmp.Count.ToString & " recibos de nómina," & Chr(13), "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                        Else
                            Respuesta = MessageBox.Show("Está solicitando imprimir " & davEmp.Count.ToString & " recibos de nómina," & Chr(13) & "Nota: Solicitó imprimir directamente en la impresora.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                        End If
                    End If
                End If

                ' MessageBox.Show returns a DialogResult. DialogResult.Yes and MsgBoxResult.Yes
                ' share the value 6, and Option Strict Off lets this comparison compile. Answering
                ' No skips both the report and the audit entry.
                If Respuesta = MsgBoxResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor
                    ' The payroll rows are loaded here, before any RowFilter in this method
                    ' narrows davNom.
                    Cargar_Nomina()

                    davNom2 = davNom
                    ' A single-employee filter is applied only when both modFol and modEmp hold
                    ' values. Otherwise davNom keeps every loaded row.
                    If modFol <> "" Then
                        If modEmp <> "" Then
                            strFiltro = "(aCve = " & PreparaStr(modEmp) & ")"
                            davNom.RowFilter = strFiltro
                        End If
                    End If
                    ' The direct-print choice is passed on as the text "1" or "0" in modImp.
                    If chkImp.Checked = True Then
                        modImp = "1"
                    Else
                        modImp = "0"
                    End If
                    ' This is nested inside Case 0, so only Case 0 can match here.
                    Select Case intRep
                        Case 0
                            If chkEti.Checked = True Then
                                ' Labels use a shorter caption, folio and description only,
                                ' without the extra filters added at the top.
                                modFiltros = txtCve.Text.Trim & " " & lblDescNom.Text.Trim
                                modRep = 39
                                modDataView = davNom

                                strCveSat = mRegFis
                                frmImp.ShowDialog()
                            ElseIf chkForLiq.Checked = True Then
                                modRep = 53
                                ' Restores the row saved in intCri before reading the key. That
                                ' key then filters davNom down to the employee being liquidated.
                                grdEmp.CurrentRowIndex = intCri
                                mStrCveEmp = davEmp(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
                                strFiltro = "(aCve = " & PreparaStr(mStrCveEmp) & ")"
                                davNom.RowFilter = strFiltro
                                ' Totals are taken after the single-employee filter. For example,
                                ' decIng 5000 and decEgr 1200 give a net of 3800.
                                Calcular_TotalesNomina()
                                decTotTot = decIng - decEgr
                                modImptxt = ""
                                modFecImp = dtpFecImp.Value.ToShortDateString
                                ' The amount text is read only for a positive net. For a net of
                                ' zero or less, modImptxt stays empty.
                                If decTotTot > 0 Then Leer_ModImpTxt()
                                modDecNeto = decTotTot
                                modDataView = davNom
                                strCveSat = mRegFis
                                frmImp.ShowDialog()
                                ' These three calls run after the dialog closes, in this order,
                                ' once davNom has been left filtered to one employee.
                                Exhibe_grid()
                                carga_Vista()
                                Procesa_grid()

                            Else
                                ' With chk2 clear, receipts are printed one employee per dialog.
                                ' With chk2 checked, the later branch prints two employees per
                                ' dialog.
                                If chk2.Checked = False Then
                                    modRep = 33
                                    grdEmp.CurrentRowIndex = 0
                                    ' intMax is set before Parametros_ProgressBar is called. The
                                    ' loop below then calls PerformStep once for each employee.
                                    intMax = davEmp.Count
                                    Parametros_ProgressBar()
                                    ' These connections stay open for the whole employee loop and
                                    ' are closed only after it ends. The helpers called inside the
                                    ' loop run while they are open.
                                    cnnBDNomEmp2.ConnectionString = modstrcnnBDNom
                                    cnnBDNomEmp2.Open()
                                    cnnBDNomImg.ConnectionString = modstrcnnBDNom
                                    cnnBDNomImg.Open()
                                    cnnBDNomEmp.ConnectionString = modstrcnnBDNom
                                    cnnBDNomEmp.Open()
                                    cnnBDNomPue.ConnectionString = modstrcnnBDNom
                                    cnnBDNomPue.Open()
                                    cnnBDNomTim.ConnectionString = modstrcnnBDNom
                                    cnnBDNomTim.Open()
                                    cnnBDNomIngr.ConnectionString = modstrcnnBDNom
                                    cnnBDNomIngr.Open()
                                    cnnBDNomSum.ConnectionString = modstrcnnBDNom
                                    cnnBDNomSum.Open()
                                    Cursor.Current = Cursors.WaitCursor
                                    'Ingresa subsidio causado
                                    Try
                                        ' Initial subsidy values come from the first row, and the
                                        ' loop replaces them for each employee. If davEmp is
                                        ' empty, reading row 0 fails, both values become 0, and
                                        ' the loop does not run.
                                        mSubCau = davEmp(0).Item("aFij")
                                    Catch ex As Exception
                                        mSubCau = 0
                                    End Try
                                    'Ingresa subsidio pagado
                                    Try
                                        mSubPag = davEmp(0).Item("aSub")
                                    Catch ex As Exception
                                        mSubPag = 0
                                    End Try
                                    ' Each pass moves the grid to one employee and builds that
                                    ' employee's subsidy and other-payment rows. It then filters
                                    ' and rewrites davNom, computes totals and shows one receipt.
                                    For intEmpR = 0 To davEmp.Count - 1
                                        grdEmp.CurrentRowIndex = intEmpR
                                        PBar1.PerformStep()
                                        mdecDiasTrab = 0
                                        ' The whole body for one employee sits in this Try. An
                                        ' error shows its message and the loop moves on to the
                                        ' next employee.
                                        Try
                                            strClave = davEmp(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
                                            strNomc = davEmp(grdEmp.CurrentRowIndex).Item("aNomc").ToString.Trim
                                            'Ingresa subsidio causado
                                            Try
                                                mSubCau = davEmp(grdEmp.CurrentRowIndex).Item("aFij")
                                            Catch ex As Exception
                                                mSubCau = 0
                                            End Try
                                            'Ingresa subsidio pagado
                                            Try
                                                mSubPag = davEmp(grdEmp.CurrentRowIndex).Item("aSub")
                                            Catch ex As Exception
                                                mSubPag = 0
                                            End Try
                                            ' Character 39 of modVecNom turns on reading the
                                            ' tax-in-favour and balance columns. When it is not
                                            ' "1", both are 0.
                                            If Mid(modVecNom, 39, 1) = "1" Then
                                                Try
                                                    decIsptFav = davEmp(grdEmp.CurrentRowIndex).Item("aIsptFavor")
                                                Catch ex As Exception
                                                    decIsptFav = 0
                                                End Try
                                                Try
                                                    decIsptSal = davEmp(grdEmp.CurrentRowIndex).Item("aIsptSaldo")
                                                Catch ex As Exception
                                                    decIsptSal = 0
                                                End Try
                                            Else
                                                decIsptFav = 0
                                                decIsptSal = 0
                                            End If
                                            ' Net tax in favour. For example, 800 in favour minus
                                            ' a 300 balance gives 500, which is used if a position
                                            ' 94 row exists.
                                            decIsptPag = decIsptFav - decIsptSal
                                            Leer_Subsidio() 'Lee si existe
                                            ' Both markers are reset after Leer_Subsidio, so that
                                            ' routine cannot leave values from another employee in
                                            ' them.
                                            mStaSub = 0
                                            mOtrPag = 0
                                            ' A subsidy row is added only when the caused subsidy
                                            ' is positive. It carries the paid amount as its value
                                            ' and the caused amount separately.
                                            If mSubCau > 0 Then '-------------Subsidio causado
                                                strCveSub = "002"
                                                strDesSub = "Subsidio para el empleo (efectivamente entregado al trabajador)"
                                                decImpSub = mSubPag
                                                decSubCau = mSubCau
                                                Asignar_GridSub()
                                                mStaSub = 1
                                            End If
                                            '-------------Saldo a favor
                                            strIngr = "SELECT * FROM vwNom WHERE aFolNom = " & PreparaStr(txtCve.Text) & " AND aEmp = " & PreparaStr(strClave) & " AND aTip = " & PreparaStr("0") & " AND aPos = " & PreparaStr("94")
                                            Carga_davIngr()
                                            If davIngr.Count > 0 Then 'Pago de ISPT a favor
                                                strCveSub = "004"
                                                strDesSub = "Aplicación de saldo a favor por compensación anual"
                                                strCveIng = "94"
                                                ' If the concept catalogue has an entry for the
                                                ' position, its key and description replace the
                                                ' built-in defaults.
                                                strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("0") & " AND NomCon_Pos = " & PreparaStr(strCveIng)
                                                Leer_Concepto()
                                                ' Leer_Concepto leaves its results in strCveSat and
                                                ' strDes. strCveSat is later reset to mRegFis just
                                                ' before the dialog, so that reset must stay after
                                                ' every concept lookup.
                                                If bolExisteCon = True Then
                                                    strCveSub = strCveSat
                                                    strDesSub = strDes
                                                End If
                                                decImpSub = decIsptPag
                                                decSubCau = 0
                                                Asignar_GridSub()
                                                mStaSub = 1
                                            End If
                                            ' Set after the last Asignar_GridSub call for this
                                            ' employee, so the dialog sees all subsidy rows added
                                            ' above.
                                            modDataViewSub = davNomSub
                                            Leer_Emp2()
                                            '-------------------------------------------------------------------
                                            strCveEmp = strClave
                                            '-------------------------------------------------------------------
                                            Leer_Tim()
                                            '-------------------------------------------------------------------
                                            mCveEmp = strClave
                                            mEmp = strNomc
                                            ' From here on, davNom holds only this employee's
                                            ' rows. Both rewriting passes below act on that
                                            ' subset.
                                            strFiltro = "(aCve = " & PreparaStr(strClave) & ")"
                                            davNom.RowFilter = strFiltro
                                            Asignar_MetPagNum()
                                            Leer_DiasPagados()
                                            '-------------------------------------------------------------------Movimientos especiales
                                            If Mid(modVecNom, 24, 1) = "1" Then
                                                ' Rows are reached through the grid's current row.
                                                ' This is why the grid is bound to davNom before the
                                                ' loop.
                                                grdNom.DataSource = davNom
                                                For intK = 0 To davNom.Count - 1
                                                    grdNom.CurrentRowIndex = intK
                                                    strConIx = davNom(grdNom.CurrentRowIndex).Item("aIngCve").ToString
                                                    strConNomIx = davNom(grdNom.CurrentRowIndex).Item("aIngNom").ToString
                                                    decConIimpX = davNom(grdNom.CurrentRowIndex).Item("aIngExt").ToString
                                                    strConEx = davNom(grdNom.CurrentRowIndex).Item("aEgrCve").ToString
                                                    strConNomEx = davNom(grdNom.CurrentRowIndex).Item("aEgrNom").ToString
                                                    decConEimpX = davNom(grdNom.CurrentRowIndex).Item("aEgrExt").ToString
                                                    ' Under method "2", concepts 08, 26 and 28 have
                                                    ' their amounts moved into separate fields, and
                                                    ' their quantity, unit and amount are cleared in the
                                                    ' row. Under "4", only concept 28 is handled.
                                                    Select Case mMetCal
                                                        Case "2"
                                                            Select Case strConIx
                                                                Case "08"
                                                                    mFondAho = decConIimpX : davNom(grdNom.CurrentRowIndex).Item("aIngCan") = 0 : davNom(grdNom.CurrentRowIndex).Item("aIngUnid") = "" : davNom(grdNom.CurrentRowIndex).Item("aIngExt") = 0
                                                                Case "26"
                                                                    mPuntualidad = decConIimpX : davNom(grdNom.CurrentRowIndex).Item("aIngCan") = 0 : davNom(grdNom.CurrentRowIndex).Item("aIngUnid") = "" : davNom(grdNom.CurrentRowIndex).Item("aIngExt") = 0
                                                                Case "28"
                                                                    mDespensa = decConIimpX : davNom(grdNom.CurrentRowIndex).Item("aIngCan") = 0 : davNom(grdNom.CurrentRowIndex).Item("aIngUnid") = "" : davNom(grdNom.CurrentRowIndex).Item("aIngExt") = 0
                                                            End Select
                                                        Case "4" 'Sem
                                                            Select Case strConIx
                                                                Case "28" '22/04/2015
                                                                    mDespensa = decConIimpX : davNom(grdNom.CurrentRowIndex).Item("aIngCan") = 0 : davNom(grdNom.CurrentRowIndex).Item("aIngUnid") = "" : davNom(grdNom.CurrentRowIndex).Item("aIngExt") = 0
                                                            End Select
                                                    End Select
                                                Next
                                                Try
                                                    intT = 0 ' Arreglo para arreglar error de acceso redundante por Windows 8.
                                                    ' Walks the grid's current row once more over every
                                                    ' filtered row. Any exception is ignored, and intT
                                                    ' holds the last index reached.
                                                    For intK = 0 To davNom.Count - 1
                                                        grdNom.CurrentRowIndex = intK
                                                        intT = intK
                                                    Next
                                                Catch ex As Exception
                                                End Try
                                            End If
                                            '-------------------------------------------------------------------
                                            strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & " and aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("0") & " AND NOT (aPos = " & PreparaStr(24) & " OR aPos = " & PreparaStr(91) & " OR aPos = " & PreparaStr(92) & " OR aPos = " & PreparaStr(93) & ")"
                                            ' Calcular_TotalPercep returns its result in decSum.
                                            ' Each of the three calls must copy decSum right away,
                                            ' before strSum is replaced.
                                            Calcular_TotalPercep()
                                            decPerc = decSum
                                            '-------------------------------------------------------------------
                                            strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & " and aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("1")
                                            Calcular_TotalPercep()
                                            mdecDed = decSum
                                            '-------------------------------------------------------------------
                                            strSum = "SELECT SUM(aSub) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & " and aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("0")
                                            Calcular_TotalPercep()
                                            decSub = decSum
                                            ' Total amount is perceptions plus subsidy. For
                                            ' example, 4000 plus 150 gives 4150.
                                            mdecImp = decPerc + decSub
                                            '-------------------------------------------------------------------Muestra otros pagos
                                            mOtrPag = 0
                                            If Mid(modVecNom, 24, 1) <> "1" Then
                                                For intJ = 0 To davNom.Count - 1
                                                    Try
                                                        strCveIng = davNom(intJ).Item("aIngCve")
                                                    Catch ex As Exception
                                                        strCveIng = ""
                                                    End Try
                                                    ' Only positions 24, 91, 92 and 93 become
                                                    ' other-payment rows. Each gets a default key and
                                                    ' description, which a catalogue entry can override.
                                                    If strCveIng = "24" Or strCveIng = "91" Or strCveIng = "92" Or strCveIng = "93" Then
                                                        Try
                                                            ' A null or missing name makes the Trim call fail.
                                                            ' In that case the name becomes empty.
                                                            strNomc = davNom(intJ).Item("aIngNom").Trim
                                                        Catch ex As Exception
                                                            strNomc = ""
                                                        End Try
                                                        Try
                                                            decImp = davNom(intJ).Item("aIngExt")
                                                        Catch ex As Exception
                                                            decImp = 0
                                                        End Try
                                                        Select Case strCveIng
                                                            Case "24"
                                                                strCveSub = "999"
                                                                strNomc = "PRESTAMO"
                                                                strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("0") & " AND NomCon_Pos = " & PreparaStr(strCveIng)
                                                                Leer_Concepto()
                                                                If bolExisteCon = True Then
                                                                    strCveSub = strCveSat
                                                                    strNomc = strDes
                                                                End If
                                                            Case "91"
                                                                strCveSub = "007"
                                                                strNomc = "ISR Ajustado por subsidio"
                                                                strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("0") & " AND NomCon_Pos = " & PreparaStr(strCveIng)
                                                                Leer_Concepto()
                                                                If bolExisteCon = True Then
                                                                    strCveSub = strCveSat
                                                                    strNomc = strDes
                                                                End If
                                                            Case "92"
                                                                strCveSub = "008"
                                                                strNomc = "Subsidio efectivamente entregado que no correspondía"
                                                                strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("0") & " AND NomCon_Pos = " & PreparaStr(strCveIng)
                                                                Leer_Concepto()
                                                                If bolExisteCon = True Then
                                                                    strCveSub = strCveSat
                                                                    strNomc = strDes
                                                                End If
                                                            Case "93"
                                                                strCveSub = "001"
                                                                strNomc = "Reintegro de ISR pagado en exceso"
                                                                strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("0") & " AND NomCon_Pos = " & PreparaStr(strCveIng)
                                                                Leer_Concepto()
                                                                If bolExisteCon = True Then
                                                                    strCveSub = strCveSat
                                                                    strNomc = strDes
                                                                End If
                                                        End Select
                                                        strDesSub = strNomc
                                                        decImpSub = decImp
                                                        decSubCau = 0
                                                        Asignar_GridSub()
                                                        mStaSub = 1
                                                        ' The check for "24" must come before the code is
                                                        ' blanked on the next lines. After blanking, it
                                                        ' could never match.
                                                        If davNom(intJ).Item("aIngCve") = "24" Then 'Préstamo
                                                            davNom(intJ).Item("aIngExe") = 0
                                                        End If
                                                        ' Only the income side of the row is cleared, so the
                                                        ' amount is not printed twice. The deduction side of
                                                        ' the same row is left as it is.
                                                        davNom(intJ).Item("aIngCve") = ""
                                                        davNom(intJ).Item("aIngNom") = ""
                                                        davNom(intJ).Item("aIngCan") = 0
                                                        davNom(intJ).Item("aIngUnid") = ""
                                                        davNom(intJ).Item("aIngUnit") = 0
                                                        davNom(intJ).Item("aIngExt") = 0
                                                        ' Adds up the other payments. For example, 120 under
                                                        ' position 91 and 30 under position 93 make 150.
                                                        mOtrPag = mOtrPag + decImp
                                                    End If
                                                Next
                                                '-------------------------------------------------------------------
                                                For intI = 0 To davNom.Count - 1
                                                    If Not davNom(intI).Item("aIngCve") = "" Then
                                                        davNom(intI).Item("aIngCve") = davNom(intI).Item("aTipIngCve")
                                                    End If
                                                    If Not davNom(intI).Item("aEgrCve") = "" Then
                                                        davNom(intI).Item("aEgrCve") = davNom(intI).Item("aTipEgrCve")
                                                    End If
                                                Next
                                            End If
                                            '----------------------cadena original  y sello
                                            modDataView = davNom
                                            ' Empty stamp fields are replaced with "_". Non-empty
                                            ' values are passed on unchanged.
                                            If mFeUuid = "" Then mFeUuid = "_"
                                            If mFeFecSat = "" Then mFeFecSat = "_"
                                            If mFeNumCerEmi = "" Then mFeNumCerEmi = "_"
                                            If mFeNumCer = "" Then mFeNumCer = "_"
                                            strCveSat = mRegFis
                                            ' This runs after the subsidy row was built from
                                            ' mSubPag, so it changes only what is read later, not
                                            ' the row already added. mSubPag is read again from
                                            ' the grid for the next employee.
                                            If mSubPag = 0 Then mSubPag = 0.01
                                            frmImp.ShowDialog()
                                            ' Email is sent after that employee's dialog closes,
                                            ' one employee at a time.
                                            If chkEma.Checked Then Enviar_Email()
                                        Catch ex As Exception
                                            MessageBox.Show(ex.Message)
                                        End Try
                                        ' This is outside the Try, so the row is unselected even
                                        ' when that employee failed.
                                        grdEmp.UnSelect(grdEmp.CurrentRowIndex)
                                    Next

                                    cnnBDNomSum.Close()
                                    cnnBDNomSum.Dispose()
                                    cnnBDNomEmp2.Close()
                                    cnnBDNomEmp2.Dispose()
                                    cnnBDNomImg.Close()
                                    cnnBDNomImg.Dispose()
                                    cnnBDNomEmp.Close()
                                    cnnBDNomEmp.Dispose()
                                    cnnBDNomPue.Close()
                                    cnnBDNomPue.Dispose()
                                    cnnBDNomTim.Close()
                                    cnnBDNomTim.Dispose()
                                    cnnBDNomIngr.Close() : cnnBDNomIngr.Dispose()
                                    PBar1.Visible = False
                                    Beep()
                                Else
                                    ' Paired mode: each dialog covers up to two consecutive
                                    ' employees. With 5 employees, the pairs are rows 0 and 1,
                                    ' rows 2 and 3, then row 4 alone with an empty second key, for
                                    ' three dialogs.
                                    modRep = 33
                                    intMax = davEmp.Count
                                    Parametros_ProgressBar()
                                    intI = 0
                                    Cursor.Current = Cursors.WaitCursor
                                    Do While intI <= davEmp.Count - 1
                                        PBar1.PerformStep()
                                        grdEmp.CurrentRowIndex = intI
                                        grdEmp.UnSelect(grdEmp.CurrentRowIndex)
                                        strCveEmp1 = ""
                                        strCveEmp2 = ""
                                        Try
                                            strCveEmp1 = davEmp(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
                                        Catch ex As Exception
                                            strCveEmp1 = ""
                                        End Try
                                        ' A second employee is taken only if another row remains.
                                        ' intI then advances once more at the end of the loop, so
                                        ' no row is printed twice.
                                        If intI < davEmp.Count - 1 Then
                                            intI = intI + 1
                                            PBar1.PerformStep()
                                            grdEmp.CurrentRowIndex = intI
                                            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
                                            Try
                                                strCveEmp2 = davEmp(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
                                            Catch ex As Exception
                                                strCveEmp2 = ""
                                            End Try
                                        End If
                                        ' Grabar_Filtro runs with both keys set. The count stored
                                        ' in strClave is taken before davNom is filtered to rows
                                        ' marked aFil = "1".
                                        Grabar_Filtro()
                                        strClave = davNom.Count.ToString

                                        strFiltro = "(aFil = " & PreparaStr("1") & ")"
                                        davNom.RowFilter = strFiltro
                                        modDataView = davNom
                                        strCveSat = mRegFis
                                        frmImp.ShowDialog()

                                        intI = intI + 1
                                    Loop
                                    PBar1.Visible = False
                                    ' If the grid has no current row, it is left as is. Otherwise
                                    ' the first row is selected again.
                                    If grdEmp.CurrentRowIndex = -1 Then
                                    Else
                                        grdEmp.CurrentRowIndex = 0
                                        grdEmp.Select(0)
                                    End If
                                    Beep()
                                End If
                            End If
                    End Select
                    ' The audit entry uses type "R" and the caption from the top, and is limited
                    ' to 200 characters.
                    strTipo = "R"
                    If chkEti.Checked Then
                        strActividad = "Reporte: Etiquetas de Nómina " & modMsg & "."
                    Else
                        strActividad = "Reporte: Recibo de Nómina " & modMsg & "."
                    End If
                    strActividad = Mid(strActividad, 1, 200)
                    Registra_seguridad()
                    Cursor.Current = Cursors.Default
                End If
            ' The signature list uses the employee view directly, with no payroll loading and no
            ' confirmation.
            Case 1 'Firmas de oficiales
                Cursor.Current = Cursors.WaitCursor
                modRep = 34
                modDataView = davEmp
                strCveSat = mRegFis
                frmImp.ShowDialog()
                strTipo = "R"
                ' strMsg was cleared at the start and is not set again in this method, so the text
                ' is "Reporte: Listado de firmas ." with nothing between.
                strActividad = "Reporte: Listado de firmas " & strMsg & "."
                strActividad = Mid(strActividad, 1, 200)
                Registra_seguridad()
                Cursor.Current = Cursors.Default

        End Select
    End Sub
End Class
