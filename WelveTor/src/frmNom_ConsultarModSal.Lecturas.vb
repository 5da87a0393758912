' Loads the employee movement list into the DataView davEmp behind grdEmp, filters it, and fills
' rows with looked-up data. Exhibe_grid reads NomAbm and adds placeholder columns so later code
' can write into them. In status mode "3", Carga_Incapacidades also appends one row per incapacity
' through Registrar_EnGrid. Procesa_grid gets a RowFilter from Ejecuta_Proceso, applies it, and
' renumbers rows with Cargar_Consecutivo. The Leer_* routines and Asignar_PrestamoInfonavit each
' run one keyed query and exchange data through shared form fields, so callers set the strCve* key
' first and, for the reader-based ones, pass an already open connection.
Imports System.Data.SqlClient
Partial Public Class frmNom_ConsultarModSal
    Inherits System.Windows.Forms.Form

    Private Sub Asignar_PrestamoInfonavit()
        'Asignar prestamo infonavit
        strInfNum = StrDup(10, " ")
        strInfFec = StrDup(8, " ")
        strInfTip = " "
        strInfDsc = StrDup(8, "0")
        Try
            ' Only the first matching vwCxc row is used, and its columns are read by position: 12
            ' is the credit number, 7 the start date, 6 the amount and 14 the discount kind.
            ' Reordering the view's columns would break these reads.
            dasCdx2.Clear() : strCdx2 = "SELECT * FROM vwCxc WHERE aEmp = " + PreparaStr(strCveEmp) + " AND aTip = " + PreparaStr("1") + " AND aPos = " + PreparaStr("03")
            cmdCdx2 = New SqlCommand(strCdx2, cnnBDNom)
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDNom)
            darCdx2 = cmdCdx2.ExecuteReader
            If darCdx2.HasRows Then
                If darCdx2.Read = True Then
                    'No. de crédito del patrón
                    Try
                        strInfNum = darCdx2.GetString(12).Trim
                    Catch ex As Exception
                        strInfNum = StrDup(10, " ")
                    End Try
                    ' Cut to at most 10 characters so the value fits the fixed-width credit field.
                    strInfNum = Mid(strInfNum, 1, 10)
                    'Fecha de descuento
                    Try
                        ' Day, month and four-digit year with no separators, giving exactly 8
                        ' characters.
                        strInfFec = Format(darCdx2.GetDateTime(7), "ddMMyyyy")
                    Catch ex As Exception
                        strInfFec = StrDup(8, " ")
                    End Try
                    'Tipo y valor del descuento
                    Try
                        ' Both fields receive the same amount; only decPag feeds the encoding
                        ' below.
                        decPag = darCdx2.GetDecimal(6)
                        decInfDsc = darCdx2.GetDecimal(6)
                    Catch ex As Exception
                        decPag = 0.0
                        decInfDsc = 0.0
                    End Try
                    'Que tipo de descuento es
                    Try
                        strStaFij = darCdx2.GetString(14)
                    Catch ex As Exception
                        strStaFij = "0"
                    End Try

                    ' A kind other than "0" or "1" matches neither case, so strInfTip stays blank
                    ' and strInfDsc stays 8 zeros.
                    Select Case strStaFij
                        Case "0"
                            ' Kind "0" scales the amount by 10000 and drops decimals, e.g. 0.25
                            ' becomes "2500".
                            strInfDsc = Fix(decPag * 10000).ToString
                            If decPag < 1 Then
                                strInfTip = "0"
                                ' For amounts below 1, "2500" becomes "00250000", which is eight
                                ' characters when the scaled value has four digits.
                                strInfDsc = "00" & strInfDsc & "00"
                            Else
                                strInfTip = "1"
                                ' Left-pads to 8 digits, e.g. 1.5 → "15000" → "00015000".
                                strInfDsc = StrDup(8 - Len(strInfDsc), "0") & strInfDsc
                            End If
                        Case "1"
                            strInfTip = "2"
                            ' Kind "1" scales by 1000 instead, e.g. 123.45 → "123450" →
                            ' "00123450", with type "2".
                            strInfDsc = Fix(decPag * 1000).ToString
                            strInfDsc = StrDup(8 - Len(strInfDsc), "0") & strInfDsc
                    End Select

                    ' Converts the internal type to the code stored in the grid: 0 becomes 1, 1
                    ' becomes 3, and 2 stays 2.
                    Select Case strInfTip
                        Case "0"
                            strInfTip = "1"
                        Case "1"
                            strInfTip = "3"
                        Case "2"
                            strInfTip = "2"
                    End Select
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapCdx2.Dispose() : dasCdx2.Dispose() : darCdx2.Close()
        End Try
        'Actualiza grid
        davEmp(grdEmp.CurrentRowIndex)("aCreInf") = strInfNum
        davEmp(grdEmp.CurrentRowIndex)("aFecIni") = strInfFec
        davEmp(grdEmp.CurrentRowIndex)("aTipDsc") = strInfTip
        davEmp(grdEmp.CurrentRowIndex)("aImpDsc") = strInfDsc

    End Sub
    Private Sub Eliminar_Caracteres()
        'Eliminar_caracteres
        Try
            ' Works in place on the shared strTemp, so callers set it before the call and read it
            ' after. For example, "AB-12.3 4" becomes "AB1234".
            strTemp = Replace(strTemp, "  ", "")
            strTemp = Replace(strTemp, " ", "")
            strTemp = Replace(strTemp, "-", "")
            strTemp = Replace(strTemp, "_", "")
            strTemp = Replace(strTemp, ".", "")
            strTemp = Replace(strTemp, ",", "")
            strTemp = Replace(strTemp, "'", "")
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Cargar_Consecutivo()
        If davEmp.Count > 0 Then
            For intI = 0 To davEmp.Count - 1
                ' Moving the current row to each index in turn writes 1..n into aNum in the view's
                ' present sort and filter order.
                grdEmp.CurrentRowIndex = intI : grdEmp.UnSelect(intI) : davEmp(grdEmp.CurrentRowIndex)("aNum") = intI + 1
            Next
            ' Afterwards the first row becomes current and selected again.
            If grdEmp.CurrentRowIndex <> -1 Then
                grdEmp.CurrentRowIndex = 0 : grdEmp.Select(0)
            End If
        End If
    End Sub
    Private Sub Leer_Incapacidad()
        ' Both values are reset before the query, so stale values are not carried over from a
        ' previous call.
        bolExisteAbm = False
        decSueInt = 0.0
        Try
            ' The start date falls within the range picked in dtpFechaIni and dtpFechaFin, both
            ' ends included. The newest incapacity comes first.
            strAbm = "SELECT * FROM NomInc WHERE NomInc_Emp = " + PreparaStr(strCveEmp) + " AND (NomInc_Fei >= @FecIni AND NomInc_Fei <= @FecFin) ORDER BY NomInc_Fei DESC"
            dapAbm.SelectCommand = New SqlClient.SqlCommand(strAbm, cnnBDNomAbm)
            ' Both dates are passed as parameters with their time part removed.
            dapAbm.SelectCommand.Parameters.AddWithValue("@FecIni", dtpFechaIni.Value.Date)
            dapAbm.SelectCommand.Parameters.AddWithValue("@FecFin", dtpFechaFin.Value.Date)
            dasAbm = New DataSet
            dapAbm.Fill(dasAbm, "tabAbm")
            datAbm = dasAbm.Tables("tabAbm")
            If dasAbm IsNot Nothing Then
                davAbm = New DataView : davAbm = dasAbm.Tables("tabAbm").DefaultView
                ' Binds the result to grdAbm. The first row becomes current when there is at least
                ' one row.
                grdAbm.DataSource = davAbm
                If grdAbm.CurrentRowIndex <> -1 Then
                    grdAbm.CurrentRowIndex = 0 : grdAbm.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdAbm.Dispose() : dapAbm.Dispose()
        End Try
    End Sub
    'Lee la tabla de ciudades
    'strNomCiu---Nombre de ciudad
    'strNomEdo---Nombre de estado
    Private Sub Leer_Ciu()
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            strCiu = "SELECT * FROM NomCiu WHERE NomCiu_Cve = " + PreparaStr(strCveCiu)
            cmdCiu = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            dapCiu.SelectCommand = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            ' ExecuteReader needs cnnBDNomCiu to be open already; this routine never opens it.
            darCiu = cmdCiu.ExecuteReader
            If darCiu.HasRows Then
                If darCiu.Read = True Then
                    ' Column 1 holds the city name and column 2 the state name. A null or
                    ' non-string value leaves them empty.
                    Try : strNomCiu = darCiu.GetString(1).Trim() : Catch ex As Exception : strNomCiu = "" : End Try
                    Try : strNomEdo = darCiu.GetString(2).Trim() : Catch ex As Exception : strNomEdo = "" : End Try
                    bolExisteCiu = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdCiu.Dispose() : dapCiu.Dispose() : darCiu.Close()
        End Try
    End Sub
    'Lee la tabla de departamentos
    'strNomDep---Nombre del departamento
    'strDep---Consulta del departamento
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " + PreparaStr(strCveDep)
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows Then
                If darDep.Read = True Then
                    ' Only the first matching row is read, and column 1 is the department name.
                    Try : strNomDep = darDep.GetString(1).Trim() : Catch ex As Exception : strNomDep = "" : End Try
                    bolExisteDep = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdDep.Dispose() : dapDep.Dispose() : darDep.Close()
        End Try
    End Sub
    'Lee la tabla de clases
    'strNomCla---Nombre de la clase
    'strCla---Consulta de la clase
    Private Sub Leer_Cla()
        Try
            ' strNomCla is not cleared, so when no row matches it keeps the previous name. Only
            ' bolExisteCla shows whether the lookup succeeded.
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = " + PreparaStr(strCveCla)
            cmdCla = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader
            If darCla.HasRows Then
                If darCla.Read = True Then
                    Try : strNomCla = darCla.GetString(1).Trim() : Catch ex As Exception : strNomCla = "" : End Try
                    bolExisteCla = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdCla.Dispose() : dapCla.Dispose() : darCla.Close()
        End Try
    End Sub
    'Lee la tabla de puestos, nombre del puesto, sueldo diario
    'bolExistePue---Para indicar si se encontro el puesto
    'strNomPue--- nombre del puesto
    'decSueDia---Sueldo diario del puesto
    Private Sub Leer_Pue()
        ' strNomPue and decSueDia are not cleared either, so test bolExistePue before using them.
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " + PreparaStr(strCvePue)
            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows Then
                If darPue.Read = True Then
                    Try : strNomPue = darPue.GetString(1).Trim() : Catch ex As Exception : strNomPue = "" : End Try
                    ' Column 2 is read as the daily salary. A null or non-decimal value gives 0.
                    Try : decSueDia = darPue.GetDecimal(2) : Catch ex As Exception : decSueDia = 0.0 : End Try
                    bolExistePue = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdPue.Dispose() : dapPue.Dispose() : darPue.Close()
        End Try
    End Sub
    'Lee la tabla de grupos
    'strNomGpo---Nombre de grupo
    'strGpo---Consulta de grupo
    Private Sub Leer_Gpo()
        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = " + PreparaStr(strCveGpo)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read = True Then
                    ' Column 1 is the group name. The flag below is set only after the row is
                    ' read.
                    Try : strNomGpo = darGpo.GetString(1).Trim() : Catch ex As Exception : strNomGpo = "" : End Try
                    bolExisteGpo = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdGpo.Dispose() : dapGpo.Dispose() : darGpo.Close()
        End Try
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        ' The filter is also kept in modStrFiltro, then the grid is rebound so it shows the
        ' filtered view.
        davEmp.RowFilter = strFiltro : modStrFiltro = strFiltro : grdEmp.DataSource = davEmp
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
        End If
        ' Renumbering must come after filtering so aNum counts only the visible rows.
        Cargar_Consecutivo()
        lblReg.Text = davEmp.Count.ToString
    End Sub

    Private Sub Ejecuta_Proceso()
        ' Text boxes become prefix matches using the DataView wildcard "*". For example, "JU"
        ' matches any aNomc starting with JU.
        strFilNombre = "(aNomc LIKE " + PreparaStr(EscapaLike(txtNombre.Text) + "*") + ")"
        ' Uses short date strings, so the comparison uses the date part only and depends on the
        ' current culture's date format.
        strFilFecha = "(aFecMod >= " + PreparaStr(dtpFechaIni.Value.ToShortDateString) + " AND aFecMod <= " + PreparaStr(dtpFechaFin.Value.ToShortDateString) + ")"
        strFilCla = "(aCla LIKE " + PreparaStr(EscapaLike(txtCla.Text) + "*") + ")"
        strFilDep = "(aDep LIKE " + PreparaStr(EscapaLike(txtDep.Text) + "*") + ")"
        strFilPue = "(aPue LIKE " + PreparaStr(EscapaLike(txtPue.Text) + "*") + ")"
        strFilGpo = "(aGpo LIKE " + PreparaStr(EscapaLike(txtGpo.Text) + "*") + ")"

        ' Always added, so rows whose aSueInt is zero or less never pass the filter.
        strFilSolo = "(aSueInt > " + PreparaStr(0) + ")"
        strFilSta = "(aSta = " + PreparaStr(mStaOpc) + ")"
        strFiltro = ""
        '------------------------------------------------------------------------------------------------------------------------------------
        strFiltro = strFilFecha
        If txtNombre.Text <> "" Then
            If strFiltro = "" Then : strFiltro = strFilNombre : Else : strFiltro = strFiltro + " AND " + strFilNombre : End If
        End If
        If txtCla.Text <> "" Then
            If strFiltro = "" Then : strFiltro = strFilCla : Else : strFiltro = strFiltro + " AND " + strFilCla : End If
        End If
        If txtDep.Text <> "" Then
            If strFiltro = "" Then : strFiltro = strFilDep : Else : strFiltro = strFiltro + " AND " + strFilDep : End If
        End If
        If txtPue.Text <> "" Then
            If strFiltro = "" Then : strFiltro = strFilPue : Else : strFiltro = strFiltro + " AND " + strFilPue : End If
        End If
        If txtGpo.Text <> "" Then
            If strFiltro = "" Then : strFiltro = strFilGpo : Else : strFiltro = strFiltro + " AND " + strFilGpo : End If
        End If
        If strFiltro = "" Then : strFiltro = strFilSolo : Else : strFiltro = strFiltro + " AND " + strFilSolo : End If
        ' Status "3" skips the status clause, so incapacity rows (aSta "3") and the loaded
        ' movements all stay visible.
        If mStaOpc <> "3" Then
            If strFiltro = "" Then : strFiltro = strFilSta : Else : strFiltro = strFiltro + " AND " + strFilSta : End If
        End If
    End Sub

    Private Sub Inactivar_campos()
        ' Disables toolbar buttons 2 and 4 by index, so changing the toolbar's button order
        ' changes which ones are disabled.
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub
    Private Sub Asigna_campos()
        ' Copies the trimmed employee key of the current grid row into modClaveEmp.
        modClaveEmp = davEmp(grdEmp.CurrentRowIndex)("aEmp").ToString.Trim
    End Sub
    Private Sub Tool_tips()
        ' Chr(13) splits the tooltip into two lines.
        ToolTip1.SetToolTip(grdEmp, "Doble click en registro para insertar" + Chr(13) + "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom : cnnBDNom.Open()
            ' Columns filled with '-' or 0 are placeholders. They exist so that Registrar_EnGrid
            ' and Asignar_PrestamoInfonavit can assign every column by name.
            strEmp = "SELECT NomAbm_Con AS aCon, 0 AS aNum, NomAbm_Emp AS aEmp, '-' AS aNom, '-' AS aNomC, '-' AS aPat, '-' AS aMat, '-' AS aRfc, '-' AS aIms, '-' AS aIms1, '-' AS aIms2, '-' AS aCur, NomAbm_SueDia AS aSueDia, NomAbm_SueInt AS aSueInt, '-' AS aPlaEve, '-' AS aClaIms, 0 AS aJor, NomAbm_FecMov AS aFecMod, '-' AS aRegPat, NomAbm_FecAct AS aFecIng, '-' AS aCreInf, '-' AS aFecIni, '-' AS aTipDsc, 0.00 AS aImpDsc, NomAbm_Pue AS aPue, '-' AS aDep, '-' AS aGpo, '-' AS aCla, '-' AS aTipMov, '-' AS aDiaInc, '-' AS aCveInc, '-' AS aFecInc, '-' AS aTipInc, NomAbm_Sta AS aSta, NomAbm_CauBaj AS aCauBaj FROM   NomAbm"
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet : dapEmp.Fill(dasEmp, "tabEmp") : datEmp = dasEmp.Tables("tabEmp")
            If dasEmp IsNot Nothing Then
                davEmp = New DataView : davEmp = dasEmp.Tables("tabEmp").DefaultView
                grdEmp.DataSource = davEmp
                If grdEmp.CurrentRowIndex <> -1 Then
                    grdEmp.CurrentRowIndex = 0 : grdEmp.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is opened and closed here, so it is not available to later readers.
            dapEmp.Dispose() : dasEmp.Dispose() : cnnBDNom.Close() : cnnBDNom.Dispose()
        End Try
        ' Modes "0" to "2" filter by status. Mode "3" sets no filter and instead appends
        ' incapacity rows.
        Select Case mStaOpc
            Case "0"
                davEmp.RowFilter = "(aSta = " + PreparaStr(0) + ")"
            Case "1"
                davEmp.RowFilter = "(aSta = " + PreparaStr(1) + ")"
            Case "2"
                davEmp.RowFilter = "(aSta = " + PreparaStr(2) + ")"
            Case "3"
                Carga_Incapacidades()
        End Select
        ' Counts rows after filtering or appending, so the label matches what the grid shows.
        lblReg.Text = davEmp.Count.ToString
    End Sub

    Private Sub Carga_Incapacidades()
        Try
            dasInc.Clear()
            cnnBDNomInc.ConnectionString = modstrcnnBDNom : cnnBDNomInc.Open()
            strInc = "SELECT * FROM vwInc "
            dapInc.SelectCommand = New SqlClient.SqlCommand(strInc, cnnBDNomInc)
            dasInc = New DataSet : dapInc.Fill(dasInc, "tabInc") : datInc = dasInc.Tables("tabInc")
            If dasInc IsNot Nothing Then
                davInc = New DataView : davInc = dasInc.Tables("tabInc").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInc.Dispose() : dasInc.Dispose() : cnnBDNomInc.Close() : cnnBDNomInc.Dispose()
        End Try
        ' One connection is opened for the whole loop and closed after the last row.
        If davInc.Count > 0 Then
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom : cnnBDNomEmp.Open()
            For intI = 0 To davInc.Count - 1
                Try
                    dr1 = dasInc.Tables("tabInc").Rows(intI)
                    ' Each field falls back to a blank or zero on failure. An error on one row is
                    ' swallowed, so the loop continues.
                    Try : strCveEmp = dr1("aEmp") : Catch ex As Exception : strCveEmp = "" : End Try
                    Try : datFecInc = dr1("aFei") : Catch ex As Exception : datFecInc = Nothing : strFecInc = "" : End Try
                    ' Left-pads the day count to two digits, e.g. "5" becomes "05". A count longer
                    ' than two digits raises an error and becomes two spaces.
                    Try : strDiaInc = StrDup(2 - Len(dr1("aDia").ToString.Trim), "0") + dr1("aDia").ToString.Trim : Catch ex As Exception : strDiaInc = "  " : End Try
                    Try : strTipInc = dr1("aTip") : Catch ex As Exception : strTipInc = "" : End Try
                    Try : strCveInc = dr1("aCve") : Catch ex As Exception : strCveInc = "" : End Try
                    Try : decSueInt = dr1("aSalInt") : Catch ex As Exception : decSueInt = 0.0 : End Try
                    ' Registrar_EnGrid reads the shared fields just set, so they must all be
                    ' assigned before this call.
                    Registrar_EnGrid()
                Catch ex As Exception
                End Try
            Next
            cnnBDNomEmp.Close() : cnnBDNomEmp.Dispose()
        End If
    End Sub

    Private Sub Registrar_EnGrid()
        Try
            Dim drwNewRow As DataRowView
            ' AddNew creates a pending row in davEmp; EndEdit below commits it to the underlying
            ' table.
            drwNewRow = davEmp.AddNew : drwNewRow.BeginEdit()
            drwNewRow("aNum") = 0
            drwNewRow("aEmp") = strCveEmp
            drwNewRow("aNom") = ""
            drwNewRow("aNomC") = ""
            drwNewRow("aPat") = ""
            drwNewRow("aMat") = ""
            drwNewRow("aRfc") = ""
            drwNewRow("aIms") = ""
            drwNewRow("aIms1") = ""
            drwNewRow("aIms2") = ""
            drwNewRow("aCur") = ""
            drwNewRow("aSueDia") = 0
            drwNewRow("aSueInt") = decSueInt
            drwNewRow("aPlaEve") = ""
            drwNewRow("aClaIms") = ""
            drwNewRow("aJor") = "0"
            ' The incapacity start date fills all three date columns, so these rows fall within
            ' the date range on aFecMod.
            drwNewRow("aFecMod") = datFecInc
            drwNewRow("aRegPat") = strRegPat
            drwNewRow("aFecIng") = datFecInc
            drwNewRow("aCreInf") = ""
            drwNewRow("aFecIni") = datFecInc
            drwNewRow("aTipDsc") = ""
            drwNewRow("aImpDsc") = 0
            drwNewRow("aPue") = ""
            drwNewRow("aDep") = ""
            drwNewRow("aGpo") = ""
            drwNewRow("aCla") = ""
            ' Movement type "12" and status "3" mark rows built from incapacities rather than
            ' loaded from NomAbm.
            drwNewRow("aTipMov") = "12"
            drwNewRow("aDiaInc") = strDiaInc
            drwNewRow("aCveInc") = strCveInc
            drwNewRow("aTipInc") = strTipInc
            drwNewRow("aSta") = "3"
            drwNewRow.EndEdit()
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        End Try
    End Sub

End Class
