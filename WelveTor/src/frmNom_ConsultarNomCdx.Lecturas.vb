' Loads payroll data for one folio, given in txtCve, from the vwNom view and enriches employee
' rows with lookups from the catalog tables. Carga_davIngr and Carga_davEgre build the same
' queries, differing only in the aTip value they pass, and expose the results through the
' datIngr/davIngr and datEgre/davEgre fields. carga_Vista opens one connection per catalog, then
' walks the employee table. For each row it calls Leer_Emp, which runs its own reader and calls
' Leer_Pue, Leer_Dep and Leer_Cla while that reader is still open. It then calls Leer_Tim and
' writes the name, aUuid and aFecUuid back into the row. The Leer_* helpers share state through
' form-level fields: the caller sets a key field, and the helper fills name fields and a
' bolExiste* flag.
Imports System.Data.SqlClient
Partial Public Class frmNom_ConsultarNomCdx
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Fills the aTip = "0" result set for the folio in txtCve. When bolRes is True, rows are
    ''' summed per date, position and unit. Otherwise every raw row for the employee in strClave is
    ''' returned. On failure the message is shown, and davIngr keeps whatever view it held before.
    ''' </summary>
    Private Sub Carga_davIngr()
        Try
            cnnBDNomIngr.ConnectionString = modstrcnnBDNom
            cnnBDNomIngr.Open()
            ' Each optional filter adds its column to both GROUP BY and SELECT, because HAVING can
            ' only compare grouped or aggregated columns. For example, txtDep = "10" with txtCla
            ' empty picks the aDep query, which returns one extra column, aDep.
            If bolRes Then
                If txtDep.Text = "" Then
                    If txtCla.Text = "" Then
                        strIngr = "SELECT aFec1, aFec2, aTip, aPos, SUM(aCan) AS aCan, aUni, SUM(aUnit) AS aUnit, SUM(aExt) AS aExt, SUM(aSub) AS aSub, aFolNom, SUM(aTot) AS aTot " & _
                            "FROM vwNom " & _
                            "GROUP BY aFec1, aFec2, aTip, aPos, aUni, aFolNom " & _
                            "HAVING aFolNom = @FolNom AND aTip = @Tip"
                    Else
                        strIngr = "SELECT aFec1, aFec2, aTip, aPos, SUM(aCan) AS aCan, aUni, SUM(aUnit) AS aUnit, SUM(aExt) AS aExt, SUM(aSub) AS aSub, aFolNom, SUM(aTot) AS aTot, aCla " & _
                            "FROM vwNom " & _
                            "GROUP BY aFec1, aFec2, aTip, aPos, aUni, aFolNom, aCla " & _
                            "HAVING aFolNom = @FolNom AND aTip = @Tip AND aCla = @Cla"
                    End If
                Else
                    If txtCla.Text = "" Then
                        strIngr = "SELECT aFec1, aFec2, aTip, aPos, SUM(aCan) AS aCan, aUni, SUM(aUnit) AS aUnit, SUM(aExt) AS aExt, SUM(aSub) AS aSub, aFolNom, SUM(aTot) AS aTot, aDep " & _
                            "FROM vwNom " & _
                            "GROUP BY aFec1, aFec2, aTip, aPos, aUni, aFolNom, aDep " & _
                            "HAVING aFolNom = @FolNom AND aTip = @Tip AND aDep = @Dep"
                    Else
                        strIngr = "SELECT aFec1, aFec2, aTip, aPos, SUM(aCan) AS aCan, aUni, SUM(aUnit) AS aUnit, SUM(aExt) AS aExt, SUM(aSub) AS aSub, aFolNom, SUM(aTot) AS aTot, aDep, aCla " & _
                            "FROM vwNom " & _
                            "GROUP BY aFec1, aFec2, aTip, aPos, aUni, aFolNom, aDep, aCla " & _
                            "HAVING aFolNom = @FolNom AND aTip = @Tip AND aDep = @Dep AND aCla = @Cla"
                    End If
                End If
            Else
                ' Detail mode does not group, so the employee key in strClave must already be set
                ' by the caller. carga_Vista, for instance, sets it per row.
                strIngr = "SELECT * FROM vwNom WHERE aFolNom = @FolNom AND aEmp = @Emp AND aTip = @Tip"
            End If

            ' The parameters added below must match the placeholders of the branch chosen above.
            ' They are gated by the same bolRes and empty-text tests, so no unused or missing
            ' parameter is sent.
            dapIngr.SelectCommand = New SqlCommand(strIngr, cnnBDNomIngr)
            dapIngr.SelectCommand.Parameters.AddWithValue("@FolNom", txtCve.Text)
            ' The type is passed as the string "0"; Carga_davEgre passes "1" to the same queries.
            dapIngr.SelectCommand.Parameters.AddWithValue("@Tip", "0")
            If bolRes Then
                If txtDep.Text <> "" Then
                    dapIngr.SelectCommand.Parameters.AddWithValue("@Dep", txtDep.Text)
                End If
                If txtCla.Text <> "" Then
                    dapIngr.SelectCommand.Parameters.AddWithValue("@Cla", txtCla.Text)
                End If
            Else
                dapIngr.SelectCommand.Parameters.AddWithValue("@Emp", strClave)
            End If
            dasIngr = New DataSet
            dapIngr.Fill(dasIngr, "tabIngr")
            ' datIngr and davIngr keep references to the filled table and its DefaultView, so the
            ' Finally block below releases the adapter, set and connection but not the data.
            datIngr = dasIngr.Tables("tabIngr")
            If Not dasIngr Is Nothing Then
                davIngr = New DataView
                davIngr = dasIngr.Tables("tabIngr").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIngr.Dispose()
            dasIngr.Dispose()
            cnnBDNomIngr.Close()
            cnnBDNomIngr.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors Carga_davIngr step for step but passes aTip = "1" and fills tabEgre, datEgre and
    ''' davEgre. A change to the query branches in one method must be repeated in the other to keep
    ''' both result sets shaped alike.
    ''' </summary>
    Private Sub Carga_davEgre()
        Try
            cnnBDNomEgre.ConnectionString = modstrcnnBDNom
            cnnBDNomEgre.Open()
            If bolRes Then
                If txtDep.Text = "" Then
                    If txtCla.Text = "" Then
                        strEgre = "SELECT aFec1, aFec2, aTip, aPos, SUM(aCan) AS aCan, aUni, SUM(aUnit) AS aUnit, SUM(aExt) AS aExt, SUM(aSub) AS aSub, aFolNom, SUM(aTot) AS aTot " & _
                            "FROM vwNom " & _
                            "GROUP BY aFec1, aFec2, aTip, aPos, aUni, aFolNom " & _
                            "HAVING aFolNom = @FolNom AND aTip = @Tip"
                    Else
                        strEgre = "SELECT aFec1, aFec2, aTip, aPos, SUM(aCan) AS aCan, aUni, SUM(aUnit) AS aUnit, SUM(aExt) AS aExt, SUM(aSub) AS aSub, aFolNom, SUM(aTot) AS aTot, aCla " & _
                            "FROM vwNom " & _
                            "GROUP BY aFec1, aFec2, aTip, aPos, aUni, aFolNom, aCla " & _
                            "HAVING aFolNom = @FolNom AND aTip = @Tip AND aCla = @Cla"
                    End If
                Else
                    If txtCla.Text = "" Then
                        strEgre = "SELECT aFec1, aFec2, aTip, aPos, SUM(aCan) AS aCan, aUni, SUM(aUnit) AS aUnit, SUM(aExt) AS aExt, SUM(aSub) AS aSub, aFolNom, SUM(aTot) AS aTot, aDep " & _
                            "FROM vwNom " & _
                            "GROUP BY aFec1, aFec2, aTip, aPos, aUni, aFolNom, aDep " & _
                            "HAVING aFolNom = @FolNom AND aTip = @Tip AND aDep = @Dep"
                    Else
                        strEgre = "SELECT aFec1, aFec2, aTip, aPos, SUM(aCan) AS aCan, aUni, SUM(aUnit) AS aUnit, SUM(aExt) AS aExt, SUM(aSub) AS aSub, aFolNom, SUM(aTot) AS aTot, aDep, aCla " & _
                            "FROM vwNom " & _
                            "GROUP BY aFec1, aFec2, aTip, aPos, aUni, aFolNom, aDep, aCla " & _
                            "HAVING aFolNom = @FolNom AND aTip = @Tip AND aDep = @Dep AND aCla = @Cla"
                    End If
                End If
            Else
                strEgre = "SELECT * FROM vwNom WHERE aFolNom = @FolNom AND aEmp = @Emp AND aTip = @Tip"
            End If

            ' As in Carga_davIngr, @Dep and @Cla are added only when their text boxes are
            ' non-empty, matching the HAVING clause built above.
            dapEgre.SelectCommand = New SqlCommand(strEgre, cnnBDNomEgre)
            dapEgre.SelectCommand.Parameters.AddWithValue("@FolNom", txtCve.Text)
            dapEgre.SelectCommand.Parameters.AddWithValue("@Tip", "1")
            If bolRes Then
                If txtDep.Text <> "" Then
                    dapEgre.SelectCommand.Parameters.AddWithValue("@Dep", txtDep.Text)
                End If
                If txtCla.Text <> "" Then
                    dapEgre.SelectCommand.Parameters.AddWithValue("@Cla", txtCla.Text)
                End If
            Else
                dapEgre.SelectCommand.Parameters.AddWithValue("@Emp", strClave)
            End If
            dasEgre = New DataSet
            dapEgre.Fill(dasEgre, "tabEgre")
            datEgre = dasEgre.Tables("tabEgre")
            If Not dasEgre Is Nothing Then
                davEgre = New DataView
                davEgre = dasEgre.Tables("tabEgre").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEgre.Dispose()
            dasEgre.Dispose()
            cnnBDNomEgre.Close()
            cnnBDNomEgre.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Enriches every employee row in the tabEmp table with a display name and stamp data. It does
    ''' nothing when davEmp is empty. Each row is handled inside its own Try blocks, so one bad row
    ''' does not stop the loop.
    ''' </summary>
    Private Sub carga_Vista()
        If davEmp.Count > 0 Then

            ' intMax is set to the row count before Parametros_ProgressBar runs, so the bar
            ' advances one PerformStep per row in the loop below.
            intMax = davEmp.Count
            Parametros_ProgressBar()

            ' Each lookup gets its own open connection for the whole loop. Leer_Emp keeps its
            ' reader open while it calls Leer_Pue, Leer_Dep and Leer_Cla, and a SqlConnection
            ' without multiple active result sets allows only one open reader at a time.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            cnnBDNomCla.ConnectionString = modstrcnnBDNom
            cnnBDNomCla.Open()
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()
            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()
            cnnBDNomTim.ConnectionString = modstrcnnBDNom
            cnnBDNomTim.Open()

            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()

                Try
                    ' The row is taken by position from the underlying tabEmp table, with the loop
                    ' bound taken from davEmp.Count.
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)

                    Try
                        Try
                            ' A null or unconvertible aCve becomes "". Leer_Emp then finds no
                            ' match, bolExisteEmp stays False, and the name below is blank.
                            strClave = dr1("aCve")
                        Catch ex As Exception
                            strClave = ""
                        End Try
                        Leer_Emp()
                        Try
                            ' The name fields are checked only through bolExisteEmp, because
                            ' strNom, strPat and strMat still hold the previous employee's values
                            ' when the lookup misses.
                            If Not bolExisteEmp Then
                                strNomCom = ""
                            ElseIf Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
                            Else
                                strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
                            End If
                        Catch ex As Exception
                            strNomCom = ""
                        End Try
                        Try
                            ' This only changes the in-memory DataRow; nothing in this method
                            ' writes it back to the database.
                            dr1("aNomc") = strNomCom.Trim
                        Catch ex As Exception
                            dr1("aNomc") = ""
                        End Try
                        ' aUuid and aFecUuid are copied from the shared strUuid and strFecUuid
                        ' fields after Leer_Tim runs, and fall back to "" if reading or assigning
                        ' them throws.
                        Leer_Tim()
                        Try
                            dr1("aUuid") = strUuid.Trim
                        Catch ex As Exception
                            dr1("aUuid") = ""
                        End Try
                        Try
                            dr1("aFecUuid") = strFecUuid.Trim
                        Catch ex As Exception
                            dr1("aFecUuid") = ""
                        End Try
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    ' Only a failure to fetch the row itself reaches this message; errors while
                    ' enriching the row are swallowed by the inner Catch.
                    MessageBox.Show(ex.Message)
                End Try

            Next
            ' The connections are closed only after the whole loop, because every row reuses them.
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
            cnnBDNomCla.Close()
            cnnBDNomCla.Dispose()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()
            cnnBDNomTim.Close()
            cnnBDNomTim.Dispose()
            PBar1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Looks up the employee whose key is in strClave and copies its columns into shared fields,
    ''' then chains into the position, department and class lookups. Columns are read by ordinal
    ''' from SELECT *, so the positions depend on the NomEmp column order. bolExisteEmp becomes True
    ''' only after every field has been attempted.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", strClave)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            darEmp = cmdEmp.ExecuteReader()

            ' Only the first matching row is read; any further rows with the same key are ignored.
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        ' GetString throws on a null or non-string column. Each field therefore
                        ' has its own Try, so a single bad column falls back to "" without losing
                        ' the others.
                        strRfc = darEmp.GetString(1).Trim()
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                    Try
                        strNom = darEmp.GetString(3).Trim()
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    Try
                        strPat = darEmp.GetString(4).Trim()
                    Catch ex As Exception
                        strPat = ""
                    End Try
                    Try
                        strMat = darEmp.GetString(5).Trim()
                    Catch ex As Exception
                        strMat = ""
                    End Try
                    Try
                        strIms = darEmp.GetString(15).Trim()
                    Catch ex As Exception
                        strIms = ""
                    End Try
                    Try
                        strCur = darEmp.GetString(16).Trim()
                    Catch ex As Exception
                        strCur = ""
                    End Try
                    Try
                        ' Leer_Pue runs only if column 17 reads cleanly. It runs on its own
                        ' connection because darEmp is still open here.
                        strCvePue = darEmp.GetString(17).Trim()
                        Leer_Pue()
                    Catch ex As Exception
                        strCvePue = ""
                    End Try
                    Try
                        strCveDep = darEmp.GetString(18).Trim()
                        Leer_Dep()
                    Catch ex As Exception
                        strCveDep = ""
                    End Try
                    Try
                        ' A missing flag defaults to "0", which leaves decSueDia as set by
                        ' Leer_Pue.
                        strCmbBas = darEmp.GetString(33).Trim()
                    Catch ex As Exception
                        strCmbBas = "0"
                    End Try
                    Try
                        decSuePer = darEmp.GetDecimal(34)
                    Catch ex As Exception
                        decSuePer = 0
                    End Try
                    ' This override must come after Leer_Pue, which also sets decSueDia. For
                    ' example, if the position gives 100, decSuePer is 120 and the flag is "1",
                    ' the result is 120; with the flag "0" it stays 100.
                    If strCmbBas = "1" Then
                        decSueDia = decSuePer
                    End If
                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch ex As Exception
                        decSueInt = 0
                    End Try
                    Try
                        ' The round trip through ToShortDateString and CDate drops the time part.
                        ' A null date falls back to today's date.
                        datFecIng = CDate(darEmp.GetDateTime(36).ToShortDateString())
                    Catch ex As Exception
                        datFecIng = Today.ToShortDateString()
                    End Try
                    strFecIng = datFecIng.ToShortDateString()
                    Try
                        strCveCla = darEmp.GetString(43).Trim()
                        Leer_Cla()
                    Catch ex As Exception
                        strCveCla = ""
                    End Try

                    bolExisteEmp = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Closing darEmp frees cnnBDNomEmp for the next employee's lookup on the same
            ' connection.
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the city name and state name for strCveCiu into strNomCiu and strNomEdo. Both are
    ''' cleared first, so a missed lookup leaves them empty rather than stale.
    ''' </summary>
    Private Sub Leer_Ciu()
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            strCiu = "SELECT * FROM NomCiu WHERE NomCiu_Cve = @Cve"
            cmdCiu = New SqlCommand(strCiu, cnnBDNomCiu)
            ' strCveCiu must be set by the caller; this method never assigns it.
            cmdCiu.Parameters.AddWithValue("@Cve", strCveCiu)
            dapCiu.SelectCommand = New SqlCommand(strCiu, cnnBDNomCiu)
            dapCiu.SelectCommand.Parameters.AddWithValue("@Cve", strCveCiu)
            darCiu = cmdCiu.ExecuteReader()

            If darCiu.HasRows Then
                If darCiu.Read Then
                    Try
                        strNomCiu = darCiu.GetString(1).Trim()
                    Catch ex As Exception
                        strNomCiu = ""
                    End Try
                    Try
                        strNomEdo = darCiu.GetString(2).Trim()
                    Catch ex As Exception
                        strNomEdo = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            darCiu.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up a record by the pair strCveCon and strConX on cnnBDNomCon, reading columns 4 and
    ''' 10. strDesCon and strPreAho are not cleared beforehand, so when no row matches they keep
    ''' their previous values; callers must check bolExisteCon.
    ''' </summary>
    Private Sub Leer_Con()
        bolExisteCon = False
        Try
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = @Cve AND NomCon_Pos = @Pos"
            cmdCon = New SqlCommand(strCon, cnnBDNomCon)
            cmdCon.Parameters.AddWithValue("@Cve", strCveCon)
            cmdCon.Parameters.AddWithValue("@Pos", strConX)
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand.Parameters.AddWithValue("@Cve", strCveCon)
            dapCon.SelectCommand.Parameters.AddWithValue("@Pos", strConX)
            darCon = cmdCon.ExecuteReader()

            If darCon.HasRows Then
                If darCon.Read Then
                    Try
                        strDesCon = darCon.GetString(4).Trim
                    Catch ex As Exception
                        strDesCon = ""
                    End Try
                    Try
                        strPreAho = darCon.GetString(10).Trim
                    Catch ex As Exception
                        strPreAho = ""
                    End Try
                    bolExisteCon = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            ' The reader is closed in Finally so cnnBDNomCon can run the next lookup.
            darCon.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Fills strNomDep from column 1 of the department matching strCveDep. The name is cleared
    ''' first, so a miss yields "" and bolExisteDep = False.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = @Cve"
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            cmdDep.Parameters.AddWithValue("@Cve", strCveDep)
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand.Parameters.AddWithValue("@Cve", strCveDep)
            darDep = cmdDep.ExecuteReader()

            If darDep.HasRows Then
                If darDep.Read Then
                    Try
                        strNomDep = darDep.GetString(1).Trim()
                    Catch ex As Exception
                        strNomDep = ""
                    End Try
                    bolExisteDep = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Fills strNomCla for strCveCla from column 1. strNomCla is not reset before the query, so
    ''' after a miss it still holds the prior class name; only bolExisteCla shows whether this call
    ''' matched.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = @Cve"

            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            cmdCla.Parameters.AddWithValue("@Cve", strCveCla)
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand.Parameters.AddWithValue("@Cve", strCveCla)
            darCla = cmdCla.ExecuteReader()

            If darCla.HasRows Then
                If darCla.Read Then
                    Try
                        strNomCla = darCla.GetString(1).Trim()
                    Catch ex As Exception
                        strNomCla = ""
                    End Try
                    bolExisteCla = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the position name and the daily amount from column 2 into decSueDia. Neither field is
    ''' reset on a miss, so both keep earlier values when no row matches strCvePue. Leer_Emp may
    ''' overwrite decSueDia after this returns.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = @Cve"

            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            cmdPue.Parameters.AddWithValue("@Cve", strCvePue)
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand.Parameters.AddWithValue("@Cve", strCvePue)
            darPue = cmdPue.ExecuteReader()


            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        strNomPue = darPue.GetString(1).Trim()
                    Catch ex As Exception
                        strNomPue = ""
                    End Try
                    Try
                        ' A null or non-decimal column gives 0 rather than keeping the earlier
                        ' amount.
                        decSueDia = darPue.GetDecimal(2)
                    Catch ex As Exception
                        decSueDia = 0
                    End Try
                    bolExistePue = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Fills strNomGpo from column 1 for the group key in strCveGpo, clearing it first so that a
    ''' miss leaves "" and bolExisteGpo = False.
    ''' </summary>
    Private Sub Leer_Gpo()
        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = @Cve"
            cmdGpo = New SqlCommand(strGpo, cnnBDNomGpo)
            cmdGpo.Parameters.AddWithValue("@Cve", strCveGpo)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand.Parameters.AddWithValue("@Cve", strCveGpo)
            ' The query runs on cnnBDNomGpo, which carga_Vista opens; outside that method the
            ' connection must already be open or ExecuteReader fails and its message is shown.
            darGpo = cmdGpo.ExecuteReader()

            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strNomGpo = darGpo.GetString(1).Trim()
                    Catch ex As Exception
                        strNomGpo = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
        End Try
    End Sub
End Class
