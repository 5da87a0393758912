' Lets the user browse the letter templates read from the vwCar view, filter them by description,
' return a chosen key to the caller, print the list, or open a letter document in a word
' processor. Load runs the only database query, in Exhibe_grid. After that, filtering works only
' on the in-memory DataView through RowFilter. The toolbar handler chooses actions by button
' position. Module-level variables such as modClaveRep, modStrFiltro, modDataView and modRep carry
' results to the caller and to the report form.
Imports System.Data.SqlClient
Imports System.IO

Public Class frmNom_ConsultarCartas
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#End Region

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDNom As New SqlConnection
    Private dapGpo As New SqlDataAdapter
    Private dasGpo As New DataSet
    Private cmdGpo As New SqlCommand
    Private strGpo As String
    Private davGpo As New DataView
    Private datGpo As New DataTable
    Private frmImp As New frmNom_ImpReportes
    Private proLoc As New Process
    Private claRegSeg As New claseRegistraSeguridad
    Private strDirSie As String = "\Programas Ejemplo"
    Private strDirUti As String = "\Utilerias Ejemplo\Utilerias de Base de Datos SQL"
    Private strRpt As String
    Private strRep As String
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strPF As String
    Dim strDes As String
    Dim strPathDocNomDes As String
    Dim strPathDocNomFue As String

    Private Sub frmNom_ConsultarCartas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' When the reported architecture is AMD64, the x86 Program Files folder is used. strPF
        ' becomes the base for both the template folder and the utilities folder built below.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        modClaveDep = ""
        Inicializar_filtros()
        Exhibe_grid()

        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        ' A modStaRep of 1 disables the Add button, though a double-click on a row still assigns
        ' the key and closes the form.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Each case matches a button's position in the toolbar, so reordering the buttons changes
        ' which action runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Exhibe Todo
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4 'Agregar
                ' When no row is current, Asigna_campos throws. The exception is shown and the
                ' window stays open.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch expAsi As Exception
                    MessageBox.Show(expAsi.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 6 'Imprimir
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' Report 42 receives davGpo itself, so the printed list follows the current
                    ' filter and sort.
                    modRep = 42
                    modDataView = davGpo
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Cartas."
                    Registra_seguridad()
                Catch expRep As Exception
                End Try
                Cursor.Current = Cursors.Default
            Case 8 'Carta
                ' With no current row, the letter action does nothing, not even the security
                ' record.
                If grdGpo.CurrentRowIndex = -1 Then
                    Exit Select
                End If
                strRpt = davGpo.Item(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
                strDes = davGpo.Item(grdGpo.CurrentRowIndex)("aDes").ToString.Trim
                strRep = "Carta" + strRpt + mDocExt
                strPathDocNomFue = strPF + strDirSie + "\Nomina\Cartas"
                strPathDocNomDes = mPathDocs + "Cartas"

                ' The file name is "Carta" plus the key plus mDocExt. For example, key "12" gives
                ' "Carta12" followed by the extension. When the user's documents folder does not
                ' have it yet, the blank Carta000 of the program folder is copied there under that
                ' name.
                If Dir(strPathDocNomDes + "\" + strRep) = "" Then
                    MessageBox.Show("No existe... Se abre nueva carta " + strRpt, "Nueva Carta", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Try
                        ' If this copy fails, only a message is shown, and the editor is still
                        ' launched with the destination path.
                        FileCopy(strPathDocNomFue + "\Carta000" + mDocExt, strPathDocNomDes + "\" + strRep)
                    Catch expCar As Exception
                        MessageBox.Show("No existe el documento Carta000" + mDocExt, "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If

                Try
                    proLoc = New Process
                    ' With a blank mPathWord, WordPad from the utilities folder is used. Otherwise
                    ' mPathWord is joined straight between strPF and "WinWord.exe", so it needs a
                    ' backslash at both ends; for example "\Office\" gives strPF +
                    ' "\Office\WinWord.exe".
                    If Len(mPathWord.Trim) = 0 Then
                        proLoc.StartInfo.FileName = strPF + strDirUti + "\WordPad.exe"
                    Else
                        proLoc.StartInfo.FileName = strPF + mPathWord.Trim + "WinWord.exe"
                    End If
                    proLoc.StartInfo.Arguments = strPathDocNomDes + "\" + strRep
                    proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proLoc.Start()
                    ' Blocks this form until the editor closes, so the security record below is
                    ' written only after editing ends.
                    proLoc.WaitForExit()
                    proLoc.Close()
                Catch expWrd As Exception
                    MessageBox.Show(expWrd.Message + Chr(13) + "Verifique en parámetros el Path de Word.")
                End Try
                ' Runs whether or not the editor started.
                strTipo = "R"
                strActividad = "Reporte: Carta " + strRpt + " " + strDes.Trim
                Registra_seguridad()
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Handles both events so the whole row is highlighted on a click or on keyboard moves.
    ''' </summary>
    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.CurrentCellChanged, grdGpo.Click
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
    ''' Reapplies the filter, rebinds the grid and moves to the first row of the filtered view
    ''' before updating the count.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdGpo.DataSource = davGpo
        ' The index is -1 when the view is empty, and then the reset is skipped.
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.CurrentRowIndex() = 0
            grdGpo.Select(0)
        End If
        lblReg.Text = davGpo.Count.ToString
    End Sub

    Private Sub Ejecuta_Proceso()
        ' The typed text plus "*" is quoted by PreparaStr, giving a prefix match; a value X
        ' becomes (aDes LIKE 'X*').
        strFilNombre = "(aDes LIKE " + PreparaStr(EscapaLike(txtNombre.Text) + "*") + ")"

        strFiltro = ""

        ' Empty text leaves the filter empty, which shows every row.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        davGpo.RowFilter = strFiltro
        ' The current filter is published so other forms can reuse it.
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdGpo.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' Reads through davGpo, so the grid index refers to the filtered and sorted view rather
        ' than to the table's own order.
        modClaveRep = davGpo.Item(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
        strRpt = modClaveRep
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdGpo, "Clic en registro para seleccionar" + Chr(13) + "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            ' The view must supply the aCve and aDes columns used by the filter and by the key and
            ' description lookups.
            strGpo = "SELECT * FROM vwCar "
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNom)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "grdGpo")
            datGpo = dasGpo.Tables("grdGpo")
            If Not dasGpo Is Nothing Then

                davGpo = New DataView
                ' RowFilter set later applies to this default view, and the grid's column-click
                ' sorting works on it as well.
                davGpo = dasGpo.Tables("grdGpo").DefaultView

                grdGpo.DataSource = davGpo
                If grdGpo.CurrentRowIndex <> -1 Then
                    grdGpo.CurrentRowIndex() = 0
                    grdGpo.Select(0)
                End If
            End If
        Catch expcon As Exception
            MessageBox.Show(expcon.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is closed right after the fill, and later filtering uses the filled
            ' table without reopening it.
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

        ' If the query fails before the view is replaced, davGpo is still the empty view created
        ' with the form, so the count shows 0.
        lblReg.Text = davGpo.Count.ToString
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    ''' <summary>
    ''' Blank or all-space input returns the unquoted word NULL. Otherwise single quotes are
    ''' doubled, the result is trimmed and then wrapped in quotes; for example, O'Neil becomes
    ''' 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor.Trim + "'"
    End Function

End Class
