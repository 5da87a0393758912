' Lists the prototype payroll records from the vwPrc view in a filterable grid and passes the
' chosen one back to the rest of the program through module-level variables. On load the list is
' fetched and each row's aTab code gets a text label; typing in the name box narrows the grid
' through a DataView row filter, and clicking a row copies its key and description to modClavePro
' and modDescPro. Inserting, by double click or the toolbar, loads that key's detail rows from
' vwPro, fills in each employee name from NomEmp, exposes the result as modDataView, sets modSta
' to 1 and closes the form. The print buttons instead hand either the list view or the detail view
' to the report form, and each print is recorded through Registra_seguridad.
Imports System.Data.SqlClient
Imports System.data
Imports System.Data.Sql
Imports System.Object
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO.Directory
Imports System.IO.Path
Imports System.Text.Encoding
Imports System.String


Public Class frmNom_ConsultarFolios
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Each connection is opened, closed and disposed within a single routine, so every routine
    ''' sets ConnectionString again before calling Open on the same field.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomCdx As New SqlConnection
    Dim dapPrc As New SqlDataAdapter
    Dim dasPrc As New DataSet
    Dim cmdPrc As New SqlCommand
    Dim strPrc As String
    Dim davPrc As New DataView
    Dim datPrc As New DataTable

    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    Dim strCveCdx As String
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
    Dim strFiltro As String
    Dim strFilNombre As String

    ''' <summary>
    ''' strClave works as a hidden argument: carga_Vista and carga_VistaEmp write it and Leer_Emp2
    ''' reads it, while bolExisteEmp and strNomEmp carry Leer_Emp2's result back.
    ''' </summary>
    Dim strClave As String
    Dim strNomEmp As String
    Dim strMsg As String
    Dim bolExisteEmp As Boolean
    Dim dr1, dr2 As DataRow

    ''' <summary>
    ''' Both row loops share this counter; they never run inside each other.
    ''' </summary>
    Dim intI As Integer

    Private Sub frmNom_ConsultarFolios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '' Inhibe control de logo y muestra logo de la empresa
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo


        'Limpia macro de la clave
        modClavePro = ""

        Inicializar_filtros()

        ' Expone el grid
        Exhibe_grid()

        ' Must follow Exhibe_grid, because it walks the rows that Exhibe_grid put into dasPrc.
        carga_Vista()

        ' Expone ToolTips
        Tool_tips()
        modStrSort = ""

        txtNombre.Focus()

        ' When modStaRep is 1 the form can only browse and print; the Insert button at index 4 is
        ' disabled.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If

        ' Imprime todas
        Verifica_ImprimeTodo()

        ' modSta stays 0 unless Proceso_Insertar completes, which sets it to 1 just before
        ' closing.
        modSta = 0

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Buttons are matched by their position in the toolbar; an index not listed here does
        ' nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2 ' Exhibe Todo
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default

            Case 4 ' Insertar
                Proceso_Insertar()

            Case 6
                Cursor.Current = Cursors.WaitCursor
                strMsg = ""
                Try
                    ' Checked means the selected key's detail rows from vwPro, with employee
                    ' names, print as report 29; unchecked means report 23 prints davPrc as it is
                    ' currently filtered.
                    If chkRep.Checked = True Then
                        strCdx = "SELECT * FROM vwPro WHERE aCve  = @Cve"
                        strCveCdx = modClavePro
                        Carga_NomProt()
                        carga_VistaEmp()
                        modDataView = davCdx
                        strMsg = "Detalle"
                        modRep = 29
                    Else
                        modRep = 23
                        modDataView = davPrc
                    End If

                    frmImp.ShowDialog()

                    'REGISTRA OPERACION
                    strTipo = "R"
                    strActividad = "Reporte: Nóminas Prototipo " + strMsg
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Cursor.Current = Cursors.Default

            Case 8
                Cursor.Current = Cursors.WaitCursor
                strMsg = ""
                Try
                    If chkRep.Checked = True Then
                        ' With no WHERE clause, the @Cve parameter that Carga_NomProt still adds
                        ' plays no part, and every vwPro row is printed; Verifica_ImprimeTodo
                        ' enables this button only while chkRep is checked.
                        strCdx = "SELECT * FROM vwPro "
                        Carga_NomProt()
                        carga_VistaEmp()
                        modDataView = davCdx
                        strMsg = "Detalle"
                        modRep = 29
                    Else
                        modRep = 23
                        modDataView = davPrc
                    End If

                    frmImp.ShowDialog()

                    'REGISTRA OPERACION
                    strTipo = "R"
                    strActividad = "Reporte: Todas las Nóminas Prototipo " + strMsg
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Cursor.Current = Cursors.Default

        End Select

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Each keystroke reapplies the name filter and resets the selection.
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Also handling CurrentCellChanged keeps modClavePro and modDescPro in step when the row is
    ''' changed with the keyboard, not just the mouse.
    ''' </summary>
    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.CurrentCellChanged, grdGpo.Click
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

    ''' <summary>
    ''' Delivers the highlighted row to the caller: it takes the key, loads that key's detail rows
    ''' with employee names into davCdx, publishes them as modDataView, and closes. modSta becomes 1
    ''' only if nothing before it throws.
    ''' </summary>
    Private Sub Proceso_Insertar()
        'Inserta al bajar

        Try
            Asigna_campos()

            strCdx = "SELECT * FROM vwPro WHERE aCve  = @Cve"
            strCveCdx = modClavePro
            Carga_NomProt()
            carga_VistaEmp()

            modDataView = davCdx

            modSta = 1
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub carga_Vista()

        If davPrc.Count > 0 Then

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            For intI = 0 To davPrc.Count - 1
                Try

                    ' Rows are read from the table by the view's index; at load the view comes
                    ' straight from DefaultView with no filter, so the two line up.
                    dr1 = dasPrc.Tables("grdGpo").Rows(intI)

                    Try
                        ' For example aTab "2" sets aNtab to "Quincenal"; a code outside "0" to
                        ' "4" leaves aNtab as loaded, and a failure on one row is swallowed so the
                        ' loop goes on.
                        strClave = dr1.Item("aTab")
                        'Selecciona tipo 
                        Select Case strClave
                            Case "0"
                                dr1.Item("aNtab") = "Semanal"
                            Case "1"
                                dr1.Item("aNtab") = "Decenal"

                            Case "2"
                                dr1.Item("aNtab") = "Quincenal"

                            Case "3"
                                dr1.Item("aNtab") = "Mensual"

                            Case "4"
                                dr1.Item("aNtab") = "Anual"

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

    Private Sub Procesa_grid()

        Ejecuta_Proceso()

        grdGpo.DataSource = davPrc

        ' After refiltering, the grid moves to the first row only if it still has a current row,
        ' so an empty result selects nothing.
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.CurrentRowIndex = 0
            grdGpo.Select(0)
        End If

        ' Shows the number of rows that pass the filter, not the table total.
        lblReg.Text = davPrc.Count.ToString

    End Sub

    Private Sub Ejecuta_Proceso()

        ' For a typed value v the filter becomes (aDes LIKE 'v*'), where v is what EscapaLike
        ' returns with its single quotes doubled by PreparaStr; the trailing * makes it a prefix
        ' match.
        strFilNombre = "(aDes LIKE " + PreparaStr(EscapaLike(txtNombre.Text) + "*") + ")"

        strFiltro = ""

        ' An empty box clears the filter so all rows show; modStrFiltro keeps the same filter text
        ' for use outside this form.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        davPrc.RowFilter = strFiltro
        modStrFiltro = strFiltro

    End Sub

    Private Sub Inactivar_campos()
        grdGpo.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        Try
            ' CurrentRowIndex indexes the filtered view; with no current row (-1) or an empty view
            ' the lookup throws and the key falls back to "".
            modClavePro = davPrc.Item(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim()
        Catch ex As Exception
            modClavePro = ""
        End Try
        Try
            modDescPro = davPrc.Item(grdGpo.CurrentRowIndex).Item("aDes").ToString.Trim()
        Catch ex As Exception
            modDescPro = ""
        End Try

    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()

        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strPrc = "SELECT * FROM vwPrc "
            dapPrc.SelectCommand = New SqlClient.SqlCommand(strPrc, cnnBDNom)
            dasPrc = New DataSet
            dapPrc.Fill(dasPrc, "grdGpo")
            datPrc = dasPrc.Tables("grdGpo")

            If Not dasPrc Is Nothing Then
                davPrc = New DataView
                ' The view is taken from the freshly filled "grdGpo" table, so a filter set on an
                ' earlier view does not carry over.
                davPrc = dasPrc.Tables("grdGpo").DefaultView
                Me.grdGpo.DataSource = davPrc
                If grdGpo.CurrentRowIndex <> -1 Then
                    grdGpo.CurrentRowIndex = 0
                    grdGpo.Select(0)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPrc.Dispose()
            dasPrc.Dispose()
            Me.cnnBDNom.Close()
            Me.cnnBDNom.Dispose()
        End Try

        ' Runs after the Finally block so the first row's key and description are already set,
        ' letting print and insert work before any click.
        Asigna_campos()
        lblReg.Text = davPrc.Count.ToString

    End Sub

    Private Sub Carga_NomProt()
        Try
            ' Fill adds rows to an existing "tblCdx" table, so clearing first keeps rows from a
            ' previous key out of the new result.
            dasCdx.Clear()
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNomCdx)
            ' ParametroStr turns a blank or Nothing key into DBNull.Value rather than an empty
            ' string.
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", ParametroStr(strCveCdx))
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
    End Sub

    Private Sub carga_VistaEmp()

        If davCdx.Count > 0 Then

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            For intI = 0 To davCdx.Count - 1
                Try

                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                    Try
                        ' Each row does its own NomEmp lookup; a row whose employee is not found
                        ' keeps the aNemp value it was loaded with.
                        strClave = dr1.Item("aEmp")
                        Leer_Emp2()
                        If bolExisteEmp Then
                            dr1.Item("aNemp") = strNomEmp.Trim()
                        End If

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

    Private Sub Leer_Emp2()
        Try

            ' Reset on every call so that a previous row's hit does not mark this key as found.
            bolExisteEmp = False
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", ParametroStr(strClave))
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        ' The first character of modVecNom picks the order: "1" joins columns 4, 5
                        ' and 3, anything else joins 3, 4 and 5, with one space between them. If
                        ' any part fails to read, the name becomes "" but the employee still
                        ' counts as found, so aNemp is set to "".
                        If Mid(modVecNom, 1, 1) = "1" Then
                            strNomEmp = darEmp.GetString(4).Trim + " " + darEmp.GetString(5).Trim + " " + darEmp.GetString(3).Trim
                        Else
                            strNomEmp = darEmp.GetString(3).Trim + " " + darEmp.GetString(4).Trim + " " + darEmp.GetString(5).Trim
                        End If
                    Catch ex As Exception
                        strNomEmp = ""
                    End Try
                    bolExisteEmp = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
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
    ''' Builds a quoted literal for filter text: a blank value gives the word NULL, otherwise single
    ''' quotes are doubled and the result is trimmed and wrapped, so "  x'y " becomes 'x''y'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = strValor.Replace("'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Builds a SqlCommand parameter value: Nothing or a value that is all spaces becomes
    ''' DBNull.Value, and anything else is trimmed.
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    Private Sub chkRep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRep.CheckedChanged
        Verifica_ImprimeTodo()
    End Sub

    ''' <summary>
    ''' Keeps the print-all button (index 8) enabled only while the detail check box is checked. It
    ''' is called on load and on each change of the box.
    ''' </summary>
    Private Sub Verifica_ImprimeTodo()
        If chkRep.Checked = True Then
            tbaPrincipal.Buttons(8).Enabled = True
        Else
            tbaPrincipal.Buttons(8).Enabled = False
        End If
    End Sub

End Class
