Imports System.Data.SqlClient

''' <summary>
''' Búsqueda de centros de costo (NomCec). Regresa la clave elegida en modClaveCec.
''' </summary>
Public Class frmNom_ConsultarCenCosto
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBD As New SqlConnection
    Dim dapCec As New SqlDataAdapter
    Dim dasCec As New DataSet
    ''' <summary>
    ''' The view bound to grdGpo is replaced by the table's DefaultView in Exhibe_grid. Filtering,
    ''' row checks and the returned key all read through it.
    ''' </summary>
    Dim davCec As New DataView
    Dim strCec As String
    Dim strFiltro As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The key is cleared first, so closing the form or a failed load returns an empty key.
    ''' Exhibe_grid runs before the modStaRep check, so the grid is filled in both modes.
    ''' </summary>
    Private Sub frmNom_ConsultarCenCosto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cerrar sin elegir deja la clave vacía, que es lo que revisan los llamadores.
        modClaveCec = ""
        Exhibe_grid()
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
        modStrSort = ""
        txtNombre.Focus()
        ' Disabling button 4 also blocks the double-click insert, which tests the same button.
        If modStaRep = 1 Then
            ' Abierta desde el menú de reportes: sólo imprime, no regresa clave.
            tbaPrincipal.Buttons(4).Enabled = False
        End If
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Cases are positions in tbaPrincipal.Buttons. Changing the toolbar order changes which
        ' action each click runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Exhibe todo
                txtNombre.Text = ""
                Procesa_grid()
            Case 4 'Insertar
                ' With no current row, Asigna_campos throws. The message is shown and Me.Close is
                ' not reached.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 6 'Imprimir
                Cursor.Current = Cursors.WaitCursor
                Try
                    modRep = 9
                    ' The report receives the view as filtered at this moment.
                    modDataView = davCec
                    Dim frmImp As New frmNom_ImpReportes
                    frmImp.ShowDialog()
                    ' These are set after the dialog closes and before Registra_seguridad is
                    ' called.
                    strTipo = "R"
                    strActividad = "Reporte: Centros de Costo."
                    Registra_seguridad()
                Catch ex As Exception
                End Try
                ' This is outside the Try, so the default cursor comes back even when the report
                ' fails.
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Every change refilters in memory over the rows loaded at startup.
        Procesa_grid()
    End Sub

    Private Sub grdGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged
        ' Click and CurrentCellChanged share this handler, so keyboard and mouse moves both
        ' highlight the whole row when the index is valid.
        If Hay_Renglon() Then grdGpo.Select(grdGpo.CurrentRowIndex)
    End Sub

    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        ' A double-click returns a key only while Insert is enabled; in report mode it is a no-op.
        If Hay_Renglon() And tbaPrincipal.Buttons(4).Enabled Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        ' El "*" hace la búsqueda por prefijo sobre los renglones ya cargados.
        strFiltro = ""
        If txtNombre.Text <> "" Then
            ' The text goes through EscapaLike, then "*" is appended and PreparaStr quotes it. If
            ' EscapaLike returns VENTAS, the filter is (aDes LIKE 'VENTAS*').
            strFiltro = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        End If
        davCec.RowFilter = strFiltro
        modStrFiltro = strFiltro
        grdGpo.DataSource = davCec
        ' Se revisa la vista: con Mono, CurrentRowIndex puede quedar en 0 aunque el filtro no deje renglones.
        If davCec.Count > 0 Then
            grdGpo.CurrentRowIndex = 0
            grdGpo.Select(0)
        End If
        lblReg.Text = davCec.Count.ToString
    End Sub

    Private Function Hay_Renglon() As Boolean
        ' This is true only when the index lies within the filtered view: with 4 rows, 0 to 3
        ' pass, and -1 or 4 fail.
        Return grdGpo.CurrentRowIndex >= 0 And grdGpo.CurrentRowIndex < davCec.Count
    End Function

    Private Sub Asigna_campos()
        ' aCve is read from the view row the user selected, and surrounding spaces are trimmed
        ' before the key is returned.
        modClaveCec = davCec(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBD.ConnectionString = modstrcnnBDNom
            cnnBD.Open()
            ' The aliases give the columns the names aCve and aDes, which Procesa_grid and
            ' Asigna_campos use.
            strCec = "SELECT NomCec_Clave AS aCve, NomCec_Nombre AS aDes FROM NomCec ORDER BY NomCec_Clave"
            dapCec.SelectCommand = New SqlCommand(strCec, cnnBD)
            dasCec = New DataSet()
            ' El nombre de la tabla debe ser el MappingName de DataGridTableStyle1.
            dapCec.Fill(dasCec, "grdGpo")
            ' DefaultView replaces the initial empty view, so later filters act on the loaded
            ' table.
            davCec = dasCec.Tables("grdGpo").DefaultView
            grdGpo.DataSource = davCec
            If davCec.Count > 0 Then
                grdGpo.CurrentRowIndex = 0
                grdGpo.Select(0)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally closes the connection even when Fill throws, because a connection opened
            ' before Fill stays open after it.
            dapCec.Dispose()
            cnnBD.Close()
        End Try
        lblReg.Text = davCec.Count.ToString
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value becomes the literal NULL. Procesa_grid never reaches this, since its
        ' argument always ends in "*".
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            ' Quotes are doubled to keep the literal whole: L'E becomes 'L''E'. The trim runs
            ' after the replace.
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

End Class
