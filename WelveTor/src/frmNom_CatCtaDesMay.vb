Imports System.Data.SqlClient

''' <summary>
''' Catálogo de cuentas contables (CntCat en BDCnt), de la cuenta de mayor a sus subcuentas.
''' Regresa en modClaveCnt la clave con espacios ("1105 0001 0020 0003"), como la cortan los llamadores.
''' </summary>
Public Class frmNom_CatCtaDesMay
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBD As New SqlConnection
    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim davGpo As New DataView
    Dim strGpo As String
    Dim strFiltro As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmNom_CatCtaDesMay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cerrar sin elegir deja la clave vacía, que es lo que revisan los llamadores.
        modClaveCnt = ""
        Exhibe_grid()
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
        modStrSort = ""
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Exhibe todo
                txtNombre.Text = ""
                Procesa_grid()
            Case 4 'Insertar
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub grdGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged
        If Hay_Renglon() Then grdGpo.Select(grdGpo.CurrentRowIndex)
    End Sub

    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        If Hay_Renglon() And tbaPrincipal.Buttons(4).Enabled Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        ' El "*" hace la búsqueda por prefijo sobre los renglones ya cargados.
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & " OR aCve LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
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
        Return grdGpo.CurrentRowIndex >= 0 And grdGpo.CurrentRowIndex < davGpo.Count
    End Function

    Private Sub Asigna_campos()
        modClaveCnt = davGpo(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBD.ConnectionString = modstrcnnBDCnt
            cnnBD.Open()
            strGpo = "SELECT * FROM CntCat ORDER BY CntCat_Clave"
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBD)
            dasGpo = New DataSet()
            ' El nombre de la tabla debe ser el MappingName de DataGridTableStyle1.
            dapGpo.Fill(dasGpo, "grdGpo")
            ' Las columnas se leen por posición (0 clave, 1 nombre), como en el resto del código.
            dasGpo.Tables("grdGpo").Columns(0).ColumnName = "aCve"
            dasGpo.Tables("grdGpo").Columns(1).ColumnName = "aDes"
            davGpo = dasGpo.Tables("grdGpo").DefaultView
            grdGpo.DataSource = davGpo
            If davGpo.Count > 0 Then
                grdGpo.CurrentRowIndex = 0
                grdGpo.Select(0)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            cnnBD.Close()
        End Try
        lblReg.Text = davGpo.Count.ToString
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

End Class
