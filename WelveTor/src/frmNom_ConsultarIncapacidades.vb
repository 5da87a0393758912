''' <summary>
''' Shows incapacity records from the vwInc view in a grid, lets the user narrow them by
''' employee-name prefix, date range and type, and returns the chosen record's key through
''' modClaveInc before closing. On load, the date pickers are bounded by the earliest start and
''' latest end dates in NomInc. The view is then read once into a DataSet, and each row gets its
''' employee full name and type description filled in from NomEmp. After that, all filtering runs in
''' memory through the DataView's RowFilter, re-applied on every filter change once bLoad is
''' cleared, and the same view feeds the report form through modDataView.
''' </summary>
Public Class frmNom_ConsultarIncapacidades
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDNom As New SqlClient.SqlConnection
    Private cnnBDNomEmp As New SqlClient.SqlConnection
    Private cnnBDNomFec As New SqlClient.SqlConnection
    Private dapGpo As New SqlClient.SqlDataAdapter
    Private dasGpo As New DataSet
    Private cmdGpo As New SqlClient.SqlCommand
    Private strGpo As String
    Private davGpo As New DataView
    Private datGpo As New DataTable
    Private dapFec As New SqlClient.SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlClient.SqlCommand
    Private strFec As String
    Private davFec As New DataView
    Private datFec As New DataTable
    Private dapEmp As New SqlClient.SqlDataAdapter
    Private darEmp As SqlClient.SqlDataReader
    Private dasEmp As New DataSet
    Private cmdEmp As New SqlClient.SqlCommand
    Private strEmp As String
    Private davEmp As New DataView
    Private datEmp As New DataTable
    Private frmImp As New frmNom_ImpReportes
    Private claRegSeg As New claseRegistraSeguridad
    Private strFiltro, strFilNombre As String
    Private strClave, strNomCom, strTip, strDtip As String
    Private strNom, strPat, strMat As String
    Private strFecha1, strFecha2 As String
    Private strFilFecha, strFilTip As String
    Private intI As Integer
    Private dr1, dr2 As DataRow
    ''' <summary>
    ''' Stays True while Load sets up the controls. The ValueChanged, SelectedIndexChanged and
    ''' TextChanged handlers also fire on changes made in code, so this flag keeps them from
    ''' filtering a view that is not loaded yet.
    ''' </summary>
    Private bLoad As Boolean = True
    Private datFecha1 As Date
    Private datFecha2 As Date
    Private strFec1, strFec2 As String

    Private Sub frmNom_ConsultarIncapacidades_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveDep = ""
        bLoad = True
        Inicializar_filtros()
        Exhibe_grid()
        ' Must run after Exhibe_grid, because it rewrites rows of the table Exhibe_grid fills. It
        ' must also run before any filtering, because the name filter matches on the aNomc values
        ' it writes.
        carga_Vista()
        bLoad = False
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                ' bLoad is already False here, so each reset inside Inicializar_filtros (type
                ' index, name text, picker dates) also fires its handler and refilters. The
                ' explicit Procesa_grid call then applies the final state.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                Try
                    ' With no current row the lookup throws, the Catch shows the error and the
                    ' form stays open.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 6
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' The report form receives davGpo with its current RowFilter, so it works on
                    ' the same rows the grid shows.
                    modRep = 63
                    modDataView = davGpo
                    frmImp.ShowDialog()
                    ' The activity is logged with type R only after ShowDialog returns without
                    ' throwing.
                    strTipo = "R"
                    strActividad = "Reporte: Incapacidades."
                    Registra_seguridad()
                Catch GenEx As Exception
                    System.Windows.Forms.MessageBox.Show(GenEx.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub
    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Handles both Click and CurrentCellChanged, so keyboard moves as well as clicks highlight the
    ''' whole row rather than a single cell.
    ''' </summary>
    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.Select(grdGpo.CurrentRowIndex)
        End If
    End Sub
    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        If grdGpo.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' When the filter leaves no rows, CurrentRowIndex is -1 and nothing is selected.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdGpo.DataSource = davGpo
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.CurrentRowIndex = 0
            grdGpo.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()


        ' Prefix match: the trailing * makes "GAR" match any aNomc that starts with GAR. Because
        ' the * is always appended, PreparaStr never takes its NULL branch here.
        strFilNombre = "(aNomc LIKE " & PreparaStr(EscapaLike(Me.txtNombre.Text) & "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' The dates enter the filter as short date strings in the current culture and are compared
        ' with the aFei column.
        strFilFecha = "(aFei >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFei <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        strFilTip = "(aTip = " & PreparaStr(Me.cmbTip.SelectedIndex.ToString) & ")"

        strFiltro = ""
        If Me.txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        ' The date range is always part of the filter, whether or not a name was typed.
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If
        ' Index 3 is the all-types choice set by Inicializar_filtros. Indexes 0 to 2 equal the
        ' aTip codes mapped in carga_Vista, so index 1 adds (aTip = '1'), Enfermedad.
        If Me.cmbTip.SelectedIndex < 3 Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If

        davGpo.RowFilter = strFiltro
        ' The filter is also stored in the module variable modStrFiltro, where it is visible
        ' outside this form.
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdGpo.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub
    Private Sub Asigna_campos()
        ' CurrentRowIndex counts the grid's rows, which are davGpo's filtered and sorted rows.
        ' That is why the key is read from davGpo and not from the underlying table.
        modClaveInc = davGpo(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_grid()
        Try

            ' Reads all of vwInc once; later filtering happens in memory. On failure the error is
            ' shown and davGpo stays without rows, so carga_Vista skips its loop.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strGpo = "SELECT * FROM vwInc "
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNom)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "grdGpo")
            datGpo = dasGpo.Tables("grdGpo")
            If Not dasGpo Is Nothing Then
                davGpo = New DataView
                ' The table's DefaultView is used so that RowFilter changes, and the aNomc and
                ' aDtip values written by carga_Vista, all show through this one view.
                davGpo = dasGpo.Tables("grdGpo").DefaultView
                grdGpo.DataSource = davGpo
                If grdGpo.CurrentRowIndex <> -1 Then
                    grdGpo.CurrentRowIndex = 0
                    grdGpo.Select(0)
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub carga_Vista()
        ' Rows are read from the table by index up to davGpo.Count. That count equals the table's
        ' row count because no RowFilter is set yet during Load. One connection stays open for the
        ' whole loop, and Leer_Emp queries it once per row.
        If davGpo.Count > 0 Then
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            For intI = 0 To davGpo.Count - 1
                Try
                    dr1 = dasGpo.Tables("grdGpo").Rows(intI)
                    ' The inner Try silently skips a row whose aEmp or aTip cannot be converted to
                    ' a string, leaving its name and description as loaded. The outer Try reports
                    ' any other error and moves on to the next row.
                    Try
                        strClave = dr1("aEmp")
                        Leer_Emp()
                        strTip = dr1("aTip")

                        Select Case strTip
                            Case "0" : strDtip = "Maternidad"
                            Case "1" : strDtip = "Enfermedad"
                            Case "2" : strDtip = "Riezgo de Trabajo"
                        End Select

                        ' The aNomc written here is the text the name filter searches.
                        dr1("aNomc") = strNomCom.Trim
                        dr1("aDtip") = strDtip.Trim

                    Catch ex As Exception
                    End Try
                Catch exGnr As Exception
                    MessageBox.Show(exGnr.Message)
                End Try
            Next intI
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End If
    End Sub

    Private Sub Leer_Emp()
        ' The parts are cleared first, so an employee that is not found yields blanks instead of
        ' the previous row's name.
        strNomCom = ""
        strNom = ""
        strPat = ""
        strMat = ""
        Try
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            ' A blank key becomes DBNull. In SQL, a comparison with NULL never matches, so no row
            ' is read and the name stays empty.
            cmdEmp.Parameters.AddWithValue("@Cve", If(strClave.Trim = "", CObj(DBNull.Value), CObj(strClave.Trim)))
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows Then
                If darEmp.Read Then
                    ' Columns are read by position (3, 4 and 5). Each read has its own Try, so a
                    ' NULL column, on which GetString throws, blanks only that one part.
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
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
        Try
            ' When the first character of modVecNom is "1", strPat and strMat come before strNom.
            ' For ANA, LOPEZ, RUIZ this gives "LOPEZ RUIZ ANA"; otherwise it gives "ANA LOPEZ
            ' RUIZ". Empty parts leave doubled inner spaces, and carga_Vista trims only the ends.
            If Mid(modVecNom, 1, 1) = "1" Then
                strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
            Else
                strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
            End If
        Catch ex As Exception
            strNomCom = ""
        End Try
    End Sub

    Private Sub Inicializar_filtros()
        ' Index 3 means Ejecuta_Proceso adds no type condition.
        Me.cmbTip.SelectedIndex = 3
        txtNombre.Text = ""
        Limite_Fechas()
    End Sub

    Private Sub Limite_Fechas()
        Try

            Me.cnnBDNomFec.ConnectionString = modstrcnnBDNom
            Me.cnnBDNomFec.Open()
            Me.strFec = "SELECT MIN(NomInc_Fei) FROM NomInc"
            Me.cmdFec = New SqlClient.SqlCommand(strFec, cnnBDNomFec)
            Try
                ' An empty NomInc returns DBNull, CDate throws, and Today is used instead. The end
                ' date below is handled the same way.
                datFecha1 = CDate(Me.cmdFec.ExecuteScalar())
            Catch ex As Exception
                datFecha1 = Today
            End Try

            Me.strFec = "SELECT MAX(NomInc_Fef) FROM NomInc"
            Me.cmdFec = New SqlClient.SqlCommand(strFec, cnnBDNomFec)
            Try
                datFecha2 = CDate(Me.cmdFec.ExecuteScalar)
            Catch ex As Exception
                datFecha2 = Today
            End Try

            ' Both pickers get the same bounds and then values at those bounds, so the initial
            ' range covers every incapacity. Any error in this block is swallowed, and the pickers
            ' keep whatever they held before.
            Me.dtpFechaIni.MinDate = datFecha1
            Me.dtpFechaIni.MaxDate = datFecha2

            Me.dtpFechaFin.MinDate = datFecha1
            Me.dtpFechaFin.MaxDate = datFecha2


            Me.dtpFechaIni.Text = datFecha1.ToShortDateString
            Me.dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch ex As Exception
        Finally
            Me.cnnBDNomFec.Close()
            Me.cnnBDNomFec.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Builds a quoted literal for RowFilter. Blank input gives NULL; otherwise apostrophes are
    ''' doubled (O'Neil becomes 'O''Neil') and the text is trimmed inside the quotes.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            Return "'" & Replace(strValor, "'", "''").Trim & "'"
        End If
    End Function
End Class
