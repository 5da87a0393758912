' Loads and enriches the employee data behind this query form, then filters it for display.
' Exhibe_grid fills dasEmp from the view vwAbm and binds it to grdEmp. carga_Vista walks those
' rows and calls Leer_Emp for each one; Leer_Emp chains into the position, department, group and
' class lookups and leaves its results in shared fields, which carga_Vista turns into a full name
' and a status text written back into the row. Ejecuta_Proceso turns the search controls into a
' RowFilter expression that Procesa_grid applies. The other loaders fill views from sp_AcumEmp2 or
' strAcu, and Leer_Con adds concept descriptions to them. Keys and results pass through form-level
' fields instead of parameters, so each key field must be set, and its connection open, before the
' matching Leer_ method runs.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Partial Public Class frmNom_ConsultarAbm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs sp_AcumEmp2 for the range strFec1 to strFec2 and employee strClave, with the last two
    ''' arguments fixed at "1". It fills tabEgre and exposes its DefaultView as davEgre. Fill opens
    ''' and closes cnnBDNomEgre itself when it is closed. Carga_ConEgre walks this table later, so
    ''' this method must run first.
    ''' </summary>
    Private Sub Carga_davEgre()
        Try
            strEgre = "EXEC sp_AcumEmp2 @Fec1, @Fec2, @Cve, @Par4, @Par5"
            dapEgre.SelectCommand = New SqlCommand(strEgre, cnnBDNomEgre)
            dapEgre.SelectCommand.Parameters.AddWithValue("@Fec1", strFec1)
            dapEgre.SelectCommand.Parameters.AddWithValue("@Fec2", strFec2)
            dapEgre.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            dapEgre.SelectCommand.Parameters.AddWithValue("@Par4", "1")
            dapEgre.SelectCommand.Parameters.AddWithValue("@Par5", "1")
            dasEgre = New DataSet
            dapEgre.Fill(dasEgre, "tabEgre")
            datEgre = dasEgre.Tables("tabEgre")
            If Not dasEgre Is Nothing Then
                davEgre = New DataView
                davEgre = dasEgre.Tables("tabEgre").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEgre.Dispose()
            dasEgre.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when davEmp is empty. Otherwise it sets intMax to the row count before
    ''' Parametros_ProgressBar runs, and the loop below advances PBar1 one step per row.
    ''' </summary>
    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Parametros_ProgressBar()

            ' Every lookup gets its own connection because Leer_Emp keeps a data reader open on
            ' cnnBDNomEmp while it calls Leer_Pue, Leer_Dep, Leer_Gpo and Leer_ClaCon. Without
            ' multiple active result sets, a SqlConnection allows only one open reader at a time,
            ' so the nested lookups would fail on a shared connection.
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

            ' Rows are taken from the underlying tabEmp table by position, and the view's count is
            ' the upper bound.
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    ' Errors inside this inner block are swallowed. A row that fails keeps its
                    ' aNom and aNsta unchanged and the loop goes on; only a failure fetching the
                    ' row itself reaches the message box.
                    Try
                        ' strClave is the @Cve parameter Leer_Emp uses to fill strNom, strPat and
                        ' strMat for this row.
                        strClave = dr1("aEmp")
                        strSta = dr1("aSta")
                        Leer_Emp()

                        Try
                            ' The first character of modVecNom picks the name order. With strNom
                            ' "ANA", strPat "RUIZ" and strMat "GIL", a "1" gives "RUIZ GIL ANA"
                            ' and any other value gives "ANA RUIZ GIL".
                            If Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strPat.Trim() & " " & strMat.Trim() & " " & strNom.Trim()
                            Else
                                strNomCom = strNom.Trim() & " " & strPat.Trim() & " " & strMat.Trim()
                            End If
                        Catch exc As Exception
                            strNomCom = ""
                        End Try

                        dr1("aNom") = strNomCom.Trim
                        ' Maps the status codes "0", "1" and "2" to display text. Any other code
                        ' leaves aNsta as it was loaded.
                        Select Case strSta
                            Case "0"
                                dr1("aNsta") = "ALTA"
                            Case "1"
                                dr1("aNsta") = "BAJA"
                            Case "2"
                                dr1("aNsta") = "MODIFICACION"
                        End Select
                    Catch exc As Exception
                    End Try
                Catch exc As Exception
                    MessageBox.Show(exc.Message)
                End Try
            Next
            ' Closing the connections once the loop ends releases all seven connections opened
            ' above.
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
            ' Hides the progress bar only after every row has been processed.
            PBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the NomEmp row for strClave and copies columns into shared fields by ordinal position
    ''' (1, 3–5, 15–19, 35, 36, 43), so the table's column order must stay fixed. Each read sits in
    ''' its own Try, so a null or wrongly typed column falls back to "" or 0 instead of aborting the
    ''' record. bolExisteEmp becomes True only after a row was read.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", strClave)
            dapEmp.SelectCommand = cmdEmp
            ' This reader stays open while the nested Leer_ calls below run on their own
            ' connections.
            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        strRfc = darEmp.GetString(1).Trim()
                    Catch exc As Exception
                        strRfc = ""
                    End Try
                    Try
                        strNom = darEmp.GetString(3).Trim()
                    Catch exc As Exception
                        strNom = ""
                    End Try
                    Try
                        strPat = darEmp.GetString(4).Trim()
                    Catch exc As Exception
                        strPat = ""
                    End Try
                    Try
                        strMat = darEmp.GetString(5).Trim()
                    Catch exc As Exception
                        strMat = ""
                    End Try
                    Try
                        strIms = darEmp.GetString(15).Trim()
                    Catch exc As Exception
                        strIms = ""
                    End Try
                    Try
                        strCur = darEmp.GetString(16).Trim()
                    Catch exc As Exception
                        strCur = ""
                    End Try
                    Try
                        strCvePue = darEmp.GetString(17).Trim()
                        ' Leer_Pue runs only when the key column could be read. Otherwise the
                        ' position name and daily salary are cleared.
                        Leer_Pue()
                    Catch exc As Exception
                        strCvePue = ""
                        strNomPue = ""
                        decSueDia = 0
                    End Try
                    ' If column 18 cannot be read, or Leer_Dep fails, only strCveDep is cleared
                    ' here; Leer_Dep itself resets strNomDep before it queries.
                    Try
                        strCveDep = darEmp.GetString(18).Trim()
                        Leer_Dep()
                    Catch exc As Exception
                        strCveDep = ""
                    End Try
                    ' A failure here clears strNomGpo, while strCveGpo keeps whatever value it
                    ' last held.
                    Try
                        strCveGpo = darEmp.GetString(19).Trim()
                        Leer_Gpo()
                    Catch exc As Exception
                        strNomGpo = ""
                    End Try
                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch exc As Exception
                        decSueInt = 0
                    End Try
                    Try
                        ' The ToShortDateString round trip through CDate drops the time part and
                        ' relies on the current culture both to format and to parse. A null or
                        ' unreadable date becomes today's date.
                        datFecIng = CDate(darEmp.GetDateTime(36).ToShortDateString())
                    Catch exc As Exception
                        datFecIng = CDate(Today().ToShortDateString())
                    End Try
                    strFecIng = datFecIng.ToShortDateString()
                    Try
                        ' The class key is resolved through Leer_ClaCon, whose connection
                        ' carga_Vista opens, not through Leer_Cla.
                        strCveCla = darEmp.GetString(43).Trim()
                        Leer_ClaCon()
                    Catch exc As Exception
                        strNomCla = ""
                    End Try
                    bolExisteEmp = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            ' Closing the reader here frees cnnBDNomEmp for the next row's query.
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up strCveCiu in NomCiu and copies columns 1 and 2 into strNomCiu and strNomEdo. Both
    ''' are cleared first, so a missing row leaves them empty and bolExisteCiu False.
    ''' </summary>
    Private Sub Leer_Ciu()
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            strCiu = "SELECT * FROM NomCiu WHERE NomCiu_Cve = @Cve"
            cmdCiu = New SqlCommand(strCiu, cnnBDNomCiu)
            cmdCiu.Parameters.AddWithValue("@Cve", strCveCiu)
            dapCiu.SelectCommand = cmdCiu
            darCiu = cmdCiu.ExecuteReader()
            If darCiu.HasRows Then
                If darCiu.Read Then
                    Try
                        strNomCiu = darCiu.GetString(1).Trim()
                    Catch exc As Exception
                        strNomCiu = ""
                    End Try
                    Try
                        strNomEdo = darCiu.GetString(2).Trim()
                    Catch exc As Exception
                        strNomEdo = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            darCiu.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills aDCon in every tabIngr row with the NomCon description found under key "0" and the
    ''' row's aPos. Leer_Con uses cnnBDNomCon, which must already be open. A failure on one row
    ''' shows a message and the loop goes on to the next row.
    ''' </summary>
    Private Sub Carga_ConIngr()
        strCveCon = "0"
        For intJ = 0 To davIngr.Count - 1
            Try
                dr1 = dasIngr.Tables("tabIngr").Rows(intJ)
                Try
                    strConI = dr1("aPos")
                    Leer_Con()
                    dr1("aDCon") = strDesCon.Trim
                Catch exc As Exception
                    MessageBox.Show(exc.Message)
                End Try
            Catch exc As Exception
                MessageBox.Show(exc.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Same as Carga_ConIngr, but it uses key "1" over tabEgre, which Carga_davEgre must have
    ''' filled first.
    ''' </summary>
    Private Sub Carga_ConEgre()
        strCveCon = "1"
        For intJ = 0 To davEgre.Count - 1
            Try
                dr1 = dasEgre.Tables("tabEgre").Rows(intJ)
                Try
                    strConI = dr1("aPos")
                    Leer_Con()
                    dr1("aDCon") = strDesCon.Trim
                Catch exc As Exception
                    MessageBox.Show(exc.Message)
                End Try
            Catch exc As Exception
                MessageBox.Show(exc.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Looks up a concept by the pair strCveCon and strConI and returns column 4 in strDesCon.
    ''' strDesCon is cleared first, so a missing row, a null value or a query error gives "".
    ''' </summary>
    Private Sub Leer_Con()
        strDesCon = ""
        Try
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = @Cve AND NomCon_Pos = @Pos"
            cmdCon = New SqlCommand(strCon, cnnBDNomCon)
            cmdCon.Parameters.AddWithValue("@Cve", strCveCon)
            cmdCon.Parameters.AddWithValue("@Pos", strConI)
            dapCon.SelectCommand = cmdCon
            darCon = cmdCon.ExecuteReader()
            If darCon.HasRows Then
                If darCon.Read Then
                    Try
                        strDesCon = darCon.GetString(4).Trim()
                    Catch exc As Exception
                        strDesCon = ""
                    End Try
                    bolExisteCon = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resolves strCveDep to the name in column 1 of NomDep on cnnBDNomDep. The outputs are reset
    ''' first, so a missing row leaves strNomDep empty and bolExisteDep False.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = @Cve"
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            cmdDep.Parameters.AddWithValue("@Cve", strCveDep)
            dapDep.SelectCommand = cmdDep
            darDep = cmdDep.ExecuteReader()
            If darDep.HasRows Then
                If darDep.Read Then
                    Try
                        strNomDep = darDep.GetString(1).Trim()
                    Catch exc As Exception
                        strNomDep = ""
                    End Try
                    bolExisteDep = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same NomCla query as Leer_ClaCon, but on cnnBDNomCla and with the flag
    ''' bolExisteCla. It does not clear strNomCla beforehand, so when no row is found that field
    ''' keeps its previous value.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = @Cve"
            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            cmdCla.Parameters.AddWithValue("@Cve", strCveCla)
            dapCla.SelectCommand = cmdCla
            darCla = cmdCla.ExecuteReader()
            If darCla.HasRows Then
                If darCla.Read Then
                    Try
                        strNomCla = darCla.GetString(1).Trim()
                    Catch exc As Exception
                        strNomCla = ""
                    End Try
                    bolExisteCla = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resolves strCvePue through NomPue. Column 1 goes to strNomPue and column 2 to decSueDia.
    ''' GetDecimal throws on null or on a non-decimal column, and that case sets decSueDia to 0.
    ''' </summary>
    Private Sub Leer_Pue()
        strNomPue = ""
        decSueDia = 0
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = @Cve"
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            cmdPue.Parameters.AddWithValue("@Cve", strCvePue)
            dapPue.SelectCommand = cmdPue
            darPue = cmdPue.ExecuteReader()
            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        strNomPue = darPue.GetString(1).Trim()
                    Catch exc As Exception
                        strNomPue = ""
                    End Try
                    Try
                        decSueDia = darPue.GetDecimal(2)
                    Catch exc As Exception
                        decSueDia = 0
                    End Try
                    bolExistePue = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resolves strCveGpo to the name in column 1 of NomGpo on cnnBDNomGpo. Resetting the outputs
    ''' first means a missing group shows as an empty name.
    ''' </summary>
    Private Sub Leer_Gpo()
        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = @Cve"
            cmdGpo = New SqlCommand(strGpo, cnnBDNomGpo)
            cmdGpo.Parameters.AddWithValue("@Cve", strCveGpo)
            dapGpo.SelectCommand = cmdGpo
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                If darGpo.Read Then

                    Try
                        strNomGpo = darGpo.GetString(1).Trim()
                    Catch exc As Exception
                        strNomGpo = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resolves strCveCla to the class name in column 1 of NomCla on cnnBDNomClaCon, the connection
    ''' carga_Vista opens for the nested call from Leer_Emp.
    ''' </summary>
    Private Sub Leer_ClaCon()
        strNomCla = ""
        bolExisteClaCon = False
        Try
            strClaCon = "SELECT * FROM NomCla WHERE NomCla_Cve = @Cve"
            cmdClaCon = New SqlCommand(strClaCon, cnnBDNomClaCon)
            cmdClaCon.Parameters.AddWithValue("@Cve", strCveCla)
            dapClaCon.SelectCommand = cmdClaCon
            darClaCon = cmdClaCon.ExecuteReader()
            If darClaCon.HasRows Then
                If darClaCon.Read Then
                    Try
                        strNomCla = darClaCon.GetString(1).Trim()
                    Catch exc As Exception
                        strNomCla = ""
                    End Try
                    bolExisteClaCon = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdClaCon.Dispose()
            dapClaCon.Dispose()
            darClaCon.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the filter and applies it to davEmp. It copies the filter to modStrFiltro so code
    ''' elsewhere can reuse it, rebinds the grid, and moves the selection to the first row when the
    ''' grid has a current row.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        davEmp.RowFilter = strFiltro
        modStrFiltro = strFiltro
        grdEmp.DataSource = davEmp
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
    End Sub

    ''' <summary>
    ''' Each non-empty search box becomes a prefix match: EscapaLike is applied to the typed text,
    ''' "*" is appended, and PreparaStr wraps the result. For example, txtCla "A1", every other box
    ''' empty and status index 0 give the clause for aCla LIKE "A1*" joined by AND to the clause for
    ''' aSta = 0.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFilNombre = "(aNom LIKE " & PreparaStr((EscapaLike(txtNombre.Text) + "*")) & ")"
        strFilCla = "(aCla LIKE " & PreparaStr((EscapaLike(txtCla.Text) + "*")) & ")"
        strFilDep = "(aDep LIKE " & PreparaStr((EscapaLike(txtDep.Text) + "*")) & ")"
        strFilPue = "(aPue LIKE " & PreparaStr((EscapaLike(txtPue.Text) + "*")) & ")"
        strFilGpo = "(aGpo LIKE " & PreparaStr((EscapaLike(txtGpo.Text) + "*")) & ")"

        ' The combo's index doubles as the status code, so indexes 0 to 2 line up with the codes
        ' carga_Vista maps to ALTA, BAJA and MODIFICACION.
        strFilSta = "(aSta = " & PreparaStr(cmbSta.SelectedIndex) & ")"

        strFiltro = ""

        ' The name clause comes first, so it starts the expression. Each later clause is appended
        ' with AND only when strFiltro already holds a clause.
        If txtNombre.Text <> "" Then
            If txtNombre.Text <> "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If
        If txtCla.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilCla
            Else
                strFiltro = strFiltro & " AND " & strFilCla
            End If
        End If
        If txtDep.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilDep
            Else
                strFiltro = strFiltro & " AND " & strFilDep
            End If
        End If
        If txtPue.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilPue
            Else
                strFiltro = strFiltro & " AND " & strFilPue
            End If
        End If
        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If

        ' Index 3 adds no status clause, so rows of every status remain visible.
        If cmbSta.SelectedIndex <> 3 Then
            If strFiltro = "" Then
                strFiltro = strFilSta
            Else
                strFiltro = strFiltro & " AND " & strFilSta
            End If
        End If
    End Sub

    ''' <summary>
    ''' Locks the grid and the toolbar buttons at positions 2 and 4.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdEmp.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub
    Private Sub Asigna_campos()
        ' Indexes davEmp with the grid's current row index. This works because the grid is bound
        ' to that same view, so a sorted or filtered order still matches, and the selected row's
        ' aCve ends up in modClaveEmp.
        modClaveEmp = davEmp(grdEmp.CurrentRowIndex)("aCve").ToString().Trim()
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdEmp, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Reloads every row of vwAbm into a fresh dataset and binds its default view to grdEmp. Unlike
    ''' the other loaders it opens cnnBDNom explicitly, and the Finally block closes and disposes it
    ''' even when the load fails.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT * FROM vwAbm "
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
                grdEmp.DataSource = davEmp
                If grdEmp.CurrentRowIndex <> -1 Then
                    grdEmp.CurrentRowIndex = 0
                    grdEmp.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query text held in strAcu on cnnBDAcu. The caller must set strAcu beforehand. The
    ''' result is exposed as davAcu over table tblAcu.
    ''' </summary>
    Private Sub Cargar_Acumulados()
        Try
            dapAcu.SelectCommand = New SqlCommand(strAcu, cnnBDAcu)
            dasAcu = New DataSet
            dapAcu.Fill(dasAcu, "tblAcu")
            datAcu = dasAcu.Tables("tblAcu")
            If Not dasAcu Is Nothing Then
                davAcu = New DataView
                davAcu = dasAcu.Tables("tblAcu").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAcu.Dispose()
            dasAcu.Dispose()
        End Try
    End Sub

End Class
