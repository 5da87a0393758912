' Payroll-generation form logic: it checks department, position and group codes as they are typed,
' opens lookup dialogs that hand back a chosen key, and computes each employee's net payment for
' the current payroll folio. Key fields look up their code once it reaches full length, then
' refresh the employee grid through Procesa_grid and move focus along the chain txtCla, txtDep,
' txtPue, txtGpo, txtNombre. Methods talk through shared form fields rather than parameters:
' strCveEmp, strCveFol and strCveTip must be set before Leer_IngEgr, and results come back in
' decTot, decSub and the dataset rows. Crear_PagEmp loads the folio's rows with Cargar_PagEmp,
' opens the connections the row loop needs, and writes the name, account and net amount into each
' row.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.shared
Imports ControlTextBoxEntero.ControlTextBoxEntero
Imports ControlTextBoxString.ControlTextBoxString
Imports ControlTextBoxDecimal.ControlTextBoxDecimal
Imports ControlTextBoxStringNup.ControlTextBoxStringNup
Imports System.IO

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
#Region "Conexion Externas"
#End Region
#Region "Conexion Internas"
#End Region
#Region "Rangos"
#End Region
#Region "Carga Pagos"
#End Region
#Region "Leer Cta"
#End Region
#Region "Suma Ing/Egr"
#End Region
#Region "Suma Conceptos"
#End Region
#Region "Suma Total"
#End Region

#End Region

#Region "Validaciones"
#Region "Departamento"
    ''' <summary>
    ''' Validates the department key once it is full length; an unknown key keeps focus here, shows
    ''' the error and skips the grid refresh.
    ''' </summary>
    Private Sub txtDep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        ' bLoad suppresses lookups and grid refreshes while the form is filling its controls.
        If bLoad Then
        Else
            ' The lookup runs only when the length equals MaxLength, so partial keys just refresh
            ' the grid below.
            If Len(txtDep.Text) = txtDep.MaxLength Then
                strCveDep = txtDep.Text
                ' The connection object is closed and disposed after every lookup, so its
                ' connection string is set again before each Open.
                cnnBDNomDep.ConnectionString = modstrcnnBDNom
                cnnBDNomDep.Open()
                Leer_Dep()
                cnnBDNomDep.Close()
                cnnBDNomDep.Dispose()
                ' bolExisteDep is read only after Leer_Dep has run on the open connection.
                If Not bolExisteDep Then
                    Beep()
                    ErrorProv.SetError(txtDep, "No existe el departamento")
                    txtDep.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtDep, "")
                    txtPue.Focus()
                End If
            End If
            ' Runs for partial keys and for valid full keys; the invalid case has already exited.
            Call Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down left-pads a short key with zeros to three characters, so "7" becomes "007" and
    ''' "12" becomes "012".
    ''' </summary>
    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Assigning the padded text raises TextChanged, which performs the lookup when three
            ' characters fill MaxLength.
            If Len(txtDep.Text) = 0 Then txtDep.Focus() Else txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
        End If
    End Sub

    ''' <summary>
    ''' Limits typing to digits and control keys such as Backspace.
    ''' </summary>
    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
        ' Enter, Tab and Escape are marked handled so they insert nothing; navigation for them is
        ' done in KeyDown and KeyUp.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            ' Sólo permite teclear números (No permite puntos ni signos).
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape moves focus back to the previous field in the chain, the classification key.
    ''' </summary>
    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCla.Focus()
        End If
    End Sub
