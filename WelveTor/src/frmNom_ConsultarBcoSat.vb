Imports System.Data.SqlClient

''' <summary>
''' Búsqueda del catálogo de bancos del SAT (vwNomSatBan). Regresa la clave en mCveSat.
''' </summary>
Public Class frmNom_ConsultarBcoSat
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBD As New SqlConnection
    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    ''' <summary>
    ''' Bound to grdGpo. Its row order and RowFilter decide which record CurrentRowIndex points at,
    ''' so Hay_Renglon and Asigna_campos index this view and not the underlying table.
    ''' </summary>
    Dim davGpo As New DataView
    Dim strGpo As String
    ''' <summary>
    ''' Holds the last RowFilter expression built by Procesa_grid; an empty value shows every row
    ''' loaded at startup.
    ''' </summary>
    Dim strFiltro As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The key is cleared before Exhibe_grid runs, so it stays empty even when the query fails.
    ''' modStrSort is shared module state, so it is reset here.
    ''' </summary>
    Private Sub frmNom_ConsultarBcoSat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cerrar sin elegir deja la clave vacía, que es lo que revisan los llamadores.
        mCveSat = ""
        Exhibe_grid()
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
        modStrSort = ""
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Each case is a position in tbaPrincipal.Buttons, so moving or inserting a toolbar button
        ' changes which action runs. grdGpo_DoubleClick also reads Buttons(4).
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Exhibe todo
                txtNombre.Text = ""
                Procesa_grid()
            Case 4 'Insertar
                ' When no row is current, indexing the view throws. The message is shown and
                ' Me.Close is skipped, so the form stays open.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 6 'Imprimir
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' mTipRep = 1 elige el reporte de bancos.
                    mTipRep = 1
                    modRep = 30
                    ' The report gets the view object as it is filtered right now, not a fresh
                    ' query.
                    modDataView = davGpo
                    Dim frmImp As New frmNom_ImpReportes
                    frmImp.ShowDialog()
                    ' These are set after the report dialog closes, and they must be set before
                    ' Registra_seguridad runs.
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo Sat Bancos."
                    Registra_seguridad()
                Catch ex As Exception
                End Try
                ' This sits outside the Try, so the wait cursor is restored even when the report
                ' throws.
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Each keystroke refilters the rows already in memory; no query goes to the server.
        Procesa_grid()
    End Sub

    Private Sub grdGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged
        ' The handler is also wired to CurrentCellChanged, so moving with the arrow keys
        ' highlights the whole row as a click does. The bounds check keeps Select from pointing
        ' past the last visible row.
        If Hay_Renglon() Then grdGpo.Select(grdGpo.CurrentRowIndex)
    End Sub

    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        ' A double-click inserts only while the Insert button at index 4 is enabled, so both
        ' insert paths follow the same switch.
        If Hay_Renglon() And tbaPrincipal.Buttons(4).Enabled Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        ' El "*" hace la búsqueda por prefijo sobre los renglones ya cargados.
        strFiltro = ""
        If txtNombre.Text <> "" Then
            ' The text goes through EscapaLike and gets a trailing "*", then PreparaStr quotes it.
            ' For example, if EscapaLike returns D'A, the filter becomes (aNom LIKE 'D''A*'). It
            ' filters on aNom, so the view must have that column.
            strFiltro = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        End If
        davGpo.RowFilter = strFiltro
        modStrFiltro = strFiltro
        grdGpo.DataSource = davGpo
        ' Se revisa la vista: con Mono, CurrentRowIndex puede quedar en 0 aunque el filtro no deje renglones.
        If davGpo.Count > 0 Then
            grdGpo.CurrentRowIndex = 0
            grdGpo.Select(0)
        End If
        lblReg.Text = davGpo.Count.ToString
    End Sub

    Private Function Hay_Renglon() As Boolean
        ' This is true only for an index inside the filtered view. With 3 visible rows, indexes 0
        ' to 2 pass, and -1 or 3 fail.
        Return grdGpo.CurrentRowIndex >= 0 And grdGpo.CurrentRowIndex < davGpo.Count
    End Function

    Private Sub Asigna_campos()
        ' aCve is read from the view row, so the key matches the row the user sees after
        ' filtering. Trim drops the surrounding spaces before the key is handed back.
        mCveSat = davGpo(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
    End Sub

    Private Sub Exhibe_grid()
        Try
            ' This runs once, at load. Later searches only filter the rows fetched here.
            cnnBD.ConnectionString = modstrcnnBDNom
            cnnBD.Open()
            strGpo = "SELECT * FROM vwNomSatBan ORDER BY aCve"
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBD)
            dasGpo = New DataSet()
            ' El nombre de la tabla debe ser el MappingName de DataGridTableStyle1.
            dapGpo.Fill(dasGpo, "grdGpo")
            ' DefaultView replaces the empty view created with the field, so the rest of the form
            ' works on the filled table.
            davGpo = dasGpo.Tables("grdGpo").DefaultView
            grdGpo.DataSource = davGpo
            If davGpo.Count > 0 Then
                grdGpo.CurrentRowIndex = 0
                grdGpo.Select(0)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally closes the connection whether Fill succeeded or threw. Fill leaves a
            ' connection open when it was already open before the call.
            dapGpo.Dispose()
            cnnBD.Close()
        End Try
        lblReg.Text = davGpo.Count.ToString
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value gives the literal NULL. Procesa_grid always appends "*", so on that path
        ' this branch is never taken.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            ' Quotes are doubled so the value stays a single string literal: D'A becomes 'D''A'.
            ' Trim runs after the replace and strips only the outer spaces.
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

End Class
