' A form that lists the rows of the vwPrc view in a grid, narrows them by a description prefix as
' the user types, and lets the user pick one row to send back or print. Selecting a row copies its
' aCve and aDes into modClavePro and modDescPro. Proceso_Insertar then loads the matching vwPro
' rows into davCdx, fills each row's aNemp from NomEmp, publishes the view through modDataView,
' sets modSta to 1 and closes. Printing sets modRep and modDataView before showing frmImp, using
' either the filtered grid view or vwPro detail. Exhibe_grid must run first, because the filtering
' and selection code reads the davGpo view it builds.
Imports System.Data.SqlClient
Public Class frmNom_ConsultarFolNomProt
    Inherits System.Windows.Forms.Form
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Three separate connections are used. Each one is given its connection string, opened and
    ''' disposed within a single routine.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomCdx As New SqlConnection

    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim strGpo As String
    Dim davGpo As New DataView
    Dim datGpo As New DataTable

    ''' <summary>
    ''' The Cdx objects hold vwPro rows. davCdx is rebuilt by every call to Carga_NomProt, from
    ''' whatever query strCdx holds at that moment.
    ''' </summary>
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable

    Dim dapEmp As New SqlDataAdapter
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim datEmp As New DataTable
    Dim darEmp As SqlDataReader

    Dim frmImp As New frmNom_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' These are scratch fields shared between routines. strClave carries the key from
    ''' carga_VistaEmp into Leer_Emp2, and bolExisteEmp and strNomEmp carry the lookup result back.
    ''' </summary>
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strClave As String
    Dim strNomEmp As String
    Dim strMsg As String
    Dim bolExisteEmp As Boolean
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim intI As Integer

    Private Sub frmNom_ConsultarFolNomProt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Para ponerle el logotipo a la forma
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        'Para Desbloquear el registro
        modClavePro = ""
        Inicializar_filtros()
        ' Exhibe_grid has to fill dasGpo before carga_Vista can rewrite the aNtab column of the
        ' loaded rows.
        Exhibe_grid()
        carga_Vista()
        Tool_tips()
        modStrSort = ""

        'Cargando al nombre
        txtNombre.Focus()

        'Verificando usuario de lectura
        If modStaRep = 1 Then
            ' Button 4 is the insert button, so read-only users can only browse and print.
            tbaPrincipal.Buttons.Item(4).Enabled = False
        End If
        Verifica_ImprimeTodo()

        ' modSta stays 0 unless Proceso_Insertar completes, which lets the caller tell a selection
        ' apart from a plain close.
        modSta = 0 'para indicar que no se inserto

    End Sub

    'ToolBar
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are identified by their position in the toolbar, so reordering the buttons
        ' changes which action runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'BuscaTodo
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4 'insertar
                Proceso_Insertar()
            Case 6 'imprimir
                Cursor.Current = Cursors.WaitCursor
                strMsg = ""
                Try
                    ' When checked, the output is report 29, built from the vwPro rows for the
                    ' selected aCve. Otherwise it is report 23, built from davGpo with its current
                    ' filter.
                    If chkRep.Checked = True Then
                        strCdx = "SELECT * FROM vwPro WHERE aCve  = @aCve"
                        Carga_NomProt()
                        carga_VistaEmp()
                        modDataView = davCdx
                        ' strMsg only adds the word "Detalle" to the activity text recorded after
                        ' printing.
                        strMsg = "Detalle"
                        modRep = 29
                    Else
                        modRep = 23
                        modDataView = davGpo
                    End If
                    frmImp.ShowDialog()
                    'Registrando en seguridad******************************************************************
                    strTipo = "R"
                    strActividad = "Reporte: Nóminas Prototipo " & strMsg
                    Registra_seguridad()
                Catch ex As Exception

                End Try
                Cursor.Current = Cursors.Default
            Case 8 'imprimir todo
                Cursor.Current = Cursors.WaitCursor
                strMsg = ""
                Try
                    If chkRep.Checked = True Then
                        ' With no @aCve in the query, Carga_NomProt adds no parameter and loads
                        ' every vwPro row.
                        strCdx = "SELECT * FROM vwPro "
                        Carga_NomProt()
                        carga_VistaEmp()
                        modDataView = davCdx
                        strMsg = "Detalle"
                        modRep = 29
                    Else
                        modRep = 23
                        modDataView = davGpo
                    End If
                    frmImp.ShowDialog()
                    'Registrando en seguridad******************************************************************
                    strTipo = "R"
                    strActividad = "Reporte: Todas las Nóminas Prototipo " & strMsg
                    Registra_seguridad()
                Catch ex As Exception

                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' Every keystroke reapplies the filter and resets the grid to its first row.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' CurrentCellChanged is handled as well as Click, so moving with the keyboard also updates
    ''' modClavePro and modDescPro.
    ''' </summary>
    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.Select(grdGpo.CurrentRowIndex)
            Asigna_campos()
        End If
    End Sub
    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        If grdGpo.CurrentRowIndex <> -1 Then
            Proceso_Insertar()
        End If
    End Sub
    Private Sub Proceso_Insertar()
        Try
            Asigna_campos()
            strCdx = "SELECT * FROM vwPro WHERE aCve  = @aCve"
            Carga_NomProt()
            carga_VistaEmp()
            modDataView = davCdx
            modSta = 1 'para indicar que si inserto
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Turns the numeric aTab code into a period name in aNtab; for example, aTab "2" becomes
    ''' "Quincenal". Codes outside 0 to 4 leave aNtab unchanged, and a null aTab makes CStr throw,
    ''' which the inner Catch skips quietly.
    ''' </summary>
    Private Sub carga_Vista()
        If davGpo.Count > 0 Then
            'Abriendo conexion con la base de datos********************************************************************************
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            'datos*****************************************************
            For intI = 0 To davGpo.Count - 1
                Try
                    dr1 = dasGpo.Tables("grdGpo").Rows(intI)
                    Try
                        'Tablas*****************************************************************************************************************
                        strClave = CStr(dr1("aTab"))
                        Select Case strClave
                            Case "0"
                                dr1("aNtab") = "Semanal"
                            Case "1"
                                dr1("aNtab") = "Decenal"
                            Case "2"
                                dr1("aNtab") = "Quincenal"
                            Case "3"
                                dr1("aNtab") = "Mensual"
                            Case "4"
                                dr1("aNtab") = "Anual"
                        End Select
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next
            cnnBDNom.Close()
            cnnBDNom.Dispose()

        End If
    End Sub
    ''' <summary>
    ''' The view is bound again after filtering. The selection moves to row 0 only when the grid has
    ''' a current row, and lblReg shows the count after filtering.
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
    Private Sub Ejecuta_Proceso()
        ''Obteniendo los filtros
        'Campo de descripción
        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFiltro = ""
        ' An empty box clears RowFilter, which shows every row.
        If txtNombre.Text <> "" Then strFiltro = strFilNombre

        'Ejecutando filtro
        davGpo.RowFilter() = strFiltro

        ' The active filter is also published in modStrFiltro.
        modStrFiltro = strFiltro

    End Sub
    ''' <summary>
    ''' Disables the grid together with the search and insert buttons.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdGpo.Enabled = False
        tbaPrincipal.Buttons.Item(2).Enabled = False
        tbaPrincipal.Buttons.Item(4).Enabled = False
    End Sub
    Private Sub Asigna_campos()
        Try
            ' With an empty view, CurrentRowIndex is -1 and indexing throws, so the key falls back
            ' to an empty string.
            modClavePro = davGpo(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
        Catch ex As Exception
            modClavePro = ""
        End Try
        Try
            modDescPro = davGpo(grdGpo.CurrentRowIndex).Item("aDes").ToString.Trim
        Catch ex As Exception
            modDescPro = ""
        End Try

    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(Me.grdGpo, "Doble click en registro para insertar" & vbCr & "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_grid()

        Try
            'Abriendo conexion con la base de datos********************************************************************************
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            'Llenando el Data Set************************************************************************************************
            strGpo = "SELECT * FROM vwPrc "

            'Data y Table
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNom)
            dasGpo = New DataSet()

            ' The grid is bound to the table's DefaultView, so RowFilter and column-click sorting
            ' act on the same view that is displayed. The table stays in use through davGpo after
            ' the Finally block disposes the dataset.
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

            'Muestra mensaje de error y termina ejecución.
        Catch ept As Exception
            MessageBox.Show(ept.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

        ' This runs after the Finally block, so the key of the first row is captured. If the fill
        ' failed, the view is empty and both values become empty strings.
        Asigna_campos()
        lblReg.Text = davGpo.Count.ToString

    End Sub
    ''' <summary>
    ''' The caller must set strCdx before calling. The dataset is cleared first so that repeated
    ''' loads into tblCdx replace rows instead of appending them.
    ''' </summary>
    Private Sub Carga_NomProt()
        Try
            '**********************************************************************************************************************
            'Vaciando el dataset
            dasCdx.Clear()

            'Conectando
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()

            'Data
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNomCdx)
            If strCdx.Contains("@aCve") Then
                ' ParamStr turns an empty key into DBNull, and under default SQL null handling
                ' "aCve = NULL" matches no rows, so the view comes back empty.
                dapCdx.SelectCommand.Parameters.AddWithValue("@aCve", ParamStr(modClavePro))
            End If

            dapCdx.Fill(dasCdx, "tblCdx")

            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView

            'Muestra mensaje de error y termina ejecución.
        Catch ept As Exception
            MessageBox.Show(ept.Message)
            ' The message is shown and the error is then rethrown, so callers skip setting
            ' modDataView, modRep and modSta.
            Throw

        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Runs one NomEmp lookup per loaded row, so three rows mean three queries. Rows whose aEmp is
    ''' null fail in CStr and are skipped by the inner Catch, which leaves aNemp unchanged.
    ''' </summary>
    Private Sub carga_VistaEmp()
        If davCdx.Count > 0 Then
            'Abriendo conexion con la base de datos********************************************************************************
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            'datos*****************************************************
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try

                        strClave = CStr(dr1("aEmp"))

                        'Empresa**********************************************************************************************
                        Leer_Emp2()
                        If bolExisteEmp Then dr1("aNemp") = strNomEmp.Trim
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next
            cnnBDNom.Close()
            cnnBDNom.Dispose()

        End If

    End Sub
    ''' <summary>
    ''' Reads strClave and reports back through bolExisteEmp and strNomEmp. bolExisteEmp is reset on
    ''' every call, so a key that is not found does not reuse the previous row's name.
    ''' </summary>
    Private Sub Leer_Emp2()

        Try

            Try
                'Para saber si existe o no
                bolExisteEmp = False

                'Conectando
                cnnBDNomEmp.ConnectionString = modstrcnnBDNom
                cnnBDNomEmp.Open()

                'Command
                strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @NomEmp_Cve"
                cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
                cmdEmp.Parameters.AddWithValue("@NomEmp_Cve", ParamStr(strClave))

                ''Data
                dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)

                'Data Reader ****************************************************************************************
                darEmp = cmdEmp.ExecuteReader()
                If darEmp.HasRows Then
                    If darEmp.Read Then
                        '   Nombre(aNom)           NomEmp_Nom 
                        '   ApPat(aAPat)           NomEmp_APat
                        '   ApMat(aAMat)           Nom_Emp_AMat
                        Try
                            ' The columns are read by ordinal from SELECT *, so they depend on
                            ' NomEmp's column order. If modVecNom starts with "1", the order is
                            ' columns 4, 5, 3; otherwise it is 3, 4, 5. A null in any of them
                            ' makes GetString throw, so the name becomes "", but the record still
                            ' counts as found.
                            If Mid(modVecNom, 1, 1) = "1" Then
                                strNomEmp = darEmp.GetString(4).Trim & " " & darEmp.GetString(5).Trim & " " & darEmp.GetString(3).Trim
                            Else
                                strNomEmp = darEmp.GetString(3).Trim & " " & darEmp.GetString(4).Trim & " " & darEmp.GetString(5).Trim
                            End If
                        Catch ex As Exception
                            strNomEmp = ""
                        End Try
                        bolExisteEmp = True
                    End If
                End If

            Catch ept As Exception
                MessageBox.Show(ept.Message)
            End Try ' se cierra el tray
        Finally
            'Vaciando....
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try

    End Sub
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub
    ''' <summary>
    ''' A blank value returns the unquoted text NULL. Otherwise quotes are doubled and the value is
    ''' trimmed, so "it's " becomes 'it''s'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        ' ******************************************************************************
        '  Función que limpia las sercuencias ' y devuelve la cadena delimitada por ' *
        ' ******************************************************************************

        If strValor.Trim = "" Then Return "NULL"
        'Limpia caracteres especiales
        strValor = Replace(strValor, "'", "''")

        'Delimita por '
        Return "'" & strValor.Trim & "'"

    End Function
    ''' <summary>
    ''' Used for command parameters instead of building SQL text; for example, "  12 " becomes "12"
    ''' and "   " becomes DBNull.
    ''' </summary>
    Private Function ParamStr(ByVal strValor As String) As Object
        'Valor para parámetro: NULL si está vacío, de otro modo el texto sin espacios
        If strValor.Trim = "" Then Return DBNull.Value
        Return strValor.Trim
    End Function
    Private Sub chkRep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRep.CheckedChanged
        Verifica_ImprimeTodo()
    End Sub
    ''' <summary>
    ''' The print-all button is enabled only while the detail checkbox is checked.
    ''' </summary>
    Private Sub Verifica_ImprimeTodo()
        If chkRep.Checked = True Then
            tbaPrincipal.Buttons.Item(8).Enabled = True
        Else
            tbaPrincipal.Buttons.Item(8).Enabled = False
        End If
    End Sub
End Class
