' Loads the data behind the accumulated-payroll query form from SQL Server through ADO.NET and
' writes lookup results back into DataTable rows. Carga_davEgreTot fills tabEgre from one of two
' stored procedures, and Carga_ConIngr and Carga_ConEgre then give each tabIngr or tabEgre row a
' description through Leer_Con. carga_Vista walks the tabEmp rows and calls Leer_Emp, which chains
' into Leer_Pue, Leer_Dep, Leer_Gpo and Leer_ClaCon before the gathered values are copied into the
' row. The routines pass data only through shared form fields such as strClave, strCvePue and
' decSueDia, so each lookup needs its key field set first and its own connection open.
' Procesa_grid calls Ejecuta_Proceso, filters davEmp and binds it to the grid.
#Region "Imports"

Imports System.Data
Imports System.Data.SqlClient

#End Region

Partial Public Class frmNom_ConsultarAcumulados
    Inherits System.Windows.Forms.Form

    Private Sub Carga_davEgreTot()

        Try

            If txtDep.Text = "" Then
                strEgre = "EXEC sp_AcumTot2 @Fec1, @Fec2, @Par1, @Par2"
            Else
                strEgre = "EXEC sp_AcumDepto @Fec1, @Fec2, @Dep, @Par1, @Par2"
            End If
            dapEgre.SelectCommand = New SqlClient.SqlCommand(strEgre, cnnBDNomEgre)
            dapEgre.SelectCommand.Parameters.AddWithValue("@Fec1", strFec1)
            dapEgre.SelectCommand.Parameters.AddWithValue("@Fec2", strFec2)
            ' This repeats the test at the top, so @Dep is declared exactly when the chosen EXEC
            ' text refers to it; if the two tests differed, the command would name an undeclared
            ' variable.
            If txtDep.Text <> "" Then
                dapEgre.SelectCommand.Parameters.AddWithValue("@Dep", txtDep.Text)
            End If
            ' Both extra arguments are always passed as the string "1".
            dapEgre.SelectCommand.Parameters.AddWithValue("@Par1", "1")
            dapEgre.SelectCommand.Parameters.AddWithValue("@Par2", "1")
            dasEgre = New DataSet
            ' Fill opens and closes cnnBDNomEgre itself when it is closed, and builds tabEgre from
            ' the first result set.
            dapEgre.Fill(dasEgre, "tabEgre")
            datEgre = dasEgre.Tables("tabEgre")
            If Not dasEgre Is Nothing Then
                davEgre = New DataView()
                ' davEgre becomes the table's DefaultView, whose Count sets the number of rows
                ' Carga_ConEgre later visits.
                davEgre = dasEgre.Tables("tabEgre").DefaultView()
            End If

        Catch ex As Exception
            ' On failure the message is shown and davEgre keeps whatever view it held before.
            MessageBox.Show(ex.Message, "Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEgre.Dispose()
            dasEgre.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs only when davEmp has rows, and intMax sets the progress bar's range. Seven connections
    ''' are opened from modstrcnnBDNom, one per lookup, because Leer_Emp keeps its reader open on
    ''' cnnBDNomEmp while the nested lookups query; by default a SqlConnection allows only one open
    ''' reader. Errors from Open are not caught here and reach the caller.
    ''' </summary>
    Private Sub carga_Vista()

        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Parametros_ProgressBar()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            cnnBDNomClaCon.ConnectionString = modstrcnnBDNom
            cnnBDNomClaCon.Open()
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()
            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()
            ' The row count comes from davEmp, but rows are fetched by position from the
            ' underlying tabEmp table, so the two are expected to list the same rows in the same
            ' order.
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        strClave = dr1("aCve")
                        If strClave = "03144" Then
                            strClave = strClave
                        End If
                        ' Leer_Emp fills the shared employee fields for strClave. When no NomEmp
                        ' row matches, it leaves them as they were, so this row receives the
                        ' values still held from the previous employee.
                        Leer_Emp()
                        Try

                            ' The first character of modVecNom picks the name order. With strPat
                            ' "P", strMat "M" and strNom "N", a "1" gives "P M N" and anything
                            ' else gives "N P M". Any error here leaves the name empty.
                            If Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strPat.Trim() + " " + strMat.Trim + " " + strNom.Trim
                            Else
                                strNomCom = strNom.Trim + " " + strPat.Trim + " " + strMat.Trim
                            End If
                        Catch ex As Exception
                            strNomCom = ""
                        End Try
                        ' When strCmbBas is "1", decSuePer replaces the decSueDia that Leer_Pue
                        ' read.
                        If strCmbBas = "1" Then
                            decSueDia = decSuePer
                        End If
                        ' Each target column must exist in tabEmp. If an assignment fails, the
                        ' empty catch below drops the rest of this row's assignments silently,
                        ' while those already made stay in place.
                        dr1("aRfc") = strRfc
                        dr1("aNomc") = strNomCom
                        dr1("aIms") = strIms
                        dr1("aCur") = strCur
                        dr1("aCla") = strCveCla
                        dr1("aNclaCon") = strNomCla
                        dr1("aDep") = strCveDep
                        dr1("aNde") = strNomDep
                        dr1("aPue") = strCvePue
                        dr1("aNpu") = strNomPue
                        dr1("aGpo") = strCveGpo
                        dr1("aNgr") = strNomGpo
                        dr1("aFecIng") = datFecIng
                        dr1("aSueDia") = decSueDia
                        dr1("aSueInt") = decSueInt
                        dr1("aIsptFav") = decIsptFav
                        dr1("aIsptSal") = decIsptSal
                        dr1("aStaBaj") = strStaBaj
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    ' A failure to fetch the row is reported, and the loop goes on with the next
                    ' index.
                    MessageBox.Show(ex.Message)
                End Try
            Next
            ' Every connection opened above is closed and disposed after the loop, so a later call
            ' to carga_Vista must open them again.
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomClaCon.Close()
            cnnBDNomClaCon.Dispose()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()
            PBar1.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Uses SELECT * and reads NomEmp columns by ordinal, so the table's column order matters. Each
    ''' field has its own Try, so a NULL or mistyped column (GetString and GetDecimal throw on
    ''' DBNull) falls back to a default and does not stop the remaining fields. bolExisteEmp becomes
    ''' True only after a row has been read.
    ''' </summary>
    Private Sub Leer_Emp()

        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", strClave)
            dapEmp.SelectCommand = cmdEmp
            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows Then
                If darEmp.Read() Then
                    Try
                        strRfc = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                    Try
                        strNom = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    Try
                        strPat = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strPat = ""
                    End Try
                    Try
                        strMat = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        strMat = ""
                    End Try
                    Try
                        strIms = darEmp.GetString(15).Trim
                    Catch ex As Exception
                        strIms = ""
                    End Try
                    Try
                        strCur = darEmp.GetString(16).Trim
                    Catch ex As Exception
                        strCur = ""
                    End Try
                    ' Leer_Pue sits inside the same Try. If the key cannot be read, the lookup is
                    ' skipped and the key, name and daily salary are reset together.
                    Try
                        strCvePue = darEmp.GetString(17).Trim
                        Leer_Pue()
                    Catch ex As Exception
                        strCvePue = ""
                        strNomPue = ""
                        decSueDia = 0
                    End Try
                    Try
                        strCveDep = darEmp.GetString(18).Trim
                        Leer_Dep()
                    Catch ex As Exception
                        strCveDep = ""
                        strNomDep = ""
                    End Try
                    Try
                        strCveGpo = darEmp.GetString(19).Trim
                        Leer_Gpo()
                    Catch ex As Exception
                        strCveGpo = ""
                        strNomGpo = ""
                    End Try
                    ' A missing value defaults to "0", so the override below does not happen.
                    Try
                        strCmbBas = darEmp.GetString(33).Trim
                    Catch ex As Exception
                        strCmbBas = "0"
                    End Try
                    Try
                        decSuePer = darEmp.GetDecimal(34)
                    Catch ex As Exception
                        decSuePer = 0
                    End Try
                    ' This must follow the call to Leer_Pue; otherwise Leer_Pue would reset
                    ' decSueDia and overwrite decSuePer.
                    If strCmbBas = "1" Then
                        decSueDia = decSuePer
                    End If
                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch ex As Exception
                        decSueInt = 0
                    End Try
                    Try
                        ' The short-date string is converted back to a Date implicitly using the
                        ' current culture. A NULL falls back to today's date, and strFecIng is
                        ' then derived from the result.
                        datFecIng = darEmp.GetDateTime(36).ToShortDateString
                    Catch ex As Exception
                        datFecIng = Today.ToShortDateString
                    End Try
                    strFecIng = datFecIng.ToShortDateString
                    Try
                        strStaBaj = darEmp.GetString(37).Trim
                    Catch ex As Exception
                        strStaBaj = "0"
                    End Try
                    Try
                        ' The same fallback to today applies when the column is NULL.
                        datFecBaj = darEmp.GetDateTime(38).ToShortDateString
                    Catch ex As Exception
                        datFecBaj = Today.ToShortDateString
                    End Try
                    strFecBaj = datFecBaj.ToShortDateString
                    ' Leer_ClaCon looks up strCveCla on cnnBDNomClaCon and fills strNomCla.
                    Try
                        strCveCla = darEmp.GetString(43).Trim
                        Leer_ClaCon()
                    Catch ex As Exception
                        strCveCla = ""
                        strNomCla = ""
                    End Try
                    Try
                        decIsptFav = darEmp.GetDecimal(44)
                    Catch ex As Exception
                        decIsptFav = 0
                    End Try
                    Try
                        decIsptSal = darEmp.GetDecimal(45)
                    Catch ex As Exception
                        decIsptSal = 0
                    End Try
                    bolExisteEmp = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Closing darEmp frees cnnBDNomEmp; a reader left open would make the next
            ' ExecuteReader on that connection fail.
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Clears the name fields and the found flag first, so a strCveCiu with no NomCiu row yields
    ''' empty strNomCiu and strNomEdo. It needs cnnBDNomCiu to be open.
    ''' </summary>
    Private Sub Leer_Ciu()
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            strCiu = "SELECT * FROM NomCiu WHERE NomCiu_Cve = @Cve"
            cmdCiu = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            cmdCiu.Parameters.AddWithValue("@Cve", strCveCiu)
            dapCiu.SelectCommand = cmdCiu
            darCiu = cmdCiu.ExecuteReader()
            If darCiu.HasRows Then
                If darCiu.Read() Then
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

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            darCiu.Close()
        End Try
    End Sub
    'ooo---------------------------------------------
    'ooo  Proceso de construcción de conceptos
    'ooo---------------------------------------------
    Private Sub Carga_ConIngr()
        ' The key "0" restricts Leer_Con to NomCon rows of that key for the tabIngr rows;
        ' Carga_ConEgre uses "1" for tabEgre.
        strCveCon = "0"
        For intJ = 0 To davIngr.Count - 1
            Try
                dr1 = dasIngr.Tables("tabIngr").Rows(intJ)
                Try
                    ' A DBNull in aPos cannot be assigned to the string, so that row is reported
                    ' and skipped.
                    strConI = dr1("aPos")
                    Leer_Con()
                    dr1("aDCon") = strDesCon.Trim
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Next
    End Sub
    Private Sub Carga_ConEgre()
        ' The same loop as Carga_ConIngr, but with key "1" over the tabEgre rows that
        ' Carga_davEgreTot loaded.
        strCveCon = "1"
        For intJ = 0 To davEgre.Count - 1
            Try
                dr1 = dasEgre.Tables("tabEgre").Rows(intJ)
                Try
                    strConI = dr1("aPos")
                    Leer_Con()
                    dr1("aDCon") = strDesCon.Trim
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Matches NomCon on both strCveCon and strConI, and needs cnnBDNomCon to be open. Because
    ''' strDesCon is cleared first, a concept that is not found writes an empty aDCon.
    ''' </summary>
    Private Sub Leer_Con()
        strDesCon = ""
        Try
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = @Cve AND NomCon_Pos = @Pos"
            cmdCon = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            cmdCon.Parameters.AddWithValue("@Cve", strCveCon)
            cmdCon.Parameters.AddWithValue("@Pos", strConI)
            dapCon.SelectCommand = cmdCon
            darCon = cmdCon.ExecuteReader()
            If darCon.HasRows Then
                If darCon.Read() Then
                    Try
                        strDesCon = darCon.GetString(4).Trim
                    Catch ex As Exception
                        strDesCon = ""
                    End Try
                    Try
                        strUniCon = darCon.GetString(5).Trim
                    Catch ex As Exception
                        strUniCon = ""
                    End Try
                    ' The unit code becomes a label: "0" gives "DIAS", "1" gives "HORAS", "2"
                    ' gives an empty string, and any other code is kept as read.
                    Select Case strUniCon
                        Case "0"
                            strUniCon = "DIAS"
                        Case "1"
                            strUniCon = "HORAS"
                        Case "2"
                            strUniCon = ""
                    End Select
                    Try
                        strVecCon = darCon.GetString(9).Trim
                    Catch ex As Exception
                        ' The fallback is a string of 100 "0" characters.
                        strVecCon = (StrDup(100, "0"))
                    End Try
                    bolExisteCon = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same pattern as the other lookups. Ordinal 1 of NomDep becomes strNomDep, which
    ''' stays empty when strCveDep has no match.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = @Cve"
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            cmdDep.Parameters.AddWithValue("@Cve", strCveDep)
            dapDep.SelectCommand = cmdDep
            darDep = cmdDep.ExecuteReader()
            If darDep.HasRows Then
                If darDep.Read() Then
                    Try
                        strNomDep = darDep.GetString(1).Trim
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
    ''' Queries NomCla on cnnBDNomCla. Unlike Leer_ClaCon, it does not clear strNomCla first, so a
    ''' key with no match leaves the earlier name in place.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = @Cve"
            cmdCla = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            cmdCla.Parameters.AddWithValue("@Cve", strCveCla)
            dapCla.SelectCommand = cmdCla
            darCla = cmdCla.ExecuteReader()
            If darCla.HasRows Then
                If darCla.Read() Then
                    Try
                        strNomCla = darCla.GetString(1).Trim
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
    ''' As in the other lookups, strNomPue and decSueDia are cleared first, so a position that is
    ''' not found yields an empty name and a zero daily salary.
    ''' </summary>
    Private Sub Leer_Pue()
        strNomPue = ""
        decSueDia = 0
        bolExistePue = False
        Try
            ' Reads the name at ordinal 1 and decSueDia at ordinal 2. A NULL or non-decimal salary
            ' column gives 0.
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = @Cve"
            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            cmdPue.Parameters.AddWithValue("@Cve", strCvePue)
            dapPue.SelectCommand = cmdPue
            darPue = cmdPue.ExecuteReader()
            If darPue.HasRows Then
                If darPue.Read() Then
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

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Fills strNomGpo from ordinal 1 of NomGpo for strCveGpo, and leaves it empty when no row
    ''' matches.
    ''' </summary>
    Private Sub Leer_Gpo()
        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = @Cve"
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            cmdGpo.Parameters.AddWithValue("@Cve", strCveGpo)
            dapGpo.SelectCommand = cmdGpo
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                If darGpo.Read() Then
                    Try
                        strNomGpo = darGpo.GetString(1).Trim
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
    ''' <summary>
    ''' Runs the same NomCla query as Leer_Cla, but on cnnBDNomClaCon, the connection carga_Vista
    ''' opens. It clears strNomCla first.
    ''' </summary>
    Private Sub Leer_ClaCon()
        strNomCla = ""
        bolExisteClaCon = False
        Try
            strClaCon = "SELECT * FROM NomCla WHERE NomCla_Cve = @Cve"
            cmdClaCon = New SqlClient.SqlCommand(strClaCon, cnnBDNomClaCon)
            cmdClaCon.Parameters.AddWithValue("@Cve", strCveCla)
            dapClaCon.SelectCommand = cmdClaCon
            darClaCon = cmdClaCon.ExecuteReader()
            If darClaCon.HasRows Then
                If darClaCon.Read() Then
                    Try
                        strNomCla = darClaCon.GetString(1).Trim
                    Catch ex As Exception
                        strNomCla = ""
                    End Try
                    bolExisteClaCon = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdClaCon.Dispose()
            dapClaCon.Dispose()
            darClaCon.Close()
        End Try
    End Sub
    Private Sub Procesa_grid()

        Ejecuta_Proceso()
        ' strFiltro uses DataView RowFilter expression syntax and is also kept in modStrFiltro. An
        ' invalid expression throws here, because this method has no handler.
        davEmp.RowFilter = strFiltro
        modStrFiltro = strFiltro
        grdEmp.DataSource = davEmp
        ' strClave now holds the filtered row count as text, replacing any employee key.
        strClave = davEmp.Count.ToString
        ' CurrentRowIndex is -1 when the grid has no current row, so the selection is moved to the
        ' first row only when rows are shown.
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
            intCri = grdEmp.CurrentRowIndex
        End If
        ' The label shows the count after filtering, not the table's total.
        lblReg.Text = davEmp.Count.ToString
    End Sub
End Class
