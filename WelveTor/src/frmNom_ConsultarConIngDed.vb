''' <summary>
''' Lets the user browse payroll concepts (percepciones and deducciones) read from the view vwCon,
''' narrow them by a description prefix and by kind, print the visible list, and pick one to hand
''' back through module-level variables. On load, Exhibe_grid (or Exhibe_grid2 when mCon is 1) fills
''' the dataset, carga_Vista writes readable text into the description columns, and Procesa_grid
''' applies the current filter to davCon and rebinds the grid. Text or combo changes rerun
''' Procesa_grid. Choosing a row by double click or the insert button copies its keys through
''' Asigna_campos and closes the form. davCon is the view shared by the grid, the filter, printing
''' and selection.
''' </summary>
Public Class frmNom_ConsultarConIngDed
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDNom As New SqlClient.SqlConnection
    Dim dapCon As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' dasCon is replaced on each load, and carga_Vista reads its "grdGpo" table rows directly
    ''' rather than going through the view.
    ''' </summary>
    Dim dasCon As New DataSet
    Dim cmdCon As New SqlClient.SqlCommand
    Dim strCon As String
    ''' <summary>
    ''' Replaced by the table's DefaultView on each load, so the new view starts with no row filter
    ''' until Procesa_grid runs again.
    ''' </summary>
    Dim davCon As New DataView
    Dim datCon As New DataTable
    Dim frmImp As New frmNom_ImpReportes
    Dim davCdx As New DataView
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim darCdx As SqlClient.SqlDataReader
    Private dr1, dr2 As DataRow
    Dim intI As Int32
    ''' <summary>
    ''' Scratch holders for one row's code values while carga_Vista translates them into text.
    ''' </summary>
    Private strUniC, strSueC, strHabC, strCveC, strTipC, strModC, strPtuC, strIngC As String
    Dim claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' strFiltro holds the combined RowFilter, and strFilNombre and strFilCon are its two candidate
    ''' parts.
    ''' </summary>
    Private strFiltro, strFilNombre, strFilCon, strMsg As String

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "  ----------  Eventos del Formulario  ----------  "

    Private Sub frmNom_ConsultarConIngDed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared first, so if the form closes without a selection modCvePos stays empty for the
        ' caller.
        modCvePos = ""
        Inicializar_filtros()
        Exhibe_grid()
        ' Must follow the load, because it writes into the freshly filled table before any filter
        ' is applied.
        carga_Vista()
        ' The title set here is replaced by the next Select whenever modSort is 0 or 1.
        Select Case modStaPre
            Case 1
                Me.Text = "Sistema de Nómina - Consultar Prestamos"
            Case 2
                Me.Text = "Sistema de Nómina - Consultar Ahorros"
        End Select
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        ' With modStaRep = 1 the insert button (index 4) is off, but a grid double click still
        ' selects a row.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
        If modHabIngDed = 0 Then
            cmbTab.Enabled = False
        Else
            cmbTab.Enabled = True
        End If
        ' Setting the index can raise SelectedIndexChanged, which runs Procesa_grid; the explicit
        ' call below covers the case where the index did not change.
        cmbTab.SelectedIndex = modSort
        Select Case modSort
            Case 0
                Me.Text = "Sistema  de  Nomina  -  Consultar  Conceptos  (Percepciones)"
            Case 1
                Me.Text = "Sistema  de  Nomina  -  Consultar  Conceptos  (Deducciones)"
        End Select
        Procesa_grid()
        ' With mCon = 1 the data is reloaded by aCve instead of aTip, and the new davCon carries
        ' no filter until the next Procesa_grid.
        If mCon = 1 Then
            Exhibe_grid2()
            carga_Vista()
        End If
    End Sub

#End Region

#Region "  ----------  Eventos del ToolBar y cajas de texto  ----------  "

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are identified by position, so indexes 2, 4 and 6 must match the toolbar layout.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Filtrar
                Cursor.Current = Cursors.WaitCursor
                ' Clearing txtNombre raises TextChanged when it held text; the explicit call still
                ' reapplies the kind filter when it was already empty.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4 ' Insertar
                ' With no current row, CurrentRowIndex is -1 and Asigna_campos throws; the message
                ' is shown and the form stays open.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 6  ' Imprime 
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' Index 2 means both kinds; strMsg goes into the audit text and modMsg is set
                    ' for the report.
                    Select Case cmbTab.SelectedIndex.ToString
                        Case "0"
                            strMsg = "Percepciones"
                            modMsg = "PERCEPCIONES"
                        Case "1"
                            strMsg = "Deducciones"
                            modMsg = "DEDUCCIONES"
                        Case "2"
                            strMsg = "Percepciones y deducciones"
                            modMsg = "PERCEPCIONES Y DEDUCCIONES"
                    End Select
                    ' modDataView receives davCon with its current RowFilter, so the report gets
                    ' only the rows passing the grid's filter.
                    modRep = 12
                    modDataView = davCon
                    frmImp.ShowDialog()
                    ' The audit entry is written only after the report dialog closes; an exception
                    ' before this point skips it.
                    strTipo = "R" 'reporte
                    strActividad = "Reporte: Conceptos " & strMsg & "  "
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub cmbTab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTab.SelectedIndexChanged
        Procesa_grid()
    End Sub

#End Region

#Region "  ----------  Eventos del Grid  ----------  "

    ''' <summary>
    ''' Handles both click and cell change so the whole current row stays highlighted; -1 means the
    ''' grid has no current row.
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

