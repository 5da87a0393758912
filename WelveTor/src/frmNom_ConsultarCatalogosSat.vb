Imports System.Data.SqlClient

''' <summary>
''' Búsqueda en los catálogos del SAT según mSelCatSat (1 tipo de régimen, 2 estados, 3 régimen fiscal,
''' 4 tipo de contrato). Regresa la clave en mCveCatSat.
''' </summary>
Public Class frmNom_ConsultarCatalogosSat
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBD As New SqlConnection
    Dim dapCatSat As New SqlDataAdapter
    Dim dasCatSat As New DataSet
    ''' <summary>
    ''' This view is bound to grdGpo and replaced in Exhibe_grid. Its order and filter decide which
    ''' row CurrentRowIndex means.
    ''' </summary>
    Dim davCatSat As New DataView
    Dim strCatSat As String
    Dim strFiltro As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The key is cleared before loading, so a failed query still hands back an empty key.
    ''' mSelCatSat must already be set by the caller, because Exhibe_grid reads it during load.
    ''' </summary>
    Private Sub frmNom_ConsultarCatalogosSat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cerrar sin elegir deja la clave vacía, que es lo que revisan los llamadores.
        mCveCatSat = ""
        Exhibe_grid()
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
        modStrSort = ""
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The cases are indexes in tbaPrincipal.Buttons. Index 4 is also checked by
        ' grdGpo_DoubleClick, so both must change together.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Exhibe todo
                txtNombre.Text = ""
                Procesa_grid()
            Case 4 'Insertar
                ' An empty view makes Asigna_campos throw. The error is shown and Close is
                ' skipped, so the user can pick again.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 6 'Imprimir
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' The title follows the same mapping as Exhibe_grid, and Case Else covers 1
                    ' and any other value. For example, mSelCatSat = 5 loads vwNomSatTipReg and
                    ' prints TIPO DE REGIMEN.
                    Select Case mSelCatSat
                        Case 2
                            mTitulo = "ESTADOS"
                        Case 3
                            mTitulo = "REGIMEN FISCAL"
                        Case 4
                            mTitulo = "TIPO DE CONTRATO"
                        Case Else
                            mTitulo = "TIPO DE REGIMEN"
                    End Select
                    ' The same report number serves all four catalogs; only mTitulo and the view
                    ' passed in modDataView tell them apart.
                    modRep = 72
                    modDataView = davCatSat
                    Dim frmImp As New frmNom_ImpReportes
                    frmImp.ShowDialog()
                    strTipo = "R"
                    ' The logged activity carries the trimmed title, for example "Reporte:
                    ' Catálogo Sat ESTADOS.".
                    strActividad = "Reporte: Catálogo Sat " & mTitulo.Trim & "."
                    Registra_seguridad()
                Catch ex As Exception
                End Try
                ' This is outside the Try, so the cursor returns to default even when the report
                ' fails.
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Each change in the search box refilters the rows already loaded; no new query runs.
        Procesa_grid()
    End Sub

    Private Sub grdGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged
        ' This handler also covers CurrentCellChanged, so keyboard moves select the full row. The
        ' bounds check skips selection when the index is outside the filtered view.
        If Hay_Renglon() Then grdGpo.Select(grdGpo.CurrentRowIndex)
    End Sub

    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        ' A double-click does nothing unless the Insert button is enabled.
        If Hay_Renglon() And tbaPrincipal.Buttons(4).Enabled Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        ' El "*" hace la búsqueda por prefijo sobre los renglones ya cargados.
        strFiltro = ""
        If txtNombre.Text <> "" Then
            ' The filter uses aDes, so every catalog view must have that column. With EscapaLike
            ' returning ABC, the result is (aDes LIKE 'ABC*').
            strFiltro = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        End If
        davCatSat.RowFilter = strFiltro
        modStrFiltro = strFiltro
        grdGpo.DataSource = davCatSat
        ' Se revisa la vista: con Mono, CurrentRowIndex puede quedar en 0 aunque el filtro no deje renglones.
        If davCatSat.Count > 0 Then
            grdGpo.CurrentRowIndex = 0
            grdGpo.Select(0)
        End If
        lblReg.Text = davCatSat.Count.ToString
    End Sub

    Private Function Hay_Renglon() As Boolean
        ' The index must fall inside the filtered view: with 2 visible rows, only 0 and 1 pass.
        Return grdGpo.CurrentRowIndex >= 0 And grdGpo.CurrentRowIndex < davCatSat.Count
    End Function

    Private Sub Asigna_campos()
        ' The key is taken from aCve of the view row, so every catalog view must also have that
        ' column.
        mCveCatSat = davCatSat(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBD.ConnectionString = modstrcnnBDNom
            cnnBD.Open()
            ' mSelCatSat picks the view. Only the states query has an ORDER BY, on aOrd. The other
            ' three come back in whatever order the server returns.
            Select Case mSelCatSat
                Case 2
                    strCatSat = "SELECT * FROM vwNomSatEntFed ORDER BY aOrd"
                Case 3
                    strCatSat = "SELECT * FROM vwNomSatRegFis "
                Case 4
                    strCatSat = "SELECT * FROM vwNomSatTipCto "
                Case Else
                    strCatSat = "SELECT * FROM vwNomSatTipReg "
            End Select
            dapCatSat.SelectCommand = New SqlCommand(strCatSat, cnnBD)
            dasCatSat = New DataSet()
            ' El nombre de la tabla debe ser el MappingName de DataGridTableStyle1.
            dapCatSat.Fill(dasCatSat, "grdGpo")
            ' The filled table's DefaultView replaces the empty view created with the field.
            davCatSat = dasCatSat.Tables("grdGpo").DefaultView
            grdGpo.DataSource = davCatSat
            If davCatSat.Count > 0 Then
                grdGpo.CurrentRowIndex = 0
                grdGpo.Select(0)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is closed in Finally because it was opened before Fill, and Fill does
            ' not close a connection it did not open.
            dapCatSat.Dispose()
            cnnBD.Close()
        End Try
        lblReg.Text = davCatSat.Count.ToString
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank input gives the literal NULL. This does not happen from Procesa_grid, which always
        ' appends "*".
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            ' Quotes are doubled so the filter literal is not cut short: O'B becomes 'O''B'.
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

End Class
