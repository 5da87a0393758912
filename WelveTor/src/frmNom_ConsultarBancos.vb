' Loads the bank records from the vwBan view once into an in-memory DataView and shows them in a
' grid, narrowing the rows as the user types a name prefix. The shared davBan view feeds the grid,
' the row counter, the report form and the key lookup. Double-clicking a row or pressing the
' insert button copies that row's aNum into modClaveBan and closes the form. The print button
' hands the currently filtered view to the report form and then records the action through
' Registra_seguridad.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class frmNom_ConsultarBancos

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDNom As New SqlConnection
    Dim dapBan As New SqlDataAdapter
    Dim dasBan As New DataSet
    Dim cmdBan As New SqlCommand
    Dim strBan As String
    Dim davBan As New DataView
    Dim datBan As New DataTable
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro, strFilNombre As String
    Dim strBco As String
    Dim intI As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmNom_ConsultarBancos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' The key is cleared first so that closing without choosing a row leaves modClaveBan
        ' empty.
        modClaveBan = ""
        Inicializar_filtros()
        Exhibe_grid()
        Asigna_CveSat()
        Tool_tips()

        modStrSort = ""
        'Preferencias
        If modCatCta = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
        txtNombre.Focus()

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            'Exhibe Todo
            Case 2
                Cursor.Current = Cursors.WaitCursor
                ' If the box holds text, clearing it raises TextChanged, which already refilters;
                ' the call after it then refilters again with the same empty filter.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
                'Insertar
            Case 4
                ' If there is no current row, the lookup in Asigna_campos throws, the message is
                ' shown and the form stays open.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch exc As Exception
                    MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                'Imprimir
            Case 6
                Cursor.Current = Cursors.WaitCursor
                Try
                    'Establece parámetros. 
                    modRep = 13
                    ' The report gets the view with its current filter and sort, so it prints only
                    ' the rows shown in the grid.
                    modDataView = davBan
                    Dim frmImp As New frmNom_ImpReportes
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de Bancos."
                    ' This runs only after the modal report dialog closes, once the type and
                    ' activity text are set.
                    Registra_seguridad()
                Catch exc As Exception
                    MessageBox.Show("Error al imprimir reporte: " & exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End Try
                Cursor.Current = Cursors.Default
        End Select

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Handling both the click and the cell change highlights the whole row wherever the current
    ''' cell moves.
    ''' </summary>
    Private Sub grdBan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdBan.CurrentCellChanged, grdBan.Click
        If grdBan.CurrentRowIndex <> -1 Then
            Me.grdBan.Select(grdBan.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdBan_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdBan.DoubleClick
        If grdBan.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        ' The grid stays bound to the same view, so grid row indexes match view positions,
        ' including after a column sort.
        grdBan.DataSource = davBan
        'Pon a la vista el primer registro usando Select
        If grdBan.CurrentRowIndex <> -1 Then
            grdBan.CurrentRowIndex = 0
            grdBan.Select(0)
        End If
        ' The count reflects only the rows that pass the filter.
        lblReg.Text = davBan.Count.ToString
    End Sub

    Private Sub Ejecuta_Proceso()
        ' For the text Ban this builds (aNom LIKE 'Ban*'), a prefix match, but it is applied only
        ' when the box is not empty.
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFiltro = ""

        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        davBan.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdBan.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' Reads the key from the view at the grid's current row, which matches only because the
        ' grid is bound to davBan.
        modClaveBan = davBan(grdBan.CurrentRowIndex)("aNum").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdBan, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strBan = "SELECT * FROM vwBan "
            dapBan.SelectCommand = New SqlCommand(strBan, cnnBDNom)
            dasBan = New DataSet()
            ' Fill copies the rows into memory, so the view still works after the Finally block
            ' closes the connection.
            dapBan.Fill(dasBan, "grdBan")
            datBan = dasBan.Tables("grdBan")
            If dasBan Is Nothing Then

            Else
                davBan = New DataView
                davBan = dasBan.Tables("grdBan").DefaultView
                grdBan.DataSource = davBan
                'Pon a la vista el primer registro usando Select
                If grdBan.CurrentRowIndex <> -1 Then
                    grdBan.CurrentRowIndex = 0
                    grdBan.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapBan.Dispose()
            dasBan.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' This runs even if loading failed, showing the count of whatever view davBan holds.
        lblReg.Text = davBan.Count.ToString
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank input becomes the literal NULL; otherwise quotes are doubled so O'Hara* becomes
        ' 'O''Hara*', a valid filter string.
        If strValor.Trim = "" Then
            Return ("NULL")
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function

    Private Sub Asigna_CveSat()
        ' Each row becomes current in turn and is unselected, leaving strBco holding the last
        ' row's aNum.
        For intI = 0 To davBan.Count - 1
            grdBan.CurrentRowIndex = intI
            strBco = davBan(grdBan.CurrentRowIndex)("aNum").ToString.Trim
            grdBan.UnSelect(grdBan.CurrentRowIndex)
        Next
        'Pon a la vista el primer registro usando Select
        If grdBan.CurrentRowIndex <> -1 Then
            grdBan.CurrentRowIndex = 0
            grdBan.Select(0)
        End If
    End Sub
End Class