#End Region
#Region "Puesto"
    ''' <summary>
    ''' Same check as the department field but for the position key; a valid key moves focus to the
    ''' group field.
    ''' </summary>
    Private Sub txtPue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
        If bLoad Then
        Else
            If Len(txtPue.Text) = txtPue.MaxLength Then
                strCvePue = txtPue.Text
                cnnBDNomPue.ConnectionString = modstrcnnBDNom
                cnnBDNomPue.Open()
                Leer_Pue()
                cnnBDNomPue.Close()
                cnnBDNomPue.Dispose()
                If Not bolExistePue Then
                    Beep()
                    ErrorProv.SetError(txtPue, "No existe el puesto")
                    txtPue.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtPue, "")
                    txtGpo.Focus()
                End If
            End If
            Call Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Zero-pads the position key to three characters, which in turn triggers its lookup through
    ''' TextChanged.
    ''' </summary>
    Private Sub txtPue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPue.Text) = 0 Then txtPue.Focus() Else txtPue.Text = StrDup(3 - Len(txtPue.Text), "0") & txtPue.Text
        End If
    End Sub

    Private Sub txtPue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            ' Sólo permite teclear números (No permite puntos ni signos).
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape steps back to the department field.
    ''' </summary>
    Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtDep.Focus()
        End If
    End Sub
#End Region
#Region "Grupo"
    ''' <summary>
    ''' Same check for the group key; a valid key moves focus to the name filter.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If bLoad Then
        Else
            If Len(txtGpo.Text) = txtGpo.MaxLength Then
                strCveGpo = txtGpo.Text
                cnnBDNomGpo.ConnectionString = modstrcnnBDNom
                cnnBDNomGpo.Open()
                Leer_Gpo()
                cnnBDNomGpo.Close()
                cnnBDNomGpo.Dispose()
                If Not bolExisteGpo Then
                    Beep()
                    ErrorProv.SetError(txtGpo, "No existe el grupo")
                    txtGpo.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtGpo, "")
                    txtNombre.Focus()
                End If
            End If
            Call Procesa_grid()
        End If
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) = 0 Then txtGpo.Focus() Else txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            ' Sólo permite teclear números (No permite puntos ni signos).
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape steps back to the position field.
    ''' </summary>
    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPue.Focus()
        End If
    End Sub
#End Region
#Region "Nombre"
    ''' <summary>
    ''' Every change to the name text refreshes the grid once loading is over.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad Then
        Else
            Call Procesa_grid()
        End If
    End Sub
#End Region
#Region "Fecha"
    ''' <summary>
    ''' Rebuilds the output file name from the picked date and the bank type and shows it; unlike
    ''' the key fields this is not guarded by bLoad.
    ''' </summary>
    Private Sub dtpFec_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        Call Nombre_Arch()
        txtArch.Text = strArch
    End Sub
#End Region
#End Region

