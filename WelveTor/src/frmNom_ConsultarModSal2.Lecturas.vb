' Loads employee movement rows (NomAbm joined to NomEmp) into the DataView davEmp shown in grdEmp,
' narrows it with a RowFilter built from the filter text boxes and date pickers, numbers the
' visible rows, and reads single catalog records (NomCiu, NomDep, NomCla, NomPue, NomGpo) by key
' into form fields. Every routine talks through shared form-level fields: callers put a key such
' as strCveDep in place and open the matching connection, call the reader, then read the name
' fields and the bolExiste flags it leaves behind. The expected order is Inicializar_filtros, then
' Exhibe_grid, then Procesa_grid. Leer_Abm reuses the date filter that Ejecuta_Proceso builds, so
' Ejecuta_Proceso must run before it. All SQL is built as text, with PreparaStr quoting each
' value.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarModSal2
    Inherits System.Windows.Forms.Form

#Region "Declaracion de variables"

#End Region

#Region "Infonavit"

    ''' <summary>
    ''' Walks every row of davEmp in view order and, after calling Leer_Prestamos, writes the shared
    ''' fields strInfNum, strInfFec, strInfTip and decInfDsc into that row's aCreInf, aFecIni,
    ''' aTipDsc and aImpDsc columns.
    ''' </summary>
    Private Sub carga_Infonavit()
        If davEmp.Count < 1 Then
            Exit Sub
        End If

        intMax = davEmp.Count

        ' intMax must be set before this call because it becomes the bar's Maximum. With Step 1
        ' and one PerformStep per employee, the bar reaches its end on the last row.
        Parametros_ProgressBar()

        Try
        ' All three connections use modstrcnnBDNom. The Finally block closes and disposes each of
        ' them, and hides the bar, even when the loop throws.
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()
        cnnBDNomAbm.ConnectionString = modstrcnnBDNom
        cnnBDNomAbm.Open()

        For intI = 0 To davEmp.Count - 1 'marzo 26 del 2010

            PBar1.PerformStep()

            ' The row is indexed through grdEmp.CurrentRowIndex, so grid position and view
            ' position must stay aligned. UnSelect removes the highlight that moving the current
            ' row leaves.
            grdEmp.CurrentRowIndex = intI
            grdEmp.UnSelect(intI)
            strCveEmp = davEmp(grdEmp.CurrentRowIndex).Item("aEmp").ToString()
            ' Leer_Prestamos closes and disposes cnnBDNom before it returns. The next iteration
            ' therefore finds the connection closed and reopens it.
            Leer_Prestamos()
            davEmp(grdEmp.CurrentRowIndex).Item("aCreInf") = strInfNum
            davEmp(grdEmp.CurrentRowIndex).Item("aFecIni") = strInfFec
            davEmp(grdEmp.CurrentRowIndex).Item("aTipDsc") = strInfTip
            davEmp(grdEmp.CurrentRowIndex).Item("aImpDsc") = decInfDsc
        Next

        Finally
        cnnBDNom.Close()
        cnnBDNom.Dispose()
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        cnnBDNomAbm.Close()
        cnnBDNomAbm.Dispose()
        PBar1.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Loads the whole vwCdx view into dasCdx2 and davCdx2. It opens cnnBDNom only when it is not
    ''' already open, and always closes and disposes it in Finally. A failure is shown in a message
    ''' box, not thrown.
    ''' </summary>
    Private Sub Leer_Prestamos()
        Try
            dasCdx2.Clear()

            If cnnBDNom.State <> System.Data.ConnectionState.Open Then
                ' The connection string is assigned again before Open because disposing a
                ' SqlConnection clears it.
                cnnBDNom.ConnectionString = modstrcnnBDNom
                cnnBDNom.Open()
            End If

            strCdx2 = "SELECT * FROM vwCdx "

            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDNom)
            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            datCdx2 = dasCdx2.Tables("tblCdx2")

            If dasCdx2 Is Nothing = False Then
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
            End If

        Catch er As Exception
            MessageBox.Show(er.Message)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Strips spaces, hyphens, underscores, periods, commas and apostrophes from the shared strTemp
    ''' in place. For example, "AB-12.3" becomes "AB123".
    ''' </summary>
    Private Sub Eliminar_Caracteres()
        Try
            strTemp = Replace(strTemp, "  ", "")
            strTemp = Replace(strTemp, " ", "")
            strTemp = Replace(strTemp, "-", "")
            strTemp = Replace(strTemp, "_", "")
            strTemp = Replace(strTemp, ".", "")
            strTemp = Replace(strTemp, ",", "")
            strTemp = Replace(strTemp, "'", "")
        Catch er As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes a 1-based sequence into aNum in the current filtered and sorted order of davEmp. For
    ''' example, three visible rows get 1, 2 and 3, whatever their order in the underlying table.
    ''' </summary>
    Private Sub Cargar_Consecutivo()
        If davEmp.Count < 1 Then
            Exit Sub
        End If

        For intI = 0 To davEmp.Count - 1
            grdEmp.CurrentRowIndex = intI
            grdEmp.UnSelect(intI)
            davEmp(grdEmp.CurrentRowIndex).Item("aNum") = intI + 1
        Next

        ' CurrentRowIndex is -1 only when the grid has no row, so the first row is selected only
        ' when one exists.
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
        lblReg.Text = davEmp.Count.ToString
    End Sub

    ''' <summary>
    ''' Loads the NomAbm movements of strCveEmp within the screen's date range, newest first, into
    ''' grdAbm. It runs on cnnBDNomAbm, which the caller must already have opened.
    ''' </summary>
    Private Sub Leer_Abm()
        bolExisteAbm = False

        decSueInt = 0
        Try
            ' Turns the DataView date condition from Ejecuta_Proceso into a SQL condition by
            ' renaming the column. For example, "(aFecMod >= 'd1' AND aFecMod <= 'd2')" becomes
            ' the same test on NomAbm_FecMov.
            Dim strFilFecAbm As String = Replace(strFilFecha, "aFecMod", "NomAbm_FecMov")
            ' Values 0 to 2 keep only movements with that NomAbm_Sta, and 3 applies no status
            ' condition. Any other value leaves strAbm with whatever text it held before.
            Select Case mStaOpc
                Case 0
                    strAbm = "SELECT * FROM NomAbm WHERE NomAbm_Emp = " + PreparaStr(strCveEmp) + " AND NomAbm_Sta = " + PreparaStr("0") + " AND " + strFilFecAbm + " ORDER BY NomAbm_FecMov DESC"
                Case 1
                    strAbm = "SELECT * FROM NomAbm WHERE NomAbm_Emp = " + PreparaStr(strCveEmp) + " AND NomAbm_Sta = " + PreparaStr("1") + " AND " + strFilFecAbm + " ORDER BY NomAbm_FecMov DESC"
                Case 2
                    strAbm = "SELECT * FROM NomAbm WHERE NomAbm_Emp = " + PreparaStr(strCveEmp) + " AND NomAbm_Sta = " + PreparaStr("2") + " AND " + strFilFecAbm + " ORDER BY NomAbm_FecMov DESC"
                Case 3
                    strAbm = "SELECT * FROM NomAbm WHERE NomAbm_Emp = " + PreparaStr(strCveEmp) + " AND " + strFilFecAbm + " ORDER BY NomAbm_FecMov DESC"
            End Select

            dapAbm.SelectCommand = New SqlClient.SqlCommand(strAbm, cnnBDNomAbm)
            dasAbm = New DataSet
            dapAbm.Fill(dasAbm, "tabAbm")
            datAbm = dasAbm.Tables("tabAbm")

            If dasAbm Is Nothing = False Then
                davAbm = New DataView
                davAbm = dasAbm.Tables("tabAbm").DefaultView
                grdAbm.DataSource = davAbm
                If grdAbm.CurrentRowIndex <> -1 Then
                    grdAbm.CurrentRowIndex = 0
                    grdAbm.Select(0)
                End If
            End If

        Catch er As Exception
            MessageBox.Show(er.Message)
        Finally
            cmdAbm.Dispose()
            dapAbm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up city strCveCiu on the open cnnBDNomCiu. Column 1 goes to strNomCiu and column 2 to
    ''' strNomEdo, both trimmed. bolExiste is True only when a row was read. A blank key becomes "=
    ''' NULL", which matches no row under SQL Server's default null comparison.
    ''' </summary>
    Private Sub Leer_Ciu()
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            strCiu = "SELECT * FROM NomCiu WHERE NomCiu_Cve = " + PreparaStr(strCveCiu)
            cmdCiu = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            dapCiu.SelectCommand = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)

            darCiu = cmdCiu.ExecuteReader()

            If darCiu.HasRows = True Then
                If darCiu.Read() = True Then
                    ' Each GetString has its own Try, so a NULL or non-text column yields ""
                    ' instead of aborting the lookup.
                    Try
                        strNomCiu = darCiu.GetString(1).Trim
                    Catch ex As Exception
                        strNomCiu = ""
                    End Try
                    Try
                        strNomEdo = darCiu.GetString(2).Trim
                    Catch ex As Exception
                        strNomEdo = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If

        Catch er As Exception
            MessageBox.Show(er.Message)
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            darCiu.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Leer_Ciu for NomDep on cnnBDNomDep. Only column 1 is read, into strNomDep,
    ''' which is cleared first so a miss leaves it empty.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " + PreparaStr(strCveDep)
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)

            darDep = cmdDep.ExecuteReader()

            If darDep.HasRows = True Then
                If darDep.Read() = True Then
                    Try
                        strNomDep = darDep.GetString(1).Trim
                    Catch ex As Exception
                        strNomDep = ""
                    End Try
                    bolExisteDep = True
                End If
            End If

        Catch er As Exception
            MessageBox.Show(er.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Leer_Dep, this routine does not clear strNomCla first. When no row matches, strNomCla
    ''' keeps its previous value and only bolExisteCla reports the miss.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = " + PreparaStr(strCveCla)
            cmdCla = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand = New SqlClient.SqlCommand(strCla, cnnBDNomCla)

            darCla = cmdCla.ExecuteReader()

            If darCla.HasRows = True Then
                If darCla.Read() = True Then
                    Try
                        strNomCla = darCla.GetString(1).Trim
                    Catch ex As Exception
                        strNomCla = ""
                    End Try
                    bolExisteCla = True
                End If
            End If

        Catch er As Exception
            MessageBox.Show(er.Message)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads column 1 into strNomPue and column 2 as a Decimal into decSueDia. Neither is reset
    ''' beforehand, so both keep their previous values when the key is not found. A NULL or
    ''' non-decimal column 2 gives 0.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " + PreparaStr(strCvePue)
            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)

            darPue = cmdPue.ExecuteReader()

            If darPue.HasRows = True Then
                If darPue.Read() = True Then
                    Try
                        strNomPue = darPue.GetString(1).Trim
                    Catch ex As Exception
                        strNomPue = ""
                    End Try

                    Try
                        decSueDia = darPue.GetDecimal(2)
                    Catch ex As Exception
                        decSueDia = 0
                    End Try
                    bolExistePue = True
                End If
            End If

        Catch er As Exception
            MessageBox.Show(er.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Leer_Dep for NomGpo on cnnBDNomGpo, filling strNomGpo.
    ''' </summary>
    Private Sub Leer_Gpo()
        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = " + PreparaStr(strCveGpo)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)

            darGpo = cmdGpo.ExecuteReader()

            If darGpo.HasRows = True Then
                If darGpo.Read() = True Then
                    Try
                        strNomGpo = darGpo.GetString(1).Trim
                    Catch ex As Exception
                        strNomGpo = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If

        Catch er As Exception
            MessageBox.Show(er.Message)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the filter, applies it to davEmp, publishes it in modStrFiltro for other code, and
    ''' renumbers aNum so the numbering matches the rows now visible.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        davEmp.RowFilter = strFiltro
        modStrFiltro = strFiltro
        grdEmp.DataSource = davEmp
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
        End If
        Cargar_Consecutivo()
        lblReg.Text = davEmp.Count.ToString
    End Sub

    Private Sub Ejecuta_Proceso()
        ' Each text filter is a prefix match in DataView LIKE syntax, where * is the wildcard. For
        ' example, "GAR" gives (aNomc LIKE 'GAR*'). PreparaStr never returns NULL here because the
        ' * keeps the value non-blank.
        strFilNombre = "(aNomc LIKE " + PreparaStr(EscapaLike(txtNombre.Text) + "*") + ")"

        ' Both bounds are inclusive and use the culture's short date text. A row on the end day
        ' whose aFecMod has a time after midnight falls outside the range.
        strFilFecha = "(aFecMod >= " + PreparaStr(dtpFechaIni.Value.ToShortDateString) + " AND " + "aFecMod <= " + PreparaStr(dtpFechaFin.Value.ToShortDateString) + ")"
        strFilCla = "(aCla LIKE " + PreparaStr(EscapaLike(txtCla.Text) + "*") + ")"
        strFilDep = "(aDep LIKE " + PreparaStr(EscapaLike(txtDep.Text) + "*") + ")"
        strFilPue = "(aPue LIKE " + PreparaStr(EscapaLike(txtPue.Text) + "*") + ")"
        strFilGpo = "(aGpo LIKE " + PreparaStr(EscapaLike(txtGpo.Text) + "*") + ")"
        ' PreparaStr(0) quotes the number as '0'. The filter therefore keeps only rows whose
        ' aSueInt is greater than zero.
        strFilSolo = "(aSueInt > " + PreparaStr(0) + ")"
        strFiltro = ""
        ' Because the date condition is always present, strFiltro is never empty afterwards, and
        ' each non-blank text box adds its condition with AND.
        strFiltro = strFilFecha

        If txtNombre.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro + " AND " + strFilNombre
            End If
        End If

        If txtCla.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilCla
            Else
                strFiltro = strFiltro + " AND " + strFilCla
            End If
        End If

        If txtDep.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilDep
            Else
                strFiltro = strFiltro + " AND " + strFilDep
            End If
        End If

        If txtPue.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilPue
            Else
                strFiltro = strFiltro + " AND " + strFilPue
            End If
        End If

        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro + " AND " + strFilGpo
            End If
        End If

        'At12Dic2007
        If strFiltro = "" Then
            strFiltro = strFilSolo
        Else
            strFiltro = strFiltro + " AND " + strFilSolo
        End If
        'endAt12Dic2007

    End Sub

    Private Sub Inactivar_campos()
        tbaPrincipal.Buttons(2).Enabled = False ' Boton Nuevo
        tbaPrincipal.Buttons(4).Enabled = False ' Boton Eliminar
    End Sub

    Private Sub Asigna_campos()
        ' Requires a valid current row. With an empty grid, CurrentRowIndex is -1 and the indexer
        ' throws.
        modClaveEmp = davEmp(grdEmp.CurrentRowIndex).Item("aEmp").ToString().Trim
    End Sub

    Private Sub Tool_tips()
        'Creacion de Tool_tips.
        ToolTip1.SetToolTip(grdEmp, "Doble click en registro para insertar" + Chr(13) + "Click en columna para ordenar")

    End Sub

    ''' <summary>
    ''' Reloads all matching movements from the database into dasEmp, rebinds grdEmp, and refreshes
    ''' the record count. It opens and disposes cnnBDNom itself, so the connection must be closed on
    ''' entry.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            dasEmp.Clear()

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            ' The columns given as '-' or 0 are placeholders. aNum is filled in by
            ' Cargar_Consecutivo. Only movements whose status equals mStaOpc are loaded, or every
            ' status when mStaOpc is 3.
            strEmp = "SELECT 0 AS aNum, '-' AS aIms1, '-' AS aIms2, " +
                     "NomEmp.NomEmp_Curp AS aCur, '-' AS aNomc, " +
                     "NomAbm.NomAbm_SueInt AS aSueInt, " +
                     "NomEmp.NomEmp_CmbPla AS aPlaEve, " +
                     "NomEmp.NomEmp_CmbClaIms AS aClaIms, '-' AS aJor, " +
                     "NomAbm.NomAbm_FecMov AS aFecMod, " +
                     "NomAbm.NomAbm_Emp AS aEmp, " +
                     "NomEmp.NomEmp_Nom AS aNom, " +
                     "NomEmp.NomEmp_ApePat AS aPat, " +
                     "NomEmp.NomEmp_ApeMat AS aMat, " +
                     "NomEmp.NomEmp_Imss AS aIms, " +
                     "NomAbm.NomAbm_Sta AS aSta, " +
                     "NomEmp_Pue AS aPue, " +
                     "NomEmp_Dep AS aDep, " +
                     "NomEmp_Gpo AS aGpo, " +
                     "NomEmp_ClaCon AS aCla " +
                     "FROM  NomAbm INNER JOIN NomEmp ON NomAbm.NomAbm_Emp = NomEmp.NomEmp_Cve " +
                     If(mStaOpc = 3, "", "WHERE NomAbm.NomAbm_Sta = " + PreparaStr(mStaOpc))

            ' PreparaStr(mStaOpc) quotes the status number, so the SQL compares NomAbm_Sta with
            ' text such as '2'.
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")

            If dasEmp Is Nothing = False Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
                grdEmp.DataSource = davEmp
                If grdEmp.CurrentRowIndex <> -1 Then
                    grdEmp.CurrentRowIndex = 0
                    grdEmp.Select(0)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' This runs after Finally, so the label shows the count of whichever davEmp is current,
        ' including the previous view if the load failed.
        lblReg.Text = davEmp.Count.ToString
    End Sub

    ''' <summary>
    ''' Runs the SQL text that the caller placed in strDatos as a single non-query on its own
    ''' connection. Errors appear in a message box instead of being thrown.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' Err.Number and Err.Description are filled from the caught exception by the Visual
            ' Basic runtime.
            MessageBox.Show("Error al actualizar datos:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the filter boxes and their error marks, and limits all date pickers to the year
    ''' modAno through January 1 of the next year.
    ''' </summary>
    Private Sub Inicializar_filtros()
        bolExisteFolNom = False
        txtNombre.Text = ""
        txtCla.Text = ""
        txtDep.Text = ""
        txtPue.Text = ""
        txtGpo.Text = ""
        ErrorProv.SetError(txtCla, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtGpo, "")

        ' Limits are set before values because a DateTimePicker throws when Value falls outside
        ' MinDate..MaxDate.
        dtpFechaIni.MinDate = New Date(modAno, 1, 1)
        dtpFechaFin.MaxDate = New Date(CInt(modAno) + 1, 1, 1)
        dtpFecMod.MinDate = New Date(modAno, 1, 1)
        dtpFecMod.MaxDate = New Date(CInt(modAno) + 1, 1, 1)
        dtpFechaIni.Value = DateSerial(modAno, 1, 1)
        ' modAno is compared as text with the current year. For the current year the range ends
        ' today. For any other year Y it ends on January 1 of Y+1.
        If modAno <> Today.Year.ToString Then
            dtpFechaFin.Value = DateSerial(CInt(modAno) + 1, 1, 1)
            dtpFecMod.Value = DateSerial(CInt(modAno) + 1, 1, 1)
        Else
            dtpFechaFin.Value = Today.Date
            dtpFecMod.Value = Today.Date
        End If

        ' The start and end dates are kept as yyyyMMdd text in strFec1 and strFec2.
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        ' mStaOpc picks the default output file name. Only option 3 also sets txtArch2.
        Select Case mStaOpc
            Case 0 : txtArch.Text = "Reingres.txt"
            Case 1 : txtArch.Text = "Bajas02.dat"
            Case 2 : txtArch.Text = "Salarios.txt"
            Case 3 : txtArch.Text = "Aseg.txt" : txtArch2.Text = "Movt.txt"
        End Select

    End Sub

    ''' <summary>
    ''' Returns the SQL literal for a value. Blank or whitespace input gives the unquoted word NULL.
    ''' Otherwise apostrophes are doubled and the trimmed text is wrapped in quotes. For example, "
    ''' O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function

    ''' <summary>
    ''' Makes the bar visible and sizes it from intMax, which the caller must set first.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        'Parametros ProgressBar
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    Private Sub cmbBim_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBim.SelectedIndexChanged

    End Sub

#End Region

End Class
