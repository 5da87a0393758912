Option Explicit On 

Imports System.Data.SqlClient
Public Class frmNom_ConsultarCiudades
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

    '************************************************************************************
    Dim cnnBDNom As New SqlConnection     'Connection
    Dim dapCiudades As New SqlDataAdapter 'Data adapter
    Dim dasCiudades As New DataSet        'Dataset
    Dim cmdCiudades As New SqlCommand     'Command
    Dim strCiudades As String             'String para DataAdapter

    Dim davCiudades As New DataView   'DataView

    Dim claRegSeg As New claseRegistraSeguridad

    '************************************************************************************
    Dim intMensaje As Integer  'Mensaje

    '************************************************************************************
    'Variables para ordenar el grid.
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String

    Private Sub frmNom_ConsultarCiudades_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Exhibe el logo.
        claExhibeLogo.clase_ExhibeLogo()

        'Asigna variables publicas a objetos.
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        'Valor inicial clave
        modClaveCiudad = ""

        'Exhibe el grid
        Exhibe_grid()

        'Exhibe los tool tips
        Tool_tips()

        modStrSort = ""


    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        'Selecciona botón.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            ' Indexes follow the button order in tbaPrincipal, where 0 and 2 are separators: 1 is
            ' Insertar, 3 is Imprimir. Reordering the buttons breaks this and Inactivar_campos.
            Case 1
                ' Asigna_campos has no -1 check here. If it throws, a message is shown and
                ' the form stays open.
                Try
                    'Asigna variables publicas a objetos.
                    Asigna_campos()

                    'Cierra la forma.
                    Me.Close()

                Catch ex As Exception
                    'Maneja la exepción.
                    intMensaje = 1
                    Exhibe_mensaje()
                End Try

            Case 3
                Try
                    mRep = 0
                    modRep = 5
                    ' Passes the same view object the grid shows, including any current sort, not
                    ' a copy.
                    modDataView = davCiudades

                    'Exhibe forma de reportes.
                    Dim frm As New frmNom_ImpReportes
                    ' ShowDialog blocks, so the activity is logged only after the report form
                    ' closes and only if nothing threw.
                    frm.ShowDialog()

                    'Registra la actividad.
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de ciudades"
                    Registra_seguridad()

                Catch ex As Exception
                    'Maneja la exepción.
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Handles Click and DoubleClick, so a double click runs this and grdCiudades_DoubleClick; the
    ''' row is selected either way.
    ''' </summary>
    Private Sub grdCiudades_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCiudades.DoubleClick, grdCiudades.Click
        'Selecciona el renglón.
        If grdCiudades.CurrentRowIndex <> -1 Then
            grdCiudades.Select(grdCiudades.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCiudades_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCiudades.DoubleClick
        'Inserta el registro.
        If grdCiudades.CurrentRowIndex <> -1 Then
            'Asigna variables publicas a objetos.
            Asigna_campos()

            'Cierra la forma.
            Me.Close()

        End If

    End Sub

    Private Sub Inactivar_campos()
        'Inactiva los controles.
        grdCiudades.Enabled = False
        tbaPrincipal.Buttons(1).Enabled = False
        tbaPrincipal.Buttons(3).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        'Asigna los campos del grid
        modClaveCiudad = davCiudades(grdCiudades.CurrentRowIndex).Item("aCve").ToString.Trim

    End Sub

    Private Sub Tool_tips()
        '****************************************************************
        'Despliega los tool tips.
        ToolTip1.SetToolTip(grdCiudades, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")

    End Sub

    Private Sub Exhibe_mensaje()
        ' Only values 1 and 2 show a message; any other value shows nothing.
        Select Case intMensaje
            Case 1
                MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select

    End Sub

    Private Sub Exhibe_grid()
        'Se conecta a la base.
        Try
            ' modstrcnnBDNom must be set before this form loads.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            'Exhibe el grid
            strCiudades = "SELECT * FROM vwCiu "
            'Obtiene el DataSet.
            dapCiudades = New SqlDataAdapter(strCiudades, cnnBDNom)
            dasCiudades = New DataSet()
            dapCiudades.Fill(dasCiudades, "tblCiu")

            'Pone la información en el DataSource del DataGrid si existe.
            If dasCiudades IsNot Nothing Then
                grdCiudades.DataSource = dasCiudades.Tables("tblCiu")
                grdCiudades.TableStyles.Add(DataGridTableStyle1)

                ' The grid displays DefaultView, so indexing this view by CurrentRowIndex in
                ' Asigna_campos returns the row shown even after a column sort.
                davCiudades = dasCiudades.Tables("tblCiu").DefaultView

                'Selecciona el primer renglón.
                If grdCiudades.CurrentRowIndex <> -1 Then
                    grdCiudades.CurrentRowIndex = 0
                    grdCiudades.Select(0)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' If Open fails, dapCiudades is still the adapter created with the field, so this
            ' Dispose still runs.
            dapCiudades.Dispose()
            dasCiudades.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' Runs outside the Try, so it also executes when loading failed.
        lblReg.Text = davCiudades.Count.ToString
    End Sub

End Class
