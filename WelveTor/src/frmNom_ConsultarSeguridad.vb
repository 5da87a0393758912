Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarSeguridad

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#Region " Declaraciones "
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDNom As New SqlConnection
    Private dapSeg As New SqlDataAdapter
    Private dasSeg As New DataSet
    Private davSeg As New DataView
    Private strSeg As String
    ''' <summary>
    ''' Each cmbTip index maps to the one-letter code compared with aTip. Index 0 maps to an empty
    ''' code and means no type filter, so the combo's item order must match this array.
    ''' </summary>
    Private strTipos() As String = {"", "A", "B", "M", "E", "S", "P", "R"}
#End Region

    Private Sub frmNom_ConsultarSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        dtpIni.Value = Today.AddDays(-30)
        dtpFin.Value = Today
        ' Setting SelectedIndex raises Filtros_Changed before any data is loaded. Procesa_grid
        ' then returns early because davSeg has no table yet.
        cmbTip.SelectedIndex = 0
        Exhibe_grid()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only button index 1 rereads the database. Type and name changes refilter the loaded rows
        ' in memory.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1 'Consultar
                Cursor.Current = Cursors.WaitCursor
                Exhibe_grid()
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub Filtros_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged, txtNombre.TextChanged
        Procesa_grid()
    End Sub

    'Lee la bitácora del período (fecha final incluida); tipo y usuario se filtran en memoria
    Private Sub Exhibe_grid()
        Try
            cnnBDNom = New SqlConnection(modstrcnnBDNom)
            cnnBDNom.Open()
            strSeg = "SELECT NomSeguridad_Fec AS aFec, NomSeguridad_Usu AS aUsu, NomSeguridad_Nom AS aNom, NomSeguridad_Tip AS aTip, NomSeguridad_Act AS aAct " & _
                     "FROM NomSeguridad WHERE NomSeguridad_Fec >= @Fei AND NomSeguridad_Fec < @Fef ORDER BY NomSeguridad_Fec"
            dapSeg.SelectCommand = New SqlCommand(strSeg, cnnBDNom)
            dapSeg.SelectCommand.Parameters.Add("@Fei", SqlDbType.DateTime).Value = dtpIni.Value.Date
            ' The upper bound is exclusive and falls at midnight after the end date, so the whole
            ' end day is included. For example, an end date of 10 May gives Fec < 11 May 00:00.
            dapSeg.SelectCommand.Parameters.Add("@Fef", SqlDbType.DateTime).Value = dtpFin.Value.Date.AddDays(1)
            ' A new DataSet is created on each load, so Fill replaces the earlier rows instead of
            ' appending to them.
            dasSeg = New DataSet
            dapSeg.Fill(dasSeg, "grdSeg")
            davSeg = dasSeg.Tables("grdSeg").DefaultView
            grdSeg.DataSource = davSeg
            Procesa_grid()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapSeg.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Procesa_grid()
        Dim strFiltro As String = ""
        If davSeg.Table Is Nothing Then Exit Sub
        If cmbTip.SelectedIndex > 0 Then strFiltro = "aTip = '" & strTipos(cmbTip.SelectedIndex) & "'"
        If txtNombre.Text.Trim <> "" Then
            If strFiltro <> "" Then strFiltro = strFiltro & " AND "
            ' Quotes are doubled so a name such as O'Neil stays a valid filter literal. The
            ' trailing * makes this a prefix match, so "GAR" matches "GARCIA".
            strFiltro = strFiltro & "aNom LIKE '" & Replace(EscapaLike(txtNombre.Text.Trim), "'", "''") & "*'"
        End If
        davSeg.RowFilter = strFiltro
        ' Shows how many rows remain after the filter.
        lblReg.Text = davSeg.Count.ToString
    End Sub
End Class