#Region "Grid"
    ''' <summary>
    ''' Handles both Click and CurrentCellChanged so the whole current row is highlighted; -1 means
    ''' the grid has no current row.
    ''' </summary>
    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.Click, grdEmp.CurrentCellChanged
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.Select(grdEmp.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row copies its fields through Asigna_campos and closes the form.
    ''' </summary>
    Private Sub grdEmp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.DoubleClick
        If grdEmp.CurrentRowIndex <> -1 Then
            Call Asigna_campos()
            Close()
        End If
    End Sub
#End Region

#Region "Consultas"
    ''' <summary>
    ''' modStaRep and modTipNom are set before the lookup dialog opens; after it closes, modClaveNom
    ''' holds the picked folio or is empty.
    ''' </summary>
    Private Sub mnuConNom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConNom.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        modTipNom = 2
        Dim frmnominas As New frmNom_ConsultarNominas
        frmnominas.ShowDialog()
        ' An empty key means nothing was chosen, so the folio is rechecked and focus returns to
        ' the folio field.
        If modClaveNom = "" Then
            Call Verificar_Folio()
            txtCve.Focus()
        Else
            txtCve.Text = modClaveNom
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Putting the picked key in a text box raises its TextChanged handler, which for department,
    ''' position and group triggers the existence lookup.
    ''' </summary>
    Private Sub mnuConCla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmClasif As New frmNom_ConsultarClasif
        frmClasif.ShowDialog()
        If modClaveCla = "" Then
            txtCla.Focus()
        Else
            txtCla.Text = modClaveCla
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub mnuConDep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmDeptos As New frmNom_ConsultarDeptos
        frmDeptos.ShowDialog()
        If modClaveDep = "" Then
            txtDep.Focus()
        Else
            txtDep.Text = modClaveDep
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConPue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPuestos As New frmNom_ConsultarPuestos
        frmPuestos.ShowDialog()
        If modClavePue = "" Then
            txtPue.Focus()
        Else
            txtPue.Text = modClavePue
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmGrupos As New frmNom_ConsultarGrupos
        frmGrupos.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Procedimientos"
    ''' <summary>
    ''' Reports False when no bank SAT key was loaded into mCveBan.
    ''' </summary>
    Private Function ValidaBancoSat() As Boolean
        Dim bValid As Boolean = True

        ' The load keeps the bank's SAT key in mCveBan; strCveSat is reused for employees and concepts.
        If mCveBan = "" Then bValid = False

        Return bValid
    End Function

    ''' <summary>
    ''' Reloads the concepts and returns False at the first one without a SAT type; an empty concept
    ''' list returns True.
    ''' </summary>
    Private Function ValidaConceptosSat() As Boolean
        Dim bValid As Boolean = True

        Call Carga_Conceptos()

        ' intI is a shared field, not a local; davCon is the unfiltered default view, so its count
        ' matches the table's row count.
        For intI = 0 To davCon.Count - 1
            dr1 = dasCon.Tables("tabCon").Rows(intI)

            ' A null column makes the late-bound trim throw, which is treated the same as a blank
            ' key.
            Try
                strCveSat = dr1.Item("aSatTipPerDed").trim
            Catch ex As Exception
                strCveSat = ""
            End Try


            If strCveSat = "" Then bValid = False : Exit For
        Next

        Return bValid
    End Function

    ''' <summary>
    ''' Fills dasCon and davCon with every row of vwCon; on failure the message is shown and the
    ''' previous view is left in place.
    ''' </summary>
    Private Sub Carga_Conceptos()
        Try
            dasCon.Clear()
            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()
            strCon = "SELECT * FROM vwCon "
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            dasCon = New DataSet
            dapCon.Fill(dasCon, "tabCon")
            datCon = dasCon.Tables("tabCon")
            If Not dasCon Is Nothing Then
                davCon = New DataView
                davCon = dasCon.Tables("tabCon").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter and connection are released here, but the filled table stays in memory
            ' for davCon to read.
            dapCon.Dispose()
            dasCon.Dispose()
            cnnBDNomCon.Close()
            cnnBDNomCon.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds strArch from a bank-type prefix and the picked date; an unmatched strTipBan leaves
    ''' strArch with whatever it held before.
    ''' </summary>
    Private Sub Nombre_Arch()

        ' ddMMyyyy yields eight digits, so type "03" gives "Hsb" followed by those eight digits.
        strFec = Format(CDate(dtpFec.Text), "ddMMyyyy")

        Select Case strTipBan
            Case "00" ' BANCOMER
                strArch = "Bmx" & strFec
            Case "01" ' BANCOMER LAYOUT COMPLETO
                strArch = "Bmr" & strFec
            ' Type "02" names the file from strEmiNom and strConsec instead of the date and also
            ' changes lblArch.
            Case "02" ' BANCOMER NUEVA INTERFACE LAYOUT COMPLETO
                strArch = "NI" & strEmiNom & strConsec
                lblArch.Text = "alt"
            Case "03" ' HSBC
                strArch = "Hsb" & strFec
            Case "04" ' SANTANDER
                strArch = "San" & strFec
            Case "05" ' SCOTIABANK
                strArch = "Sco" & strFec
            Case "06" ' REGIONAL
                strArch = "Reg" & strFec
            Case "07" ' BAJIO
                strArch = "Baj" & strFec
            Case "08" ' AFIRME
                strArch = "Afi" & strFec
        End Select

        ' strArch may still be Nothing if no case ever assigned it; Trim would then throw, and the
        ' name becomes empty.
        Try
            strArch = strArch.Trim
        Catch ex As Exception
            strArch = ""
        End Try
    End Sub

    ''' <summary>
    ''' Ensures the transfer folders exist; creation errors are swallowed, so callers get no signal
    ''' if a folder is missing.
    ''' </summary>
    Private Sub Validar_CarpetaTrfBan()
        'Crea la carpeta del sistema
        strPath = Mid(CurDir, 1, 2) & "\TrfBan"

        ' Mid(CurDir, 1, 2) keeps just the drive, so a current folder on C: yields "C:\TrfBan" and
        ' then "C:\TrfBan\NominaTef".
        If Not System.IO.Directory.Exists(strPath) Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

        strPath = Mid(CurDir, 1, 2) & "\TrfBan\NominaTef"

        If Not System.IO.Directory.Exists(strPath) Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

        ' When modCnx is 0 or 2, strPath is left pointing at the local NominaTef folder; only
        ' value 1 replaces it with the server path.
        Select Case modCnx
            Case 0
                Exit Sub 'Es local
            Case 1
                ' The server's c share is addressed by the SQL server name held in modNomSvrSql.
                strPath = "\\" & modNomSvrSql & "\c\TrfBan"

                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                strPath = "\\" & modNomSvrSql & "\c\TrfBan\NominaTef"

                If Not System.IO.Directory.Exists(strPath) Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
            Case 2
                Exit Sub 'Es remoto
        End Select
    End Sub

#Region "Pagos Empleado"
    ''' <summary>
    ''' Computes each employee's net amount for the folio in txtCve and writes name, account and
    ''' amount back into the loaded rows.
    ''' </summary>
    Private Sub Crear_PagEmp()

        ' Must run first: it creates dasPag and davPag, which the loop and the progress bar size
        ' depend on.
        Cargar_PagEmp()


        ' Every connection is opened once here for the whole loop; Leer_IngEgr runs on cnnBDIngEgr
        ' and the sums run on cnnBDNom.
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()
        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()
        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()
        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()
        cnnBDIngEgr.ConnectionString = modstrcnnBDNom
        cnnBDIngEgr.Open()
        cnnBDNomCiu.ConnectionString = modstrcnnBDNom
        cnnBDNomCiu.Open()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()

        ' The row count sets the progress bar maximum, and the bar steps once per row.
        intMax = davPag.Count
        Call Parametros_ProgressBar()

        For intI = 0 To davPag.Count - 1
            PBar1.PerformStep()
            Try
                dr1 = dasPag.Tables("tabPag").Rows(intI)
                Try
                    ' Leer_Emp leaves the name parts in strNom, strPat and strMat and the bank
                    ' account in mCtaBanEmp, which are read right after.
                    strCveEmp = dr1.Item("aCve")
                    Call Leer_Emp()
                    dr1.Item("aNomc") = strNom & " " & strPat & " " & strMat
                    dr1.Item("aCta") = mCtaBanEmp

                    strCveFol = txtCve.Text.Trim
                    strCveTip = "0"
                    ' Type "0" total minus type "1" total gives the net; with 5000 and 1200 the
                    ' net is 3800.
                    Call Leer_IngEgr()
                    decTotal = decTot

                    strCveTip = "1"
                    Call Leer_IngEgr()
                    decTotal = decTotal - decTot
                    strSum = "SELECT SUM(aSub) FROM vwNom WHERE aFolNom = " & PreparaStr(strCveFol) & " and aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("1")

                    cmdSum = New SqlCommand(strSum, cnnBDNom)

                    ' SUM returns NULL when no rows match, so CDec fails and the value falls back
                    ' to 0.
                    Try
                        decSub = CDec(cmdSum.ExecuteScalar)
                    Catch ex As Exception
                        decSub = 0
                    End Try
                    decTotal = decTotal

                    'Leer débito del empleado
                    If Mid(modVecNom, 24, 1) = "1" Then
                        ' Runs only when character 24 of modVecNom is "1"; method "2" sums
                        ' positions 08, 26 and 28, method "4" only 28, and any other method reuses
                        ' the previous strFiltro.
                        Select Case mMetCal
                            Case "2"
                                strFiltro = "(aPos = " & PreparaStr("08") & " OR aPos = " & PreparaStr("26") & " OR aPos = " & PreparaStr(28) & ")"
                            Case "4"
                                strFiltro = "(aPos = " & PreparaStr(28) & ")"
                        End Select

                        ' The summed aExt of the selected type "0" positions is taken off the net,
                        ' so 3800 with 300 found becomes 3500.
                        strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(txtCve.Text.Trim) & " AND aEmp = " & PreparaStr(strCveEmp) & " AND aTip = " & PreparaStr("0") & " AND " & strFiltro
                        cmdSum = New SqlCommand(strSum, cnnBDNom)

                        ' No matching rows give NULL, and the debit then counts as 0.
                        Try
                            decDebX = CDec(cmdSum.ExecuteScalar)
                        Catch ex As Exception
                            decDebX = 0
                        End Try

                        'Reducir débito del total
                        decTotal = decTotal - decDebX

                    End If

                    ' The row is edited in the dataset only; an error on one row shows a message
                    ' and the loop goes on to the next row.
                    dr1.Item("aImp") = decTotal
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Next
        ' The bar is hidden once every row is done.
        PBar1.Visible = False

        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()
        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()
        cnnBDIngEgr.Close()
        cnnBDIngEgr.Dispose()
        cnnBDNomCiu.Close()
        cnnBDNomCiu.Dispose()
        cnnBDNom.Close()
        cnnBDNom.Dispose()
    End Sub

    ''' <summary>
    ''' Loads all rows of vwNomCdx for the untrimmed folio text into dasPag and its default view
    ''' davPag.
    ''' </summary>
    Private Sub Cargar_PagEmp()
        Try
            cnnBDPag.ConnectionString = modstrcnnBDNom
            cnnBDPag.Open()
            strPag = "SELECT * FROM vwNomCdx WHERE aFolNom = " & PreparaStr(txtCve.Text)
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDPag)
            dasPag = New DataSet
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")
            If Not dasPag Is Nothing Then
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
    End Sub