#End Region

#Region "  ----------  Rutinas generales del formulario  ----------  "

    ''' <summary>
    ''' Order matters: filter first, then rebind, then move to the first row and show the count of
    ''' rows that pass the filter.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()

        grdGpo.DataSource = davCon

        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.CurrentRowIndex = 0
            grdGpo.Select(0)
        End If

        lblReg.Text = davCon.Count.ToString
    End Sub

    Private Sub Ejecuta_Proceso()

        ' Prefix match on the description: the escaped text gets a trailing * inside the quotes,
        ' so PreparaStr never sees a blank value here.
        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        ' SelectedIndex is turned into text, so with index 1 and no name the filter is "(aCve =
        ' '1')".
        strFilCon = "(aCve = " & PreparaStr(cmbTab.SelectedIndex) & ")"

        strFiltro = ""

        ' The name part is always built but is used only when text is present.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        ' Index 2 adds no kind condition; with empty text and index 2 the filter is empty and
        ' every row shows.
        If cmbTab.SelectedIndex <> 2 Then
            If strFiltro = "" Then
                strFiltro = strFilCon
            Else
                strFiltro = strFiltro & " AND " & strFilCon
            End If
        End If

        davCon.RowFilter = strFiltro
        modStrFiltro = strFiltro

    End Sub

    Private Sub Inactivar_campos()
        grdGpo.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    ''' <summary>
    ''' Indexes davCon with the grid's current row, which works because the grid is bound to davCon
    ''' and its positions follow that view.
    ''' </summary>
    Private Sub Asigna_campos()
        modCveCon = davCon.Item(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
        modCvePos = davCon.Item(grdGpo.CurrentRowIndex).Item("aPos").ToString.Trim
        modUni = davCon.Item(grdGpo.CurrentRowIndex).Item("aUni").ToString.Trim()
        modHab = davCon.Item(grdGpo.CurrentRowIndex).Item("aHab").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        'Botones en Ejecución
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' modStaPre 1 keeps rows with aTip '1', 2 keeps aTip '2', and any other value loads all; rows
    ''' come ordered by aCve then aPos.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            Select Case modStaPre
                Case 1
                    strCon = "SELECT * FROM vwCon WHERE aTip = " & PreparaStr(1) & " ORDER BY aCve, aPos "
                Case 2
                    strCon = "SELECT * FROM vwCon WHERE aTip = " & PreparaStr(2) & " ORDER BY aCve, aPos "
                Case Else
                    strCon = "SELECT * FROM vwCon ORDER BY aCve, aPos"
            End Select
            dapCon.SelectCommand = New SqlClient.SqlCommand(strCon, cnnBDNom)
            dasCon = New DataSet
            ' The table name "grdGpo" is the key carga_Vista uses to reach the rows.
            dapCon.Fill(dasCon, "grdGpo")
            datCon = dasCon.Tables("grdGpo")

            If Not dasCon Is Nothing Then
                davCon = New DataView
                davCon = dasCon.Tables("grdGpo").DefaultView
                grdGpo.DataSource = davCon

                If grdGpo.CurrentRowIndex <> -1 Then
                    grdGpo.CurrentRowIndex = 0
                    grdGpo.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is closed and disposed on every path, yet carga_Vista still reads
            ' dasCon's table afterwards.
            dapCon.Dispose()
            dasCon.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' Runs even after an error, then showing the count of whatever view davCon held before.
        lblReg.Text = davCon.Count.ToString
    End Sub

    ''' <summary>
    ''' Same as Exhibe_grid except that modStaPre selects by aCve: 1 keeps aCve '0' rows and 2 keeps
    ''' aCve '1' rows.
    ''' </summary>
    Private Sub Exhibe_grid2()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            Select Case modStaPre
                Case 1
                    strCon = "SELECT * FROM vwCon WHERE aCve = " & PreparaStr(0) & " ORDER BY aCve, aPos "
                Case 2
                    strCon = "SELECT * FROM vwCon WHERE aCve = " & PreparaStr(1) & " ORDER BY aCve, aPos "
                Case Else
                    strCon = "SELECT * FROM vwCon ORDER BY aCve, aPos"
            End Select
            dapCon.SelectCommand = New SqlClient.SqlCommand(strCon, cnnBDNom)
            dasCon = New DataSet
            dapCon.Fill(dasCon, "grdGpo")
            datCon = dasCon.Tables("grdGpo")

            If Not dasCon Is Nothing Then
                davCon = New DataView
                davCon = dasCon.Tables("grdGpo").DefaultView
                grdGpo.DataSource = davCon

                If grdGpo.CurrentRowIndex <> -1 Then
                    grdGpo.CurrentRowIndex = 0
                    grdGpo.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCon.Dispose()
            dasCon.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        lblReg.Text = davCon.Count.ToString
    End Sub

    ''' <summary>
    ''' Walks table rows by position up to the view's count; in Form_Load it runs before any filter,
    ''' so both counts match.
    ''' </summary>
    Private Sub carga_Vista()
        If davCon.Count > 0 Then
            For intI = 0 To davCon.Count - 1 Step 1
                ' Each row has its own Try, so a value that cannot become a string skips the rest
                ' of that row silently and the loop continues.
                Try
                    dr1 = dasCon.Tables("grdGpo").Rows(intI)
                    strUniC = dr1.Item("aUni")
                    ' A code outside the listed values leaves its description column unchanged.
                    Select Case strUniC
                        Case "0"
                            dr1.Item("aDuni") = "Dias"
                        Case "1"
                            dr1.Item("aDuni") = "Horas"
                        Case "2"
                            dr1.Item("aDuni") = "Unidad"
                    End Select
                    strSueC = dr1.Item("aSue")
                    Select Case strSueC
                        Case "0"
                            dr1.Item("aDsue") = "Diario"
                        Case "1"
                            dr1.Item("aDsue") = "Integrado"
                    End Select
                    strHabC = dr1.Item("aHab")
                    Select Case strHabC
                        Case "0"
                            dr1.Item("aDhab") = "Cantidad"
                        Case "1"
                            dr1.Item("aDhab") = "Unitario"
                        Case "2"
                            dr1.Item("aDhab") = "Cantidad y Unitario"
                    End Select
                    strCveC = dr1.Item("aCve")
                    Select Case strCveC
                        Case "0"
                            dr1.Item("aDcve") = "PERCEPCIONES"
                        Case "1"
                            dr1.Item("aDcve") = "DEDUCCIONES"
                    End Select
                    strTipC = dr1.Item("aTip")
                    Select Case strTipC
                        Case "0"
                            dr1.Item("aDtip") = "Valor"
                        Case "1"
                            dr1.Item("aDtip") = "Préstamo"
                        Case "2"
                            dr1.Item("aDtip") = "Ahorro"
                    End Select
                    strModC = dr1.Item("aMod")
                    Select Case strModC
                        Case "0"
                            dr1.Item("aDmod") = "No"
                        Case "1"
                            dr1.Item("aDmod") = "Si"
                    End Select

                Catch ex As Exception
                End Try

            Next
        End If
    End Sub

    ''' <summary>
    ''' Clearing the text raises TextChanged, and so Procesa_grid, whenever the box held text.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    ''' <summary>
    ''' Returns an unquoted NULL for blank or whitespace input; otherwise it doubles single quotes
    ''' and wraps the trimmed value, so " a'b " becomes "'a''b'".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        'Inicializando...
        PreparaStr = ""

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"

        End If

    End Function

#End Region

End Class
