' Lets the user browse one of four SAT catalog views chosen by mSelCatSat, narrow it by a
' description prefix, print it, or pick a row whose key is handed back in mCveCatSat. On load the
' chosen view is read once into a DataView; after that, typing only changes that view's RowFilter,
' so no further queries run. Picking a row by double click or the toolbar stores the trimmed aCve
' value and closes the form. Printing passes the filtered view and a title to the report form and
' then records the activity. mSelCatSat must be set before the form loads.
Imports System.Data.SqlClient
Public Class frmNom_ConsultarCatalogosSat2
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo()
    Dim cnnBDNom As New SqlConnection
    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim strGpo As String
    Dim davGpo As New DataView
    Dim datGpo As New DataTable
    Dim frmImp As New frmNom_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro, strFilNombre As String

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmNom_ConsultarCatalogosSat2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared before loading so that closing without a selection returns no key left over from
        ' an earlier use.
        mCveCatSat = ""
        Inicializar_filtros()
        Exhibe_grid()
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        If modStaRep = 1 Then
            ' When modStaRep is 1 the select button is disabled, so the form can only be browsed
            ' or printed.
            tbaPrincipal.Buttons(4).Enabled = False
        End If
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Index 2 clears the filter, 4 selects and closes, 6 prints; any other index does nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                Try
                    ' If Asigna_campos throws, the message is shown and the form stays open.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 6
                Cursor.Current = Cursors.WaitCursor
                Try
                    Select Case mSelCatSat
                        Case 1
                            mTitulo = "TIPO DE REGIMEN"
                        Case 2
                            mTitulo = "ESTADOS"
                        Case 3
                            mTitulo = "REGIMEN FISCAL"
                        Case 4
                            mTitulo = "TIPO DE CONTRATO"
                    End Select
                    ' The report receives the DataView itself, so it prints only the rows that
                    ' pass the current name filter.
                    modRep = 75
                    modDataView = davGpo
                    frmImp.ShowDialog()
                    ' These values are set right before Registra_seguridad runs, which happens
                    ' only after the report dialog has closed.
                    strTipo = "R"
                    Select Case mSelCatSat
                        Case 1
                            strActividad = "Reporte: Catálogo Sat Tipo de Régimen."
                        Case 2
                            strActividad = "Reporte: Catálogo Sat Estados."
                        Case 3
                            strActividad = "Reporte: Catálogo Sat Régimen Fiscal."
                        Case 4
                            strActividad = "Reporte: Catálogo Sat Tipo de Contrato."
                    End Select
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Each change of the text re-filters the in-memory view; no database query runs.
        Procesa_grid()
    End Sub

    Private Sub grdGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged
        ' CurrentRowIndex is -1 when the grid has no current row; the check avoids selecting a row
        ' that does not exist.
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

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdGpo.DataSource = davGpo
        ' After the filter changes, the first visible row becomes current and is selected.
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.CurrentRowIndex = 0
            grdGpo.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        ' The text goes through EscapaLike, then gets a trailing * for a prefix match, and is then
        ' quoted by PreparaStr.
        strFilNombre = "(aDes LIKE " + PreparaStr(EscapaLike(txtNombre.Text) + "*") + ")"

        strFiltro = ""
        ' An empty box leaves the filter empty, so every row is shown.
        If txtNombre.Text <> "" Then strFiltro = strFilNombre

        davGpo.RowFilter = strFiltro
        ' The active filter is also copied to modStrFiltro for shared use.
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdGpo.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' The grid is bound to davGpo, so its current row index points to the same row in the
        ' view, including under sorting and filtering.
        mCveCatSat = davGpo(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' Only the states view is ordered, by aOrd; the other three keep the order the server
            ' returns.
            Select Case mSelCatSat
                Case 1
                    strGpo = "SELECT * FROM vwNomSatTipReg "
                Case 2
                    strGpo = "SELECT * FROM vwNomSatEntFed ORDER BY aOrd"
                Case 3
                    strGpo = "SELECT * FROM vwNomSatRegFis "
                Case 4
                    strGpo = "SELECT * FROM vwNomSatTipCto "
            End Select
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNom)
            dasGpo = New DataSet()
            ' Fill loads every row of the view into a table named "grdGpo"; the grid and the
            ' filter work on this copy.
            dapGpo.Fill(dasGpo, "grdGpo")
            datGpo = dasGpo.Tables("grdGpo")
            If Not dasGpo Is Nothing Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("grdGpo").DefaultView
                grdGpo.DataSource = davGpo
                If grdGpo.CurrentRowIndex <> -1 Then
                    grdGpo.CurrentRowIndex = 0
                    grdGpo.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This cleanup runs whether or not loading succeeded; later filtering uses only the
            ' in-memory view.
            dapGpo.Dispose()            'Libera recursos 
            dasGpo.Dispose()
            cnnBDNom.Close()            'Cierra la conexion 
            cnnBDNom.Dispose()          'Libera recursos 
        End Try
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            ' A blank value becomes the unquoted word NULL. Here the input always ends in *, so
            ' this branch is not reached.
            Return "NULL"
        Else
            'Inserta invertidos en apostrofe
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim() & "'"
        End If
    End Function

End Class
