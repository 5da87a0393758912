' Builds per-employee payment data for a payroll folio typed into txtCve. When the user types or
' picks a folio, Leer_Nom checks it, then Exhibe_grid and carga_Vista load the folio's active
' employees into grdEmp and fill their display names. Crear_PagEmp later reloads all of the
' folio's rows and writes each employee's name, account and net amount. The lookups share
' form-level fields: a caller sets a key field such as strClave or strCveTip, calls a Leer_
' method, and reads results from other fields, so the order of these assignments matters. Each
' lookup runs a reader on a connection that the caller must open first.
Imports System.Data.SqlClient
Partial Public Class frmNom_ManCrearArchTransf
    Inherits System.Windows.Forms.Form

#Region "Variables"
    ''' <summary>
    ''' Fills aNomc, aCta and aImp on every row of the tabPag table loaded by Cargar_PagEmp.
    ''' Leer_Emp keeps its reader open on cnnBDNomEmp while Leer_Pue, Leer_Dep and Leer_Cla run
    ''' their queries, so each of those needs its own open connection. Leer_IngEgr uses cnnBDIngEgr
    ''' and the SUM queries use cnnBDNom, so all six are opened before the loop.
    ''' </summary>
    Private Sub Crear_PagEmp()
        Cargar_PagEmp()
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()

        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()

        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()

        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()

        cnnBDIngEgr.ConnectionString = modstrcnnBDNom
        cnnBDIngEgr.Open()

        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()

        ' davPag is the table's DefaultView with no sort or filter set here, so position intI in
        ' the view and in Rows refers to the same row.
        For intI = 0 To davPag.Count - 1
            Try
                dr1 = dasPag.Tables("tabPag").Rows(intI)
                ' Any error for one employee is shown, and the loop goes on to the next row.
                ' That row keeps whatever fields were set before the failure.
                Try
                    strClave = dr1("aCve")
                    Leer_Emp()
                    dr1("aNomc") = strNom & " " & strPat & " " & strMat
                    dr1("aCta") = strCta
                    ' Leer_IngEgr reads its keys from strCveFol, strCveEmp and strCveTip, so these
                    ' are set before each call.
                    strCveFol = txtCve.Text.Trim
                    strCveEmp = strClave
                    strCveTip = "0"
                    Leer_IngEgr()
                    ' Net amount is the tip 0 total minus the tip 1 total, plus the aSub sum over
                    ' tip 1 rows, minus the aExt sum for selected aPos codes when that deduction
                    ' is enabled. Example: 1000 - 300 + 50 - 120 = 630.
                    decTotal = decTot
                    strCveTip = "1"
                    Leer_IngEgr()
                    decTotal = decTotal - decTot
                    strSum = "SELECT SUM(aSub) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & " and aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("1")
                    cmdSum = New SqlCommand(strSum, cnnBDNom)
                    Try
                        ' When no vwNom row matches, SUM returns NULL. Assigning DBNull to the
                        ' decimal throws, and the catch turns it into 0.
                        decSub = cmdSum.ExecuteScalar
                    Catch ex As Exception
                        decSub = 0
                    End Try
                    decTotal = decTotal + decSub
                    ' The 24th character of modVecNom switches the aExt deduction on. mMetCal
                    ' picks which aPos codes count: 2 takes 08, 26 and 28, and 4 takes only 28.
                    If Mid(modVecNom, 24, 1) = "1" Then
                        Select Case mMetCal
                            Case "2"
                                strFiltro = "(aPos = " & PreparaStr("08") & " OR aPos = " & PreparaStr("26") & " OR aPos = " & PreparaStr(28) & ")"
                            Case "4"
                                strFiltro = "(aPos = " & PreparaStr(28) & ")"
                        End Select
                        strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(txtCve.Text.Trim) & " AND aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("0") & " AND " & strFiltro
                        cmdSum = New SqlCommand(strSum, cnnBDNom)
                        Try
                            decDebX = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decDebX = 0
                        End Try
                        decTotal = decTotal - decDebX
                    End If
                    ' aImp is written only when every step above succeeded. An earlier failure
                    ' leaves the row's previous amount in place.
                    dr1("aImp") = decTotal
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Next

        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()

        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()

        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()

        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()

        cnnBDIngEgr.Close()
        cnnBDIngEgr.Dispose()

        cnnBDNom.Close()
        cnnBDNom.Dispose()

    End Sub
    ''' <summary>
    ''' Loads every vwNomCdx2 row of the folio into dasPag, without the aSta filter that Exhibe_grid
    ''' applies, and exposes it as davPag for Crear_PagEmp. On a load error the message is shown and
    ''' davPag keeps its previous value.
    ''' </summary>
    Private Sub Cargar_PagEmp()
        Try
            cnnBDPag.ConnectionString = modstrcnnBDNom
            cnnBDPag.Open()
            strPag = "SELECT * FROM vwNomCdx2 " & _
                " WHERE aFolNom = " & PreparaStr(txtCve.Text)
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDPag)
            dasPag = New DataSet
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")
            If Not (dasPag Is Nothing) Then
                davPag = New DataView
                davPag = dasPag.Tables("tabPag").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPag.Dispose()
            dasPag.Dispose()
            cnnBDPag.Close()
            cnnBDPag.Dispose()
        End Try
        ' The check uses davEmp, the view filled by Exhibe_grid, so that method must already have
        ' run for the current folio.
        If davEmp.Count > 0 Then
            Asigna_ClaDepPue()
        End If
    End Sub
    ''' <summary>
    ''' Returns in decTot the value in column 4 of the first vwImp row for strCveFol, strCveTip and
    ''' strCveEmp. If there is no row, a NULL or a non-decimal value, decTot stays 0. Needs
    ''' cnnBDIngEgr open.
    ''' </summary>
    Private Sub Leer_IngEgr()
        Try
            decTot = 0
            strIngEgr = "SELECT * FROM vwImp WHERE aFolNom = " & PreparaStr(strCveFol) & " AND aTip = " & PreparaStr(strCveTip) & " AND aEmp = " & PreparaStr(strCveEmp)
            cmdIngEgr = New SqlCommand(strIngEgr, cnnBDIngEgr)
            dapIngEgr.SelectCommand = New SqlCommand(strIngEgr, cnnBDIngEgr)
            darIngEgr = cmdIngEgr.ExecuteReader
            If darIngEgr.HasRows Then
                If darIngEgr.Read Then
                    Try
                        decTot = darIngEgr.GetDecimal(4)
                    Catch ex As Exception
                        decTot = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdIngEgr.Dispose()
            dapIngEgr.Dispose()
            darIngEgr.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The lookup starts only when the typed folio reaches the box's MaxLength and bLoad is False.
    ''' A found folio refreshes the grid, the employee names and the toolbar, then moves focus to
    ''' txtArch. An unknown folio beeps and flags txtCve through ErrorProv.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad = False Then
            If Len(txtCve.Text) = txtCve.MaxLength Then
                Leer_Nom()
                If bolExisteFolNom = True Then
                    Exhibe_grid()
                    carga_Vista()
                    ErrorProv.SetError(txtCve, "")
                    Verificar_Folio()
                    If staCnx = "1" Then
                        ' strCon, the folio followed by its description, is built only when staCnx
                        ' and the 10th character of modVecNom are both "1". It is cut to its first
                        ' 150 characters.
                        If Mid(modVecNom, 10, 1) = "1" Then
                            strCon = txtCve.Text.Trim & " " & lblDescNom.Text.Trim
                            If Len(strCon) > 150 Then
                                strCon = Mid(strCon, 1, 150)
                            End If
                        End If
                    End If
                    txtArch.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtCve, "No existe el folio de nómina")
                    txtCve.Focus()
                End If

            End If
        End If
    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Enter or Down left-pads the folio with zeros to 8 characters, so "123" becomes
        ' "00000123". The new text fires TextChanged, which runs the lookup once the length equals
        ' MaxLength.
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then
            ' Len returns 0 for empty text, and Nothing converts to 0 as an Integer, so this
            ' branch runs only when something was typed.
            If Len(txtCve.Text) <> Nothing Then
                txtCve.Text = StrDup(8 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Return, Tab and Escape are swallowed. Otherwise only digits and control keys such as
        ' Backspace get through; Char.IsNumber also accepts other Unicode numerals.
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                ' no permite escribir nada
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets modStaRep and modTipNom for the folio search dialog, opens it modally, and reads its
    ''' choice back from modClaveNom. An empty choice only refreshes the toolbar. A chosen folio is
    ''' written to txtCve, whose TextChanged runs the lookup.
    ''' </summary>
    Private Sub mnuConNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConNom.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        modTipNom = 1
        Dim frmNueva As New frmNom_ConsultarNominas()
        frmNueva.ShowDialog()
        If modClaveNom = "" Then
            Verificar_Folio()
            txtCve.Focus()
        Else
            txtCve.Text = modClaveNom
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Toolbar button 2 is enabled exactly when the last Leer_Nom found the folio.
    ''' </summary>
    Private Sub Verificar_Folio()
        If bolExisteFolNom = True Then
            tbaPrincipal.Buttons(2).Enabled = True
        Else
            tbaPrincipal.Buttons(2).Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Writes the display name into aNomc of every tabEmp row, and does nothing if Exhibe_grid
    ''' found no active employees. Leer_Emp and its nested lookups need the employee, position,
    ''' department and class connections, which is why they are opened before the loop.
    ''' </summary>
    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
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
            For intI = 0 To davEmp.Count - 1
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        strClave = dr1("aCve")
                        Leer_Emp()
                        Try
                            ' When the 1st character of modVecNom is "1", the name puts strPat and
                            ' strMat before strNom. Otherwise strNom comes first.
                            If Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
                            Else
                                strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
                            End If
                        Catch ex As Exception
                            strNomCom = ""
                        End Try
                        dr1("aNomc") = strNomCom.Trim
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next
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
        End If
    End Sub
    ''' <summary>
    ''' Looks up the employee with key strClave in NomEmp and copies columns by ordinal into shared
    ''' fields. The keys at columns 17, 18 and 43 are each followed by Leer_Pue, Leer_Dep or
    ''' Leer_Cla. Each column has its own Try, so a NULL or wrongly typed column yields "" or 0
    ''' while the rest still load. bolExisteEmp ends True only when the row was read.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False
            ' Only these four fields are cleared up front. strRfc, strIms, strCur and the other
            ' fields keep the previous employee's values when no row is found.
            strNom = "" : strPat = "" : strMat = "" : strCta = ""
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read = True Then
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
                    Try
                        strCvePue = darEmp.GetString(17).Trim
                        ' This runs while darEmp is still open, which is why Leer_Pue queries
                        ' through the separate cnnBDNomPue connection.
                        Leer_Pue()
                    Catch ex As Exception
                        strCvePue = ""
                    End Try
                    Try
                        strCveDep = darEmp.GetString(18).Trim
                        Leer_Dep()
                    Catch ex As Exception
                        strCveDep = ""
                    End Try
                    Try
                        strCta = darEmp.GetString(22).Trim
                    Catch ex As Exception
                        strCta = ""
                    End Try
                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch ex As Exception
                        decSueInt = 0
                    End Try
                    Try
                        datFecIng = darEmp.GetDateTime(36).ToShortDateString
                    Catch ex As Exception
                        ' A missing or NULL hire date falls back to today's date.
                        datFecIng = Today.ToShortDateString
                    End Try
                    strFecIng = datFecIng.ToShortDateString
                    Try
                        strCveCla = darEmp.GetString(43).Trim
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
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads column 1 into strNomPue and decimal column 2 into decSueDia for strCvePue. Unlike
    ''' Leer_Dep, it does not clear these fields first, so after an unmatched key only bolExistePue
    ''' shows that they are stale.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " & PreparaStr(strCvePue)
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows Then
                If darPue.Read = True Then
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
    ''' Department name for strCveDep. The name is reset first, so an unmatched key yields "".
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & PreparaStr(strCveDep)
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows Then
                If darDep.Read = True Then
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
    ''' Class name for strCveCla. strNomCla is not reset, so check bolExisteCla when no row may have
    ''' matched.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = " & PreparaStr(strCveCla)
            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader
            If darCla.HasRows Then
                If darCla.Read = True Then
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
    ''' Reads columns 1 and 2 of the NomCiu row for strCveCiu into strNomCiu and strNomEdo, both
    ''' cleared first. Uses cnnBDNomCiu, which the caller must open.
    ''' </summary>
    Private Sub Leer_Ciu()
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            strCiu = "SELECT * FROM NomCiu WHERE NomCiu_Cve = " & PreparaStr(strCveCiu)
            cmdCiu = New SqlCommand(strCiu, cnnBDNomCiu)
            dapCiu.SelectCommand = New SqlCommand(strCiu, cnnBDNomCiu)
            darCiu = cmdCiu.ExecuteReader
            If darCiu.HasRows Then
                If darCiu.Read = True Then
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
    ''' <summary>
    ''' Checks that the folio in txtCve exists in NomPno, opening and closing cnnBDNom itself.
    ''' Column 6 fills lblDescNom and modFec, and bolExisteFolNom drives the rest of TextChanged and
    ''' Verificar_Folio.
    ''' </summary>
    Private Sub Leer_Nom()
        bolExisteFolNom = False
        lblDescNom.Text = ""
        modFec = ""
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' strNom is reused here for the SQL text. Leer_Emp clears it before storing a name, so
            ' the two uses do not clash in the TextChanged sequence.
            strNom = "SELECT * FROM NomPno WHERE NomPno_Fol = " & PreparaStr(txtCve.Text)
            cmdNom = New SqlCommand(strNom, cnnBDNom)
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            darNom = cmdNom.ExecuteReader
            If darNom.HasRows Then
                If darNom.Read = True Then
                    Try
                        lblDescNom.Text = darNom.GetString(6).Trim
                    Catch ex As Exception
                        lblDescNom.Text = ""
                    End Try
                    modFec = lblDescNom.Text.Trim
                    bolExisteFolNom = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdNom.Dispose()
            dapNom.Dispose()
            darNom.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Disables the grid and button 2, and enables button 4 only when txtArch has text.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdEmp.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        If txtArch.Text <> "" Then
            tbaPrincipal.Buttons(4).Enabled = True
        Else
            tbaPrincipal.Buttons(4).Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills dasEmp with the folio's vwNomCdx2 rows whose aSta is "1", binds its DefaultView davEmp
    ''' to grdEmp, and selects the first row. carga_Vista and Cargar_PagEmp both depend on the
    ''' davEmp set here.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT * FROM vwNomCdx2 " & _
                     " WHERE aFolNom = " & PreparaStr(txtCve.Text) & " AND aSta = " & PreparaStr("1")
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not (dasEmp Is Nothing) Then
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
        ' Asigna_ClaDepPue runs only when at least one active employee was found.
        If davEmp.Count > 0 Then
            Asigna_ClaDepPue()
        End If
    End Sub
#End Region

End Class