#End Region

#Region "Ing/Egr"
    ''' <summary>
    ''' Reads the first vwImp row for the folio, type and employee held in strCveFol, strCveTip and
    ''' strCveEmp and leaves column 4 in decTot.
    ''' </summary>
    Private Sub Leer_IngEgr()
        decTot = 0
        Try
            strIngEgr = "SELECT * FROM vwImp WHERE aFolNom = " & PreparaStr(strCveFol) & " AND aTip = " & PreparaStr(strCveTip) & " AND aEmp = " & PreparaStr(strCveEmp)
            cmdIngEgr = New SqlCommand(strIngEgr, cnnBDIngEgr)
            dapIngEgr.SelectCommand = New SqlCommand(strIngEgr, cnnBDIngEgr)
            darIngEgr = cmdIngEgr.ExecuteReader
            ' No row, a null or a non-decimal value all leave decTot at 0, so a missing total
            ' counts as zero in the net.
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
            ' The reader is closed on every path because the shared connection cannot run the next
            ' command while a reader is still open.
            darIngEgr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup as Leer_IngEgr, but limited to rows with aTot equal to 0, with column 4 going to
    ''' decSub.
    ''' </summary>
    Private Sub Leer_Sub()
        decSub = 0
        Try
            strIngEgr = "SELECT * FROM vwImp WHERE aFolNom = " & PreparaStr(strCveFol) & " AND aTip = " & PreparaStr(strCveTip) & " AND aTot = " & PreparaStr(0) & " AND aEmp = " & PreparaStr(strCveEmp)
            cmdIngEgr = New SqlCommand(strIngEgr, cnnBDIngEgr)
            dapIngEgr.SelectCommand = New SqlCommand(strIngEgr, cnnBDIngEgr)
            darIngEgr = cmdIngEgr.ExecuteReader
            If darIngEgr.HasRows Then
                If darIngEgr.Read Then
                    Try
                        decSub = darIngEgr.GetDecimal(4)
                    Catch ex As Exception
                        decSub = 0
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
#End Region

#End Region

End Class
