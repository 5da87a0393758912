' Lists the active employees (rows of vwEmp whose aSta is '0') in a grid, filters them by name or
' key prefix, and lets the user edit each employee's Ispt balance (NomEmp_IsptSaldo). On load,
' Exhibe_grid fills dasEmp/davEmp once, and carga_Vista then writes derived columns into every
' row: full name, city and state, catalog labels, age, seniority and photo bytes. Later filtering
' works only on the in-memory DataView through RowFilter. Double-clicking a row copies its key,
' name and balance into the edit frame. Saving sends an UPDATE, patches the same in-memory row and
' logs the change through Registra_seguridad. The helpers share form-level fields such as dr1,
' strCveCiu and the open lookup connections, so the caller must set those fields before calling
' them.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

Public Class frmNom_ModificarIsptFavor
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Main connection used by Exhibe_grid, carga_Vista, Cargar_Imagenes and Actualiza_datos; each
    ''' of them assigns ConnectionString before Open because the object is disposed after every use.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomCla As New SqlConnection
    Dim cnnBDNomDep As New SqlConnection
    Dim cnnBDNomPue As New SqlConnection
    Dim cnnBDNomGpo As New SqlConnection
    ''' <summary>
    ''' City lookup connection; carga_Vista keeps it open for the whole row loop so Leer_Ciu can run
    ''' one reader per row on it.
    ''' </summary>
    Dim cnnBDNomCiu As New SqlConnection
    Dim dapEmp As New SqlDataAdapter
    ''' <summary>
    ''' Holds the table "tabEmp" loaded from vwEmp; davEmp is that table's DefaultView, so edits to
    ''' its rows show in the grid.
    ''' </summary>
    Dim dasEmp As New DataSet
    Dim darEmp As SqlDataReader
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    ''' <summary>
    ''' View bound to grdEmp; grid row indexes, RowFilter and Sort all refer to this view, not to
    ''' the raw table order.
    ''' </summary>
    Dim davEmp As New DataView
    Dim datEmp As New DataTable
    Dim dapTab As New SqlDataAdapter
    Dim dasTab As New DataSet
    Dim cmdTab As New SqlCommand
    Dim strTab As String
    Dim davTab As New DataView
    Dim datTab As New DataTable
    Dim dapCiu As New SqlDataAdapter
    Dim darCiu As SqlDataReader
    Dim dasCiu As New DataSet
    Dim cmdCiu As New SqlCommand
    Dim strCiu As String
    Dim davCiu As New DataView
    Dim datCiu As New DataTable
    Dim dapCla As New SqlDataAdapter
    Dim cmdCla As New SqlCommand
    Dim darCla As SqlDataReader
    Dim dasCla As New DataSet
    Dim strCla As String
    Dim dapPue As New SqlDataAdapter
    Dim dasPue As New DataSet
    Dim cmdPue As New SqlCommand
    Dim strPue As String
    Dim davPue As New DataView
    Dim darPue As SqlDataReader
    Dim datPue As New DataTable
    Dim dapDep As New SqlDataAdapter
    Dim dasDep As New DataSet
    Dim cmdDep As New SqlCommand
    Dim strDep As String
    Dim davDep As New DataView
    Dim darDep As SqlDataReader
    Dim datDep As New DataTable
    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim strGpo As String
    Dim davGpo As New DataView
    Dim darGpo As SqlDataReader
    Dim datGpo As New DataTable
    Dim cmdDatos As New SqlCommand
    Dim strDatos As String
    Dim frmImp As New frmNom_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strClave As String
    Dim strNomCom As String
    Dim strCveCiu As String
    Dim strCvePue As String
    Dim strCveDep As String
    Dim strCveGpo As String
    Dim strTem As String
    Dim strTra As String
    Dim strPla As String
    Dim strTip As String
    Dim strTur As String
    Dim strEmp2 As String
    Dim strSex As String
    Dim strEci As String
    Dim strUni As String
    Dim strBas As String
    Dim strNomCiu As String
    Dim strNomEdo As String
    Dim strCiuEdo As String
    Dim strCiuEdoNac As String
    Dim strNomImg As String
    Dim strMsg As String
    Dim strTipSan As String
    Dim strNomDep As String
    Dim strNomCla As String
    Dim strNomPue As String
    Dim strNomGpo As String
    Dim intI As Integer
    Dim intEdad As Integer
    Dim intAntig As Integer
    Dim decSueDia As Decimal

    Dim bolExisteCiu As Boolean
    Dim bolExisteCla As Boolean
    Dim bolExisteDep As Boolean
    Dim bolExistePue As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteEmp As Boolean
    Dim strFilCla As String
    Dim strFilDep As String
    Dim strFilPue As String
    Dim strFilNom As String
    Dim strFilTip As String
    Dim strFilGpo As String
    Dim strFilEmp As String
    Dim strCveEmp As String
    Dim strNombre As String
    Dim strPaterno As String
    Dim strMaterno As String
    Dim datFecNac As Date
    Dim datFecIng As Date
    ''' <summary>
    ''' Row being enriched; carga_Vista sets it and Asigna_Combos and Cargar_Imagen read or write
    ''' it, so those two are only valid inside that loop.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    ''' <summary>
    ''' True until Load has cleared the filter boxes, so the TextChanged handlers skip Procesa_grid
    ''' while davEmp is still unbound.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim fs As FileStream
    Dim br As BinaryReader
    Dim strNom As String
    Dim strApePat As String
    Dim strApeMat As String
    Dim decSalIspt As Decimal
    ''' <summary>
    ''' Balance shown when the row was picked; kept only for the "from ... to ..." text written to
    ''' the security log.
    ''' </summary>
    Dim decSalIsptAnt As Decimal

    ''' <summary>
    ''' Order matters: the filters are cleared while bLoad is still True, the grid is loaded, and
    ''' only then can carga_Vista walk dasEmp and Procesa_grid apply the (empty) filter.
    ''' </summary>
    Private Sub frmNom_ModificarIsptFavor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveDep = ""
        Inicializar_filtros()
        bLoad = False
        Exhibe_grid()
        carga_Vista()
        Procesa_grid()
        lblReg.Text = davEmp.Count.ToString
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        ' With modStaRep = 1 the save button is disabled at startup.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
        modSta = 0
    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are identified by their position in the toolbar collection: 2 resets filters and
        ' the edit frame, 4 saves, 6 prints.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Case 4 'Grabar
                Proceso_Grabar()
                Beep()
            Case 6 '7-4
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                modMsg = ""
                ' Report 76 is selected through module fields; modDataView hands the sorted view
                ' to frmNom_ImpReportes, which reads it while shown modally.
                modRep = 76
                davEmp.Sort = "aCve"
                ' Derived columns are recomputed right before printing so the report sees current
                ' names, labels, age and seniority.
                carga_Vista()
                modDataView = davEmp
                Dim frmNom_ImpReportes As New frmNom_ImpReportes
                frmNom_ImpReportes.ShowDialog()
                frmNom_ImpReportes.Dispose()
                strTipo = "R"
                strActividad = "Reporte: Ispt a Favor Saldo"
                ' The activity text is cut to at most 200 characters before logging.
                strActividad = Mid(strActividad, 1, 200)
                Registra_seguridad()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Select
    End Sub

    Private Sub Proceso_Grabar()

        ' An empty key becomes NULL in the WHERE clause, which matches no row. An empty balance is
        ' saved as 0; other text that CDec cannot read is not saved.
        Try
            strClave = lblCve.Text
        Catch excErrr As Exception
            strClave = ""
        End Try
        Try
            decSalIspt = CDec(txtSalIspt.Text)
        Catch excError As Exception
            If txtSalIspt.Text.Trim <> "" Then
                Exit Sub
            End If
            decSalIspt = 0
        End Try

        Try
            ' decSalIspt is turned into text and quoted by PreparaStr; for example 1250.5 becomes
            ' '1250.5'. A zero balance becomes '0', not NULL, because its text is not empty.
            strEmp = "UPDATE NomEmp SET NomEmp_IsptSaldo = " & PreparaStr(decSalIspt) & _
                     " WHERE NomEmp_Cve = " & PreparaStr(strClave)
            dapEmp.UpdateCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            strDatos = strEmp
            ' If Actualiza_datos rethrows, the Catch below leaves before the grid row, the log and
            ' the edit frame are touched, so the user can retry with the same values.
            Actualiza_datos()
        Catch exc As Exception
            Exit Sub
        End Try
        ' The grid row takes the entered value rather than a value reread from the database.
        ' The row is found by its key in the table behind davEmp.
        For Each dr2 In davEmp.Table.Rows
            ' lblCve was trimmed when filled, so comparing trimmed keys finds the row even when
            ' aCve has trailing spaces.
            If dr2("aCve").ToString.Trim = strClave Then
                dr2("aIsptSaldo") = decSalIspt
            End If
        Next
        strTipo = "M"
        ' The log shows both amounts with two decimals, e.g. "de 1,000.00 a 1,250.50".
        strActividad = "Se modificó Ispt Favor Emp " & lblCve.Text.Trim & " de " & Format(decSalIsptAnt, "#,##0.00") & " a " & Format(decSalIspt, "#,##0.00")
        Registra_seguridad()
        Try
            grdEmp.Select(grdEmp.CurrentRowIndex)
        Catch excp As Exception
        End Try
        ' The frame and save button are turned off, so another save needs a new double-click on a
        ' row.
        lblCve.Text = ""
        lblEmp.Text = ""
        txtSalIspt.Text = ""
        fraEmp.Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
        Beep()
    End Sub


    ''' <summary>
    ''' Runs strDatos on cnnBDNom. Errors are shown here and rethrown, so Proceso_Grabar stops
    ''' before updating the grid and logging the change. The connection is closed and disposed each
    ''' time, which is why every user of it sets ConnectionString right before Open.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number.ToString & " " & _
                            Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Every keystroke re-filters the in-memory view; no database query runs here.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad Then
            Exit Sub
        End If
        Procesa_grid()
    End Sub

    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If bLoad Then
            Exit Sub
        End If
        ' When the key reaches the box's MaxLength, any error mark is cleared and focus jumps to
        ' the name filter.
        If Len(txtEmp.Text) = txtEmp.MaxLength Then
            ErrorProv.SetError(txtEmp, "")
            txtNombre.Focus()
        End If
        Procesa_grid()
    End Sub


    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) <> 0 Then
                ' Left-pads the typed key with zeros to five characters, e.g. "42" becomes
                ' "00042"; that change fires TextChanged and re-filters.
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            Else
                txtNombre.Focus()
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        Select Case e.KeyChar
            ' Enter, Tab and Escape are marked handled so they are not inserted as characters;
            ' KeyDown still sees Enter.
            Case ChrW(Keys.Enter), ChrW(Keys.Tab), ChrW(Keys.Escape)
                e.Handled = True
            Case Else
                ' Only digits and control keys such as Backspace reach the box.
                If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub

    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bLoad Then
            Exit Sub
        End If
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Wired to both Click and CurrentCellChanged, so moving the cell by keyboard also highlights
    ''' the whole row.
    ''' </summary>
    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.CurrentCellChanged, grdEmp.Click
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.Select(grdEmp.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdEmp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.DoubleClick
        If grdEmp.CurrentRowIndex <> -1 Then
            Try
                ' CurrentRowIndex points into davEmp, so the filtered and sorted view gives the
                ' same row the user sees.
                lblCve.Text = davEmp.Item(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
            Catch ex1 As Exception
                lblCve.Text = ""
            End Try
            Try
                lblEmp.Text = davEmp.Item(grdEmp.CurrentRowIndex).Item("aNomC").ToString.Trim
            Catch ex2 As Exception
                lblEmp.Text = ""
            End Try
            Try
                ' A DBNull balance makes CDec throw, leaving the box empty.
                txtSalIspt.Text = CDec(davEmp.Item(grdEmp.CurrentRowIndex).Item("aIsptSaldo"))
            Catch ex16 As Exception
                txtSalIspt.Text = ""
            End Try
            Try
                ' The old balance is read back from the box, so an empty or null balance is logged
                ' as 0.00.
                decSalIsptAnt = CDec(txtSalIspt.Text)
            Catch excErrr As Exception
                decSalIsptAnt = 0
            End Try
            fraEmp.Enabled = True
            txtSalIspt.Focus()
            ' Enables save; Proceso_Grabar disables it again after writing.
            tbaPrincipal.Buttons(4).Enabled = True
            Try
                grdEmp.Select(grdEmp.CurrentRowIndex)
            Catch exc As Exception
            End Try
        End If
    End Sub

    Private Sub carga_Vista()
        ' Does nothing on an empty view; otherwise it opens both connections once for the whole
        ' loop instead of once per row.
        If davEmp.Count > 0 Then
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()
            For intI = 0 To davEmp.Count - 1
                Try
                    ' Rows are taken by position from the underlying table, running from 0 to
                    ' davEmp.Count - 1.
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        strClave = dr1("aCve")
                        Try
                            ' Fields are late-bound Objects; Trim on a DBNull throws, and the
                            ' Catch turns that into an empty string.
                            strNom = dr1("aNom").trim
                        Catch ex01 As Exception
                            strNom = ""
                        End Try
                        Try
                            strApePat = dr1("aPat").trim
                        Catch ex02 As Exception
                            strApePat = ""
                        End Try
                        Try
                            strApeMat = dr1("aMat").trim
                        Catch ex03 As Exception
                            strApeMat = ""
                        End Try
                        Try
                            ' A '1' in the first character of modVecNom puts surnames first ("Pat
                            ' Mat Nom"); anything else gives "Nom Pat Mat".
                            If Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strApePat & " " & strApeMat & " " & strNom
                            Else
                                strNomCom = strNom & " " & strApePat & " " & strApeMat
                            End If
                        Catch ex2 As Exception
                            strNomCom = ""
                        End Try
                        Try
                            ' This combined text uses the view's own city and state columns, while
                            ' aCiuEdoNac below uses the values after the catalog lookup.
                            strCiuEdo = dr1("aNciu").trim & " " & dr1("aNedo").trim
                        Catch ex3 As Exception
                            strCiuEdo = ""
                        End Try
                        Try
                            strNomCiu = dr1("aNciu").Trim
                        Catch ex4 As Exception
                            strNomCiu = ""
                        End Try
                        Try
                            strNomEdo = dr1("aNedo").Trim
                        Catch ex5 As Exception
                            strNomEdo = ""
                        End Try
                        Try
                            ' If aCna can be read, Leer_Ciu clears strNomCiu and strNomEdo and
                            ' refills them from NomCiu, replacing the values just read from the
                            ' row; an unknown key leaves them empty.
                            strCveCiu = dr1("aCna")
                            Leer_Ciu()
                        Catch ex6 As Exception
                            strCveCiu = ""
                        End Try
                        Try
                            ' A missing date falls back to today, which makes age and seniority 0.
                            datFecNac = dr1("aFna")
                        Catch ex7 As Exception
                            datFecNac = Today.Date
                        End Try
                        Try
                            datFecIng = dr1("aFin")
                        Catch ex7 As Exception
                            datFecIng = Today.Date
                        End Try
                        ' Fills the label fields and intEdad/intAntig from dr1; it must run after
                        ' the dates above are set.
                        Asigna_Combos()
                        dr1("aNomc") = strNomCom.Trim
                        dr1("aCiuEdo") = strCiuEdo.Trim
                        dr1("aCiun") = strNomCiu.Trim
                        dr1("aEdon") = strNomEdo.Trim
                        dr1("aEda") = intEdad
                        dr1("aAnt") = intAntig
                        dr1("aCiuEdoNac") = strNomCiu.Trim & " " & strNomEdo.Trim
                        dr1("aNtra") = strTra.Trim
                        dr1("aNpla") = strPla.Trim
                        dr1("aNtip") = strTip.Trim
                        dr1("aNtur") = strTur.Trim
                        dr1("aNemp") = strEmp2.Trim
                        dr1("aNcla") = strCla.Trim
                        dr1("aNsex") = strSex.Trim
                        dr1("aNeci") = strEci.Trim
                        dr1("aNuni") = strUni.Trim
                        dr1("aNbas") = strBas.Trim
                        dr1("aNtipSan") = strTipSan.Trim

                        ' Only the PERSONAL basis copies the personal wage aSpe into aSueDia;
                        ' PUESTO keeps the value the view returned.
                        Select Case strBas
                            Case ("PUESTO")
                            Case ("PERSONAL")
                                dr1("aSueDia") = dr1("aSpe")
                        End Select

                        ' aImg names a file that Cargar_Imagen loads into aJpg for this same row.
                        strNomImg = dr1("aImg")
                        Cargar_Imagen()
                    Catch exc As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next
            ' Both loop connections are closed and disposed, so the next call must set
            ' ConnectionString again.
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Needs cnnBDNomCiu already open.
    ''' </summary>
    Private Sub Leer_Ciu()

        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            strCiu = "SELECT * FROM NomCiu WHERE NomCiu_Cve = " & PreparaStr(strCveCiu)
            cmdCiu = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            dapCiu.SelectCommand = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            ' Only the first matching row is read.
            darCiu = cmdCiu.ExecuteReader
            If darCiu.HasRows Then
                If darCiu.Read Then
                    Try
                        ' City and state come from columns 1 and 2 by position in SELECT *, so
                        ' they depend on NomCiu's column order.
                        strNomCiu = darCiu.GetString(1).Trim
                    Catch ex1 As Exception
                        strNomCiu = ""
                    End Try
                    Try
                        strNomEdo = darCiu.GetString(2).Trim
                    Catch ex1 As Exception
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
            ' The reader is closed in Finally because a SqlConnection can hold only one open
            ' reader, and the next row's lookup reuses the same connection.
            darCiu.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Unlike the other lookups, this one opens and closes its own connection.
    ''' </summary>
    Private Sub Leer_Emp()

        strNombre = ""
        strPaterno = ""
        strMaterno = ""

        Try
            bolExisteEmp = False
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strCveEmp)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        ' Name parts are columns 3, 4 and 5 of NomEmp by position.
                        strNombre = darEmp.GetString(3).Trim
                    Catch ex1 As Exception
                        strNombre = ""
                    End Try
                    Try
                        strPaterno = darEmp.GetString(4).Trim
                    Catch ex1 As Exception
                        strPaterno = ""
                    End Try
                    Try
                        strMaterno = darEmp.GetString(5).Trim
                    Catch ex1 As Exception
                        strMaterno = ""
                    End Try
                    bolExisteEmp = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Like Leer_Ciu: the caller must have cnnBDNomDep open, and the name is column 1 by position.
    ''' </summary>
    Private Sub Leer_Dep()

        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & PreparaStr(strCveDep)
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows Then
                If darDep.Read Then
                    Try
                        strNomDep = darDep.GetString(1).Trim
                    Catch ex1 As Exception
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
    ''' Reads the key from strCveCla, which is not declared in this class; the name is column 1 of
    ''' NomCla, and cnnBDNomCla must be open.
    ''' </summary>
    Private Sub Leer_Cla()

        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = " & PreparaStr(strCveCla)
            cmdCla = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader
            If darCla.HasRows Then
                If darCla.Read Then
                    Try
                        strNomCla = darCla.GetString(1).Trim
                    Catch ex1 As Exception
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
    ''' Returns the position name (column 1) and daily wage (column 2 as decimal, 0 if unreadable)
    ''' through fields.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " & PreparaStr(strCvePue)
            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        strNomPue = darPue.GetString(1).Trim
                    Catch ex1 As Exception
                        strNomPue = ""
                    End Try
                    Try
                        decSueDia = darPue.GetDecimal(2)
                    Catch ex1 As Exception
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
    ''' The group name is column 1 of NomGpo; cnnBDNomGpo must be open before the call.
    ''' </summary>
    Private Sub Leer_Gpo()

        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = " & PreparaStr(strCveGpo)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strNomGpo = darGpo.GetString(1).Trim
                    Catch ex1 As Exception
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
    ''' Each stored code is turned into its label; a missing column counts as code "0", except blood
    ''' type, which falls back to "6".
    ''' </summary>
    Private Sub Asigna_Combos()
        Try
            strTem = dr1("aTra")
        Catch ex52 As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strTra = "SINDICALIZADO"
            Case "1" : strTra = "CONFIANZA"
        End Select
        Try
            strTem = dr1("aPla")
        Catch ex52 As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strPla = "PLANTA"
            Case "1" : strPla = "EVENTUAL"
            Case "2" : strPla = "CONFIANZA"
            Case "3" : strPla = "SINDICALIZADO"
            Case "4" : strPla = "A PRUEBA"
        End Select
        Try
            strTem = dr1("aTip")
        Catch ex52 As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strTip = "ADMINISTRATIVO"
            Case "1" : strTip = "OBRERO"
            Case "2" : strTip = "OTROS"
        End Select
        Try
            strTem = dr1("aTur")
        Catch ex52 As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strTur = "MATUTINO"
            Case "1" : strTur = "VESPERTINO"
            Case "2" : strTur = "NOCTURNO"
        End Select
        Try
            strTem = dr1("aEmp")
        Catch ex52 As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strEmp2 = "ADMINISTRATIVO"
            Case "1" : strEmp2 = "DIRECTO"
            Case "2" : strEmp2 = "INDIRECTO"
        End Select
        Try
            strTem = dr1("aCla")
        Catch ex52 As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strCla = "FIJO"
            Case "1" : strCla = "MIXTO"
            Case "2" : strCla = "VARIABLE"
        End Select
        Try
            strTem = dr1("aSex")
        Catch ex52 As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strSex = "HOMBRE"
            Case "1" : strSex = "MUJER"
        End Select
        Try
            strTem = dr1("aEci")
        Catch ex52 As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strEci = "SOLTERO"
            Case "1" : strEci = "CASADO"
            Case "2" : strEci = "VIUDO"
            Case "3" : strEci = "DIVORCIADO"
            Case "4" : strEci = "UNION LIBRE"
        End Select
        Try
            strTem = dr1("aUni")
        Catch ex52 As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strUni = "DIAS"
            Case "1" : strUni = "HORAS"
        End Select
        Try
            strTem = dr1("aBas")
        Catch ex52 As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strBas = "PUESTO"
            Case "1" : strBas = "PERSONAL"
        End Select
        Try
            strTem = dr1("aTipSan")
        Catch ex52 As Exception
            strTem = "6"
        End Try
        Select Case strTem
            Case "0" : strTipSan = "A  RH-"
            Case "1" : strTipSan = "A  RH+"
            Case "2" : strTipSan = "B  RH-"
            Case "3" : strTipSan = "B  RH+"
            Case "4" : strTipSan = "AB  RH-"
            Case "5" : strTipSan = "AB  RH+"
            Case "6" : strTipSan = "O  RH-"
            Case "7" : strTipSan = "O  RH+"
        End Select
        Try
            ' Age is worked out by claseCalcularEdad through module fields: start and end dates go
            ' in, and whole years come back in mintAnos.
            mdatFecIni = datFecNac.Date
            mdatFecFin = Now
            Dim objEdad As New claseCalcularEdad
            objEdad.Calcular_Edad()
            intEdad = mintAnos
        Catch ex4 As Exception
            intEdad = 0
        End Try
        Try
            ' Seniority is the anniversaries already reached, so a year counts only from the
            ' actual anniversary date.
            intAntig = DateDiff(DateInterval.Year, datFecIng.Date, Today.Date)
            ' Example: hired in month 8 and checked in month 3 four calendar years later, DateDiff
            ' gives 4, the fourth anniversary is still ahead, so seniority is 3.
            If DateAdd(DateInterval.Year, intAntig, datFecIng.Date) > Today.Date Then intAntig = intAntig - 1
        Catch ex4 As Exception
            intAntig = 0
        End Try
    End Sub
    Private Sub Procesa_grid()
        ' The filter is applied first, then the view is bound again, and the first row is selected
        ' when any is shown.
        Ejecuta_Proceso()
        grdEmp.DataSource = davEmp
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
        lblReg.Text = davEmp.Count.ToString

    End Sub

    Private Sub Ejecuta_Proceso()
        ' Each box becomes a prefix match; typing "00" in the key box gives (aCve LIKE '00*'). The
        ' text goes through EscapaLike before the trailing * is added.
        strFilNombre = "(aNomc LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilEmp = "(aCve LIKE " & PreparaStr(EscapaLike(txtEmp.Text) & "*") & ")"

        strFiltro = ""
        If Not txtNombre.Text = "" Then
            If Not txtNombre.Text = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If
        ' The key condition is joined to the name condition with AND, so both must match.
        If Not txtEmp.Text = "" Then
            If strFiltro = "" Then
                strFiltro = strFilEmp
            Else
                strFiltro = strFiltro & " AND " & strFilEmp
            End If
        End If
        davEmp.RowFilter = strFiltro
        ' The same filter is published in modStrFiltro for use outside this form.
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdEmp.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' Reads the key from the view row under the grid cursor into modClaveEmp; the grid must
        ' have a current row.
        modClaveEmp = davEmp.Item(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdEmp, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_grid()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' Only rows whose aSta is '0' are loaded; every later filter works within this set.
            strEmp = "SELECT * FROM vwEmp WHERE aSta = " & PreparaStr("0")
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not (dasEmp Is Nothing) Then
                ' A new DataSet and view replace the old ones here, so the grid is bound again to
                ' the new view.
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
        ' Runs after Finally, so the count shows even when loading failed.
        lblReg.Text = davEmp.Count.ToString
    End Sub


    ''' <summary>
    ''' Loads photos for every row without the name, city and label work that carga_Vista also does.
    ''' </summary>
    Private Sub Cargar_Imagenes()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        For intI = 0 To davEmp.Count - 1
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                strNomImg = dr1("aImg")
                Cargar_Imagen()
            Catch excepto As Exception
            End Try
        Next
        cnnBDNom.Close()
        cnnBDNom.Dispose()
    End Sub

    Private Sub Cargar_Imagen()
        Try
            ' Photos are looked up under modPathEmpleados by the row's file name; a missing file
            ' loads a fixed default image instead.
            If File.Exists(modPathEmpleados & strNomImg) Then
                fs = New FileStream(modPathEmpleados & strNomImg, FileMode.Open, FileAccess.Read)
            Else
                fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open, FileAccess.Read)
            End If
            br = New BinaryReader(fs)
            Dim bytData(fs.Length) As Byte
            ' The whole file is read into memory and stored in the row's aJpg column; errors are
            ' ignored and leave aJpg as it was.
            bytData = br.ReadBytes(fs.Length)
            dr1("aJpg") = bytData
        Catch ex As Exception
        Finally
            br.Close()
            fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' With bLoad False, clearing the two filter boxes fires their TextChanged handlers, which
    ''' re-filter the grid.
    ''' </summary>
    Private Sub Inicializar_filtros()

        txtNombre.Text = ""
        txtEmp.Text = ""
        lblCve.Text = ""
        lblEmp.Text = ""
        txtSalIspt.Text = ""
        fraEmp.Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        Dim strResultado As String
        ' Blank or whitespace-only input gives the bare word NULL; anything else is trimmed and
        ' quoted, e.g. A'B becomes 'A''B'.
        If strValor.Trim = "" Then
            strResultado = "NULL"
        Else
            ' Evalua el caso de que 'strValor' contenga el carácter ' (una comilla simple); si es así, se sustituye por ''.
            strValor = Replace(strValor, "'", "''")
            strResultado = "'" & strValor.Trim & "'"
        End If
        PreparaStr = strResultado
    End Function

    ''' <summary>
    ''' Enter or Down reformats the balance to two decimals and saves it at once; for example
    ''' "1250.5" becomes "1,250.50". An empty box becomes 0.00; other unreadable text is not saved.
    ''' </summary>
    Private Sub txtSalIspt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalIspt.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decSalIspt = CDec(txtSalIspt.Text)
            Catch excErrr As Exception
                If txtSalIspt.Text.Trim <> "" Then
                    Exit Sub
                End If
                decSalIspt = 0
            End Try
            ' The box shows the formatted amount before saving, and Proceso_Grabar then reads and
            ' parses the box again itself.
            txtSalIspt.Text = Format(decSalIspt, "#,##0.00")
            Proceso_Grabar()
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are not inserted; Enter is handled in KeyDown.
    ''' </summary>
    Private Sub txtSalIspt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalIspt.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Enter), ChrW(Keys.Tab), ChrW(Keys.Escape)
                e.Handled = True
            Case Else
                ' Digits, '.', '-' and control keys are accepted. Several dots or a misplaced
                ' minus still get through; such text fails CDec and is not saved.
                If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub

    Private Sub txtSalIspt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalIspt.TextChanged
    End Sub

End Class
