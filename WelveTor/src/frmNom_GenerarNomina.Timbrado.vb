' Stamps the payroll receipts of one folio, one employee at a time, and holds the key handlers
' that load that folio and a classification. Proceso_Timbrado opens a set of connections and a
' text file for failures, then walks the rows of davEmp. For each row it skips receipts that
' already have a stamp, builds totals from SUM queries on vwNom, chooses a payment method, calls
' Timbrar_Nomina, and then either records the stamp or logs the row to the file. All of this
' passes data through form-level fields such as strSum/decSum, strCveEmp and strCveFol rather than
' through parameters. When the loop ends it closes everything, shows counts, and marks the folio
' as stamped. The txtCve and txtCla handlers zero-pad and filter the input, and act once the text
' reaches its full length.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs davEmp loaded and the folio in txtCve, and file number 1 must be free. Helpers report
    ''' back through shared fields: Leer_TimbreFiscal sets bolExisteTimbre, Calcular_PercepDeduc
    ''' leaves decSum, and Timbrar_Nomina sets bolTimbrado.
    ''' </summary>
    Private Sub Proceso_Timbrado()
        'SE LE ASIGNA EL VALOR MAXIMO DEL DAVEMP A LA VARIABLE INTMAX, PARA PODER MANEJAR 
        'EL MAXIMO VALOR DEL FOR TO NEXT PARA EL PROGRESBAR.
        intMax = davEmp.Count
        'Cargamos los parametros del progressbar
        Parametros_ProgressBar()
        '----------------------------------------------------------------------------------
        'ABRIMOS LAS CONEXIONES
        '----------------------------------------------------------------------------------
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        ' Each lookup gets its own connection, all on the same connection string, and all are
        ' opened before the loop starts. Calcular_TotalNom, for one, runs its commands on
        ' cnnBDNomSum without opening it.
        cnnBDNomEmp.Open()
        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()
        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()
        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()
        cnnBDNomSum.ConnectionString = modstrcnnBDNom
        cnnBDNomSum.Open()
        cnnBDNomCiu.ConnectionString = modstrcnnBDNom
        cnnBDNomCiu.Open()
        cnnBDNomDia.ConnectionString = modstrcnnBDNom
        cnnBDNomDia.Open()
        cnnBDNomTim.ConnectionString = modstrcnnBDNom
        cnnBDNomTim.Open()
        cnnBDNomIngr.ConnectionString = modstrcnnBDNom
        cnnBDNomIngr.Open()
        cnnBDNomEgre.ConnectionString = modstrcnnBDNom
        cnnBDNomEgre.Open()
        ' VB names are case-insensitive, so modstrcnnBdNom is the same variable as modstrcnnBDNom.
        cnnBDNomTipo.ConnectionString = modstrcnnBdNom
        cnnBDNomTipo.Open()
        cnnBDNomEmp2.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp2.Open()
        'Asignamos la ruta del txt donde se van a almacenar los que no se timbraron
        strTxtNoTim = strPathDocs & "\" & strArchNoTim
        ' If changing the directory or creating the file fails, all twelve connections are closed
        ' and the exception is rethrown, so the loop never runs and the caller sees the error.
        Try
            ChDir(strPathDocs)
            Try
                ' Kill throws when no earlier file exists; the empty catch lets a first run go on
                ' to create it.
                Kill(strTxtNoTim)
            Catch a As Exception
            End Try
            ' Output mode starts the file empty, and it stays open as number 1 until FileClose(1)
            ' after the loop.
            FileOpen(1, strTxtNoTim, OpenMode.Output)
        Catch exArch As Exception
            cnnBDNomEmp.Close()
            cnnBDNomPue.Close()
            cnnBDNomDep.Close()
            cnnBDNomCla.Close()
            cnnBDNomSum.Close()
            cnnBDNomCiu.Close()
            cnnBDNomDia.Close()
            cnnBDNomTim.Close()
            cnnBDNomIngr.Close()
            cnnBDNomEgre.Close()
            cnnBDNomTipo.Close()
            cnnBDNomEmp2.Close()
            Throw
        End Try
        '--------------------------------------------------------------------------- 
        'Iniciamos los contadores de archivos timbrados.
        intTimbrados = 0
        intYaTimbrados = 0
        '---------------------------------------------------------------------------------
        'ASIGNAMOS EL VALOR DE GRDEMP AL CONTADOR
        '---------------------------------------------------------------------------------
        For intEmp = 0 To davEmp.Count - 1
            'inicia la rutina para mandar timbrar los recibos de nómina 
            PBar1.PerformStep()
            'CONTROLAMOS LA PLAZA PESADA
            grdEmp.CurrentRowIndex = intEmp
            ' The empty catch skips any row whose processing throws. Such a row is counted in
            ' neither counter, so it ends up among the not-stamped receipts.
            Try
                ' The grid row index is used to index davEmp, so the grid has to list the rows in
                ' the same order as the view.
                strCveEmp = davEmp(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
                '-----------------------------
                mNumEmp = strCveEmp
                ' mNumEmp is set before Leer_Emp, and mNombreReceptor is read after it returns.
                Leer_Emp()
                mEmp = mNombreReceptor
                mFec = Format(datFec2.Date, "dd-MM-yyyy")
                mCveEmp = strCveEmp

                '-------------------------------------------------------------- 
                'VERIFICAMOS SI YA ESTA TIMBRADO
                strCveFol = txtCve.Text.Trim
                ' The stamp lookup uses the employee key together with strCveFol, which is taken
                ' from txtCve before the call.
                Leer_TimbreFiscal()
                If bolExisteTimbre = True Then
                    intYaTimbrados = intYaTimbrados + 1
                Else
                    'COMENZAMOS EL PROCESO DE TIMBRADO.
                    '--------------------------------------------------------------
                    Leer_DiasPagados()
                    ' Example: 15 paid days × decSueInt 350.50 = 5257.50, which is formatted below
                    ' as "5257.50", while the days become "15.000".
                    decSalBaseCotApor = mdecDiasTrab * decSueInt
                    'DATOS GENERALES PARA EL XML
                    mNumDiasPagEmp = Format(mdecDiasTrab, "##0.000")
                    mSalBasCotAporEmp = Format(decSalBaseCotApor, "##0.00")
                    mFolioRecNom = strCveEmp & strCveFol
                    ' Joins today's date and the current time into the form yyyy-MM-ddTHH:mm:ss.
                    mFecCreaXml = Format(Now, "yyyy-MM-dd") & "T" & Format(TimeOfDay, "HH:mm:ss")
                    mFecIniPag = Format(datFec1.Date, "yyyy-MM-dd")
                    mFecFinPag = Format(datFec2.Date, "yyyy-MM-dd")
                    mFecIniRelLabEmp = Format(datFecIng.Date, "yyyy-MM-dd")
                    mFecPag = Format(dtpFec.Value.Date, "yyyy-MM-dd")
                    mMotivoDeDescuento = "DEDUCCIONES NOMINA"
                    mMoneda = "MXP"
                    mTipoComprobante = "egreso"
                    ' Each query is placed in strSum, Calcular_PercepDeduc runs it and leaves the
                    ' result in decSum, and that result must be copied out before the next query
                    ' overwrites it. aTip "0" rows feed the income-side totals and aTip "1" rows
                    ' the deduction side, as in Calcular_TotalNom.
                    strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & _
                        " AND aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("0") & _
                        " AND (aPos = " & PreparaStr(24) & ")"
                    Calcular_PercepDeduc()
                    decPrest = decSum
                    strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & _
                        " AND aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("0") & _
                        " AND NOT (aPos = " & PreparaStr(24) & ")"
                    ' This sum is every aTip 0 row except aPos 24, so together with decPrest it
                    ' covers all aTip 0 rows.
                    Calcular_PercepDeduc()
                    decTotPerc = decSum
                    mSubtotal = Format(decSum, "##0.00")
                    strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & _
                        " AND aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("0") & _
                        " AND (aPos = " & PreparaStr(91) & " OR aPos = " & PreparaStr(92) & " OR aPos = " & PreparaStr(93) & " OR aPos = " & PreparaStr(94) & ")"
                    ' aPos 91–94 rows are a subset of decTotPerc. They are taken out in decPerc so
                    ' that adding decOtrPag back in the net does not count them twice.
                    Calcular_PercepDeduc()
                    decOtrPag = decSum
                    mSubtotal = Format(decSum, "##0.00")
                    decPerc = decTotPerc - decOtrPag
                    strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & _
                        " AND aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("1")
                    Calcular_PercepDeduc()
                    decDedu = decSum
                    mDescuento = Format(decSum, "##0.00")
                    strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & _
                        " and aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("0") & _
                        " AND NOT (aPos = " & PreparaStr(24) & ") AND NOT (aPos = " & PreparaStr(94) & ")"
                    ' The taxed and exempt income totals read the aExt and aExe columns over the
                    ' same rows, leaving out aPos 24 and 94.
                    Calcular_PercepDeduc()
                    mTotGravado = Format(decSum, "##0.00")
                    strSum = "SELECT SUM(aExe) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & _
                        " AND aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("0") & _
                        " AND NOT (aPos = " & PreparaStr(24) & ") AND NOT (aPos = " & PreparaStr(94) & ")"
                    Calcular_PercepDeduc()
                    mTotExento = Format(decSum, "##0.00")
                    strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & _
                        " AND aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("1")
                    Calcular_PercepDeduc()
                    mTotGravadoDed = Format(decSum, "##0.00")
                    strSum = "SELECT SUM(aExe) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & _
                        " AND aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("1")
                    Calcular_PercepDeduc()
                    mTotExentoDed = Format(decSum, "##0.00")
                    ' The next four sums all cover the aTip 1, aPos "01" rows, reading the aSub,
                    ' aFij and aExt columns.
                    strSum = "SELECT SUM(aSub) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & _
                        " AND aEmp = " & PreparaStr(strCveEmp) & " AND aPos = " & PreparaStr("01") & " AND aTip = " & PreparaStr("1")
                    Calcular_PercepDeduc()
                    mTotSubEmp = Format(decSum, "##0.00")
                    strSum = "SELECT SUM(aFij) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & _
                        " AND aEmp = " & PreparaStr(strCveEmp) & " AND aPos = " & PreparaStr("01") & " AND aTip = " & PreparaStr("1")
                    Calcular_PercepDeduc()
                    mTotSubCau = Format(decSum, "##0.00")
                    ' A negative aFij total is reported as zero.
                    If mTotSubCau < 0 Then
                        mTotSubCau = 0
                    End If
                    strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & _
                        " AND aEmp = " & PreparaStr(strCveEmp) & " AND aPos = " & PreparaStr("01") & " AND aTip = " & PreparaStr("1")
                    Calcular_PercepDeduc()
                    mTotIsptSal = Format(decSum, "##0.00")


                    strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & _
                        " AND aEmp = " & PreparaStr(strCveEmp) & " AND aPos = " & PreparaStr("01") & " AND aTip = " & PreparaStr("1")
                    Calcular_PercepDeduc()
                    mTotImpRet = Format(decSum, "##0.00")
                    '------------------------------------------------------------------
                    'CALCULAMOS EL NETO 
                    '------------------------------------------------------------------
                    decNeto = decPerc + decPrest + decOtrPag - decDedu
                    mTotal = Format(decNeto, "##0.00")
                    mNeto = mTotal
                    '----------------------------------------------------------------- 
                    'CARGAMOS DAVINGR
                    Carga_davIngr()
                    ' mMetPagDes is the default. The scan below runs only when mMetCal is 2.
                    strMetPag = mMetPagDes
                    If mMetCal = 2 Then
                        Dim strMetPagRet As String = ""
                        Dim strMetPagJub As String = ""
                        ' Positions 26, 28 and 47 mark the "05" method; any other position marks
                        ' mMetPagDes.
                        For intJ = 0 To davIngr.Count - 1
                            Select Case (davIngr(intJ)("aPos").ToString)
                                Case "26" 'JUBILACION
                                    strMetPagJub = "05"
                                Case "28" 'RETIRO
                                    strMetPagJub = "05"
                                Case "47" 'PENSION ALIMENTICIA
                                    strMetPagJub = "05"
                                Case Else
                                    strMetPagRet = mMetPagDes
                            End Select
                        Next
                        ' If both kinds of row appear, the result stays mMetPagDes & ",05". If
                        ' only the listed positions appear, it is "05". If only other positions
                        ' appear, it is mMetPagDes alone.
                        strMetPag = mMetPagDes & ",05"
                        If strMetPagRet = "" Then
                            strMetPag = strMetPagJub
                        Else
                            If strMetPagJub = "" Then
                                strMetPag = strMetPagRet
                            End If
                        End If
                    End If
                    '-----------------------------------------------------------------
                    'INICIA EL PROCESO DEL TIMBRADO DE RECIBOS
                    'CREAMOS EL DATA ADAPTER DE DAVEGRE        
                    Carga_davEgre()
                    ' davIngr and davEgre are loaded first, and the outcome comes back in
                    ' bolTimbrado.
                    Timbrar_Nomina()
                    If bolTimbrado = True Then
                        intTimbrados = intTimbrados + 1
                        ' Calcular_TotalNom recomputes decNeto as all aTip 0 minus all aTip 1
                        ' before Grabar_Timbre; by the arithmetic above this matches the net
                        ' computed earlier.
                        Calcular_TotalNom()
                        Grabar_Timbre()
                        'Comprobamos la vecNom() de nómina
                        If Mid(modVecNom, 39, 1) = "1" Then
                            'Actulizamos la saldo actual del ISPT del empleado
                            If decIsptSaldo <> 0 Then
                                'Comprobamos si se pago enteramente la primera vez
                                If decIsptSalPag1 > 0 Then
                                    ' This runs only when character 39 of modVecNom is "1" and
                                    ' decIsptSaldo is nonzero. A first payment is subtracted from
                                    ' the balance as it is.
                                    decIsptSaldo = decIsptSaldo - decIsptSalPag1
                                    strEmp = "UPDATE NomEmp SET NomEmp_IsptSaldo = " & PreparaStr(decIsptSaldo) & _
                                                " WHERE NomEmp_Cve = " & PreparaStr(strCveEmp)
                                    ' The update uses cnnBDNom, not one of the connections opened
                                    ' here, and the same SQL is also handed to Actualiza_datos
                                    ' through strDatos.
                                    dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDNom)
                                    strDatos = strEmp
                                    Actualiza_datos()
                                Else
                                    'Comprobamos el segundo pago
                                    If decIsptSalPag2 > 0 Then
                                        ' The second payment is taken from the absolute balance
                                        ' and the sign is restored. For example, -300 with a
                                        ' payment of 100 gives 200 and then -200, while -100 with
                                        ' 100 stays 0.
                                        decIsptSaldo = Math.Abs(decIsptSaldo) - decIsptSalPag2
                                        If (decIsptSaldo <> 0) Then decIsptSaldo = -1 * (decIsptSaldo)
                                        strEmp = "UPDATE NomEmp SET NomEmp_IsptSaldo = " & PreparaStr(decIsptSaldo) & _
                                                    " WHERE NomEmp_Cve = " & PreparaStr(strCveEmp)
                                        dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDNom)
                                        strDatos = strEmp
                                        Actualiza_datos()
                                    End If 'decIsptSalPag2 > 0
                                End If 'decIsptSalPag1 > 0
                            End If 'decIsptSaldo <> 0
                        End If 'Mid(modVecNom, 39, 1) = "1"
                    Else
                        ' A receipt that failed to stamp is logged to the open text file and
                        ' counts toward the not-stamped total.
                        Grabar_ArchivoTxt()
                    End If
                End If
            Catch ex As Exception
            End Try
            'Deseleccionamos el registro (La propiedad de seleccion no sirve).
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
        Next
        ' Every row has gone through the catch-all block by this point, so the file is closed
        ' exactly once.
        FileClose(1)
        'Cerramos todos los adaptadores
        cnnBDNomEmp.Close()
        ' The connections are disposed as well as closed; txtCla_TextChanged sets the connection
        ' string of cnnBDNomCla again before it reopens it.
        cnnBDNomEmp.Dispose()
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()
        cnnBDNomCiu.Close()
        cnnBDNomCiu.Dispose()
        cnnBDNomDia.Close()
        cnnBDNomDia.Dispose()
        cnnBDNomTim.Close()
        cnnBDNomTim.Dispose()
        cnnBDNomSum.Close()
        cnnBDNomSum.Dispose()
        cnnBDNomIngr.Close()
        cnnBDNomIngr.Dispose()
        cnnBDNomEgre.Close()
        cnnBDNomEgre.Dispose()
        cnnBDNomTipo.Close()
        cnnBDNomTipo.Dispose()
        cnnBDNomEmp2.Close()
        cnnBDNomEmp2.Dispose()
        '----------------------------------------------------------------
        'MOSTRAMOS CUANTOS RECIBOS SE TIMBRARON OK Y CUANTOS NO. 
        PBar1.Visible = False
        Beep()
        ' Example: 50 rows, 10 already stamped and 37 stamped now leave 3, whether those 3 failed
        ' to stamp or threw.
        intNoTimbrados = davEmp.Count - intYaTimbrados - intTimbrados
        strStaTotEmp = Format(davEmp.Count, "####0")
        ' Left-pads each count to five characters so the message lines up, for example "37"
        ' becomes "   37".
        strStaTotEmp = StrDup(5 - Len(strStaTotEmp), " ") & strStaTotEmp
        strStaYaTim = Format(intYaTimbrados, "####0")
        strStaYaTim = StrDup(5 - Len(strStaYaTim), " ") & strStaYaTim
        strStaTim = Format(intTimbrados, "####0")
        strStaTim = StrDup(5 - Len(strStaTim), " ") & strStaTim
        strStaNoTim = Format(intNoTimbrados, "####0")
        strStaNoTim = StrDup(5 - Len(strStaNoTim), " ") & strStaNoTim
        Beep()
        ' With nothing left unstamped, the message depends on whether every row was already
        ' stamped before this run.
        Select Case intNoTimbrados
            Case 0
                If davEmp.Count = intYaTimbrados Then
                    strMsgSta = "** LOS RECIBOS SOLICITADOS YA ESTAN TIMBRADOS **"
                Else
                    strMsgSta = "  ***  TIMBRADO EXITOSO  ***  "
                End If
            Case Else
                strMsgSta = strStaNoTim & "  RECIBOS NO TIMBRADOS "
        End Select
        MessageBox.Show("FOLIO NOMINA  " & strCveFol & _
            vbCr & vbCr & "----------------------------------" & vbCr & _
            strStaTotEmp & "  Total Recibos de nómina " & vbCr & _
            "----------------------------------" & vbCr & _
            strStaYaTim & "  Recibos ya timbrados " & vbCr & _
            strStaTim & "  Recibos timbrados " & vbCr & "----------------------------------" & vbCr & _
            strMsgSta & vbCr & "----------------------------------" & vbCr _
            , "Status timbrado", MessageBoxButtons.OK)
        ' The failure file is shown only when some receipts were not stamped.
        If intNoTimbrados > 0 Then
            Exhibe_ArchivoTxt()
        End If
        '------------------------------------------------------------
        'Cambiamos el flag de timbrado
        '------------------------------------------------------------
        If intTimbrados > 0 Then
            ' The folio's NomPno_StaTim is set to "1" as soon as at least one receipt was stamped
            ' in this run. Any error is shown to the user, and dapNom is disposed either way.
            Try
                strNom = "UPDATE NomPno SET NomPno_StaTim = " & PreparaStr("1") & _
                    " WHERE NomPno_Fol = " & PreparaStr(strCveFol)
                dapNom.UpdateCommand = New SqlCommand(strNom, cnnBDNom)
                strDatos = strNom
                Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            Finally
                dapNom.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Depends on cnnBDNomSum being open, which Proceso_Timbrado ensures, and on
    ''' strCveFol/strCveEmp being set.
    ''' </summary>
    Private Sub Calcular_TotalNom()

        strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & _
                  " AND aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("0")
        cmdSum = New SqlCommand(strSum, cnnBDNomSum)
        Try
            ' SUM returns DBNull when no rows match; CDec then throws and the catch turns the
            ' result into 0.
            decIng = CDec(cmdSum.ExecuteScalar())
        Catch ex As Exception
            decIng = 0
        End Try
        strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & _
                  " AND aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDNomSum)
        Try
            decEgr = CDec(cmdSum.ExecuteScalar())
        Catch ex As Exception
            decEgr = 0
        End Try
        ' Gives all aTip 0 amounts minus all aTip 1 amounts for this employee in this folio.
        decNeto = decIng - decEgr
    End Sub

    ''' <summary>
    ''' Does nothing while bLoad is set, and acts only once the text reaches MaxLength, which the
    ''' KeyDown padding brings about.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCve.TextChanged
        If bLoad Then Exit Sub
        If Len(txtCve.Text) = txtCve.MaxLength Then
            ' Leer_Nom is followed by reads of modVecNom, bolExisteFolNom, strTipNom and mMes.
            Leer_Nom()
            ' Character 20 of modVecNom being "1" disables toolbar button 14 and, for type "1"
            ' folios, blocks regeneration.
            If Mid(modVecNom, 20, 1) = "1" Then
                tbaPrincipal.Buttons(14).Enabled = False
            Else
                tbaPrincipal.Buttons(14).Enabled = True
            End If
            If bolExisteFolNom = True Then
                ' Any strTipNom other than "0" or "1" leaves the form unchanged.
                Select Case strTipNom
                    Case "0"
                        ' A type "0" folio is accepted only when its month equals modMesOpe;
                        ' otherwise focus returns to the box and nothing is loaded.
                        If mMes <> modMesOpe Then
                            MessageBox.Show("La PreNómina " & modClaveNom & " pertenece a un periodo diferente." & vbCr & _
                            "Mes de PreNómina = " & mMes & "     Periodo actual = " & modMesOpe, "No autorizado....", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCve.Focus()
                            Exit Sub
                        End If
                        ErrorProv.SetError(txtCve, "")
                        Proceso_NominaPrenomina()
                    Case "1"
                        If Mid(modVecNom, 20, 1) = "1" Then
                            Beep()
                            ErrorProv.SetError(txtCve, "Este Folio ya fué generado")
                            txtCve.Focus()
                        Else
                            ErrorProv.SetError(txtCve, "")
                            Proceso_NominaPrenomina()
                        End If
                        txtNombre.Focus()
                End Select
            Else
                Beep()
                ErrorProv.SetError(txtCve, "No existe el folio de PreNómina")
                txtCve.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the grid and view and checks the folio. It then creates the accounting entry only when
    ''' staCnx is "1" and character 10 of modVecNom is "1".
    ''' </summary>
    Private Sub Proceso_NominaPrenomina()
        Cursor.Current = Cursors.WaitCursor
        Exhibe_grid()
        carga_Vista()
        ErrorProv.SetError(txtCve, "")
        Verificar_Folio()
        If staCnx = "1" AndAlso Mid(modVecNom, 10, 1) = "1" Then
            strCon = txtCve.Text.Trim & " " & lblDescNom.Text.Trim
            ' strCon is cut to its first 150 characters.
            If Len(strCon) > 150 Then
                strCon = Mid(strCon, 1, 150)
            End If
            Cursor.Current = Cursors.WaitCursor
            Crear_PolizaContab()
        End If
        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' On Enter or Down, the folio is left-padded with zeros to eight characters, for example "123"
    ''' becomes "00000123". This changes Text and so fires TextChanged.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.Return Or KeyCode = System.Windows.Forms.Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                txtCve.Text = StrDup(8 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If

        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are swallowed, while other control keys such as Backspace still
        ' pass.
        If eventArgs.KeyChar = ChrW(13) Or eventArgs.KeyChar = ChrW(9) Or eventArgs.KeyChar = ChrW(27) Then
            eventArgs.Handled = True
            Exit Sub
        Else
            ' Rejects any character that is neither numeric nor a control character.
            If Not (Char.IsNumber(eventArgs.KeyChar) Or Char.IsControl(eventArgs.KeyChar)) Then
                eventArgs.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leer_Cla runs on a connection that is opened just for the lookup and then closed and
    ''' disposed.
    ''' </summary>
    Private Sub txtCla_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCla.TextChanged
        If bLoad Then Exit Sub
        If Len(txtCla.Text) = txtCla.MaxLength Then
            strCveCla = txtCla.Text
            cnnBDNomCla.ConnectionString = modstrcnnBDNom
            cnnBDNomCla.Open()
            Leer_Cla()
            cnnBDNomCla.Close()
            cnnBDNomCla.Dispose()
            If bolExisteCla = False Then
                Beep()
                ErrorProv.SetError(txtCla, "No existe la clasificación")
                txtCla.Focus()
                ' An unknown classification exits before Procesa_grid. Every other change,
                ' including text shorter than MaxLength, reaches Procesa_grid.
                Exit Sub
            Else
                ErrorProv.SetError(txtCla, "")
                txtDep.Focus()
            End If
        End If
        Procesa_grid()
    End Sub

    Private Sub txtCla_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' On Enter or Down, the classification is left-padded with zeros to three characters, for
        ' example "7" becomes "007".
        If KeyCode = System.Windows.Forms.Keys.Return Or KeyCode = System.Windows.Forms.Keys.Down Then
            If Len(txtCla.Text) <> 0 Then
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            Else
                txtCla.Focus()
            End If
        End If
    End Sub

    Private Sub txtCla_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        ' Uses the same filter as txtCve: Enter, Tab and Escape are swallowed and only numeric or
        ' control characters pass.
        If eventArgs.KeyChar = ChrW(13) Or eventArgs.KeyChar = ChrW(9) Or eventArgs.KeyChar = ChrW(27) Then
            eventArgs.Handled = True
            Exit Sub
        Else
            If Not (Char.IsNumber(eventArgs.KeyChar) Or Char.IsControl(eventArgs.KeyChar)) Then
                eventArgs.Handled = True
            End If
        End If
    End Sub

End Class
