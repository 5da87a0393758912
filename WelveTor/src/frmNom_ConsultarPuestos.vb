Imports System.Data.SqlClient
Public Class frmNom_ConsultarPuestos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared state: Exhibe_grid fills dasGpo and binds davGpo to the grid, and Cargar_Grid then
    ''' rewrites its aBas column. Ejecuta_Proceso filters davGpo, and the print button passes davGpo
    ''' to the report form.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDNom As New SqlConnection
    Private dapGpo As New SqlDataAdapter
    Private dasGpo As New DataSet
    Private cmdGpo As New SqlCommand
    Private strGpo As String
    Private davGpo As New DataView
    Private datGpo As New DataTable
    Private dapPue As New SqlDataAdapter
    Private cmdPue As New SqlCommand
    Private darPue As SqlDataReader
    Private dasPue As New DataSet
    Private strPue As String
    Private frmImp As New frmNom_ImpReportes
    Private dr1, dr2 As DataRow
    Private claRegSeg As New claseRegistraSeguridad
    Private strFiltro As String
    Private strFilNombre As String
    Private strBas As String
    Private strCve As String
    Private strPer As String
    Private intI As Integer

    Public Sub New()
        MyBase.New()
        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent

    End Sub

    ''' <summary>
    ''' The load order matters: the grid is filled first, then Cargar_Grid replaces each aBas code
    ''' with its text. The filter text is cleared earlier so that typing later narrows the full
    ''' list.
    ''' </summary>
    Private Sub frmNom_ConsultarPuestos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Exhibe foto 
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Clearing the returned key first means that closing the form without choosing a row
        ' leaves modClavePue empty.
        modClavePue = ""

        'Pone condiciones de inicio
        Inicializar_filtros()
        Exhibe_grid()
        Cargar_Grid()
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        ' When modStaRep is 1, the select button is disabled, so a row can only be chosen by
        ' double-clicking.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        'Identifica boton presionado
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Botón exhibir todo
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 6 'Botón de impresión de reportes
                Cursor.Current = Cursors.WaitCursor
                Try
                    mTipRep = 0
                    modRep = 2
                    ' The report receives the live view, so it reflects whatever filter and sort
                    ' the user has applied.
                    modDataView = davGpo
                    frmImp.ShowDialog()
                    ' After the report dialog closes, the action is recorded through
                    ' Registra_seguridad with type "R" and a description.
                    strTipo = "R"
                    strActividad = "Reporte: Puestos."
                    Registra_seguridad()
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' This handles both Click and CurrentCellChanged. It highlights the whole current row, and -1
    ''' means the grid has no current row.
    ''' </summary>
    Private Sub grdGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged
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
    ''' Because the grid is rebound to the filtered view, the selection is reset to the first row,
    ''' and the label shows how many rows pass the filter.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdGpo.DataSource = davGpo
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.CurrentRowIndex = 0
            grdGpo.Select(0)
        End If
        lblReg.Text = davGpo.Count.ToString
    End Sub

    Private Sub Cargar_Grid()
        'Abre la conecxión a la base de datos
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()

        ' The loop indexes table rows by the view's count; with no filter set at load, both have
        ' the same number of rows. The empty Catch skips a failing row and goes on to the next
        ' one.
        For intI = 0 To davGpo.Count - 1
            Try
                dr1 = dasGpo.Tables("grdGpo").Rows(intI)
                strCve = CStr(dr1("aCve"))
                strBas = dr1("aBas").ToString
                Leer_Puesto()
                Define_StrPer()
                ' For example, a code of "0" found for the key is written back as "Dias".
                dr1("aBas") = strBas
            Catch ex As Exception
            End Try
        Next
        cnnBDNom.Close()
        cnnBDNom.Dispose()
    End Sub

    ''' <summary>
    ''' Looks up strCve in NomPue and overwrites strBas with the fifth column (ordinal 4). If no row
    ''' matches, strBas keeps the value read from the grid. If the column is not a readable string,
    ''' strBas becomes "".
    ''' </summary>
    Private Sub Leer_Puesto()
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = @Cve"
            cmdPue = New SqlCommand(strPue, cnnBDNom)
            ' A blank or missing key is sent as a database null instead of an empty string.
            If strCve Is Nothing OrElse strCve.Trim = "" Then
                cmdPue.Parameters.AddWithValue("@Cve", DBNull.Value)
            Else
                cmdPue.Parameters.AddWithValue("@Cve", strCve.Trim)
            End If
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNom)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows = True Then
                If darPue.Read Then
                    Try
                        strBas = darPue.GetString(4)
                    Catch ex As Exception
                        strBas = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            'Libera recursos
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Maps the numeric basis code to its text: "0" becomes "Dias" and "1" becomes "Horas". Any
    ''' other value of strBas is left unchanged.
    ''' </summary>
    Private Sub Define_StrPer()
        Select Case strBas
            Case "0"
                strBas = "Dias"
            Case "1"
                strBas = "Horas"
            Case Else
                strPer = ""
        End Select
    End Sub

    Private Sub Ejecuta_Proceso()
        ' The pattern is escaped before the trailing wildcard is added. For example, typing Jefe
        ' gives (aDes LIKE 'Jefe*'), which matches descriptions that start with Jefe.
        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFiltro = ""
        ' With an empty text box the filter stays "", so the view shows every row.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        'Crea el filtro solicitado
        davGpo.RowFilter = strFiltro
        ' The filter is also copied to a module-level variable so that other forms can reuse it.
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdGpo.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        'Se regresan valores del grid a pantalla principal
        modClavePue = davGpo(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        'Descripciones de los botones en la barra de herramientas
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Loads vwPue into the table "grdGpo" and binds its DefaultView. Any later RowFilter or column
    ''' sort on davGpo therefore updates the grid directly.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try
            'Abre la conecxión a la base de datos
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            'Define CONSULTA para default del Grid
            strGpo = "SELECT * FROM vwPue "
            'Si la conexión resulto satisfactoria procede a ejecutarla
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNom)

            'Crea instancia del dataset para recibir la consulta
            dasGpo = New DataSet()

            'Llena el DataSet con los datos del adaptador
            dapGpo.Fill(dasGpo, "grdGpo")

            'Datatable con los datos del dataset
            datGpo = dasGpo.Tables("grdGpo")

            If Not dasGpo Is Nothing Then
                'Crea instancia de la vista default
                davGpo = New DataView
                davGpo = dasGpo.Tables("grdGpo").DefaultView
                grdGpo.DataSource = davGpo

                If grdGpo.CurrentRowIndex <> -1 Then
                    grdGpo.CurrentRowIndex = 0
                    grdGpo.Select(0)
                End If

            End If

        Catch ex As Exception
            'No se tienen acceso a los datos
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
        Finally
            'Libera recursos
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

        'Exhibe número de registros 
        lblReg.Text = davGpo.Count.ToString
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    ''' <summary>
    ''' Empty or blank input becomes the literal NULL. Any other input is trimmed, has its single
    ''' quotes doubled, and is wrapped in quotes. For example, O'Neil* becomes 'O''Neil*'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Delimita cadena
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

End Class
