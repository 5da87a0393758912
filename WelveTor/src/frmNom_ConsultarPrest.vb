' Shows the loan records of one employee, whose key comes from modClaveEmp, in a grid. The user
' can narrow the list by name and by classification, department, position and group keys, and the
' chosen row's keys are handed back through module variables. On load, Exhibe_Prestamos fills
' dasCdx from the vwCxc view, and Cargar_Vista writes each row's employee name and concept
' description into it. Every later filter change goes through Procesa_grid, which rebuilds the
' RowFilter on the same davCdx view the grid is bound to. Most routines pass data through shared
' fields (key strings, name strings, bolExiste flags) rather than parameters, so a Leer_ routine
' needs its key field set before it is called.
Option Explicit On

Imports System.Data.SqlClient
Public Class frmNom_ConsultarPrest
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' The same report form instance is shown on each print, after modRep and modDataView have been
    ''' set.
    ''' </summary>
    Dim frmImp As New frmNom_ImpReportes
    ''' <summary>
    ''' One connection per lookup. Each routine sets its ConnectionString, opens it and disposes it,
    ''' so two lookups in the same loop (Leer_Emp and Leer_Con in Cargar_Vista) never share one.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNom2 As New SqlConnection
    Dim cnnBDNomCla As New SqlConnection
    Dim cnnBDNomDep As New SqlConnection
    Dim cnnBDNomFol As New SqlConnection
    Dim cnnBDNomPue As New SqlConnection
    Dim cnnBDNomCon As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomGpo As New SqlConnection
    Dim cnnBDNomFolio As New SqlConnection
    Dim dapFol As New SqlDataAdapter
    Dim cmdFol As New SqlCommand
    Dim darFol As SqlDataReader
    Dim dasFol As New DataSet
    Dim strFol As String
    Dim dapCla As New SqlDataAdapter
    Dim cmdCla As New SqlCommand
    Dim darCla As SqlDataReader
    Dim dasCla As New DataSet
    Dim strCla As String
    Dim dapPue As New SqlDataAdapter
    Dim dasPue As New DataSet
    Dim cmdPue As New SqlCommand
    Dim strPue As String
    Dim davPue As New DataView
    Dim darPue As SqlDataReader
    Dim datPue As New DataTable
    Dim dapDep As New SqlDataAdapter
    Dim dasDep As New DataSet
    Dim cmdDep As New SqlCommand
    Dim strDep As String
    Dim davDep As New DataView
    Dim darDep As SqlDataReader
    Dim datDep As New DataTable
    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim strGpo As String
    Dim davGpo As New DataView
    Dim darGpo As SqlDataReader
    Dim datGpo As New DataTable
    Dim dapCon As New SqlDataAdapter
    Dim cmdCon As New SqlCommand
    Dim darCon As SqlDataReader
    Dim dasCon As New DataSet
    Dim strCon As String
    Dim dapEmp As New SqlDataAdapter
    Dim darEmp As SqlDataReader
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim datEmp As New DataTable
    Dim dapCdx As New SqlDataAdapter
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader
    Dim dasCdx As New DataSet
    Dim strCdx As String
    Dim datCdx As New DataTable
    Dim davCdx As New DataView
    Dim dapCdx2 As New SqlDataAdapter
    Dim cmdCdx2 As New SqlCommand
    Dim darCdx2 As SqlDataReader
    Dim dasCdx2 As New DataSet
    Dim strCdx2 As String
    Dim datCdx2 As New DataTable
    Dim davCdx2 As New DataView
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    'Declaraciones de número de folio
    Dim cmdFolio As New System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' Stored-procedure call that Genera_folio runs as-is. ExecuteScalar takes its first returned
    ''' value as the new folio.
    ''' </summary>
    Dim strIncFolio As String = "EXEC dbo.sp_FolNom "
    Dim strFolio As String
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim bolExisteGpo As Boolean
    Dim bolExisteFol As Boolean
    Dim bolExisteNom As Boolean
    Dim bolExisteEmp As Boolean
    Dim bolExisteCon As Boolean
    Dim bolExisteCla As Boolean
    Dim bolExisteDep As Boolean
    Dim bolExistePue As Boolean
    ''' <summary>
    ''' True while filters are reset during load, so the TextChanged handlers return at once instead
    ''' of validating or filtering before any data exists.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim intMensaje As Integer
    Dim Respuesta
    Dim bolError As Boolean
    Dim strTemporal As String
    ''' <summary>
    ''' Has 11 slots (indexes 0 to 10), and Msg_Error fills 0 to 7.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim intFolio As Integer
    Dim strClaveIns As String = ""
    ''' <summary>
    ''' Key of the parameter record that Leer_Folio reads from NomPrm.
    ''' </summary>
    Dim strClavePrm As String = "0001"
    Dim decCan As Decimal = 0
    ' Declaraciones para el reporte
    Dim strFec1 As String
    Dim strFec2 As String
    Dim strMsg As String
    ''' <summary>
    ''' Last RowFilter built by Ejecuta_Proceso. The print path reuses it for the detail view.
    ''' </summary>
    Dim strFiltro As String
    Dim strCveEmp As String
    Dim strNomEmp As String
    Dim strCveTip As String
    Dim strCvePos As String
    Dim strNomPos As String
    Dim strCveGpo As String
    Dim strNombre As String
    Dim strPaterno As String
    Dim strMaterno As String
    Dim strCvePue As String
    Dim strNomCla As String
    Dim strNomPue As String
    Dim strNomDep As String
    Dim strNomGpo As String
    Dim strFilCla As String
    Dim strFilDep As String
    Dim strFilPue As String
    Dim strFilNom As String
    Dim strFilTip As String
    Dim strFilGpo As String
    Dim strFilNombre As String
    Dim claRegSeg As New claseRegistraSeguridad

    Private Sub frmNom_ConsultarPrest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Carga la imagen del logotipo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo()

        modClaveGpo = ""
        Msg_Error()
        ' Filters are cleared with bLoad set, so the TextChanged handlers skip their lookups and
        ' Procesa_grid before the loans are loaded.
        bLoad = True
        Inicializar_filtros()
        bLoad = False
        Exhibe_Prestamos()
        ' Sorting by employee and then by loan key fixes the grid order. Asigna_campos relies on
        ' grid row indexes matching this view.
        davCdx.Sort = "aEmp, aCve"
        ' Runs before any RowFilter is set, so the view's count equals the table's row count and
        ' Cargar_Vista visits every row.
        Cargar_Vista()
        txtNombre.Focus()
        If modStaRep = 1 Then
            tbaPrincipal.Buttons.Item(2).Enabled = False
        End If

    End Sub

    Private Sub frmNom_ConsultarPrest_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

#Region " BARRA DE TAREAS "

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Dispatches by the clicked button's position in the Buttons collection, so reordering the
        ' toolbar changes which action runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Exhibir todo
                ' Clearing each box fires its TextChanged handler, which already regrids. The
                ' final Procesa_grid also covers the case where no box changed.
                Inicializar_filtros()
                Procesa_grid()

            Case 4 ' Insertar
                Try
                    ' Throws when no row is current (CurrentRowIndex -1). The Catch then shows the
                    ' error and the form stays open.
                    Asigna_campos()
                    Me.Close()
                Catch Ex As Exception
                    MessageBox.Show(Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 6 ' Imprimir

                Cursor.Current = Cursors.WaitCursor

                modStaRei = ""
                strMsg = ""

                modMsg = ""

                modMsg = ""

                ' Builds a readable list of the active filters for the report and the log, e.g.
                ' txtCla 001 and txtNombre Juan give ",  CLA 001,  Juan".
                If Not txtCla.Text = "" Then
                    modMsg = modMsg & ",  CLA " & txtCla.Text
                End If
                If Not txtDep.Text = "" Then
                    modMsg = modMsg & ",  DEP " & txtDep.Text
                End If
                If Not txtPue.Text = "" Then
                    modMsg = modMsg & ",  PUE " & txtPue.Text
                End If
                If Not txtNombre.Text = "" Then
                    modMsg = modMsg & ",  " & txtNombre.Text.Trim
                End If

                ' Cut to 200 characters before it becomes part of the logged activity text.
                strMsg = Mid(modMsg, 1, 200)

                If chkRep.Checked Then

                    ' Report 22 is the detail layout fed by the vwCdx rows; 64 below is the
                    ' summary fed by the on-screen view.
                    modRep = 22

                    Exhibe_Prestamos2()
                    ' Sorted like the grid, with aFec as a third key.
                    davCdx2.Sort = "aEmp, aCve, aFec"

                    ' Runs before the filter is applied on the detail view, so every row gets its
                    ' aNemp first, which is the column the name filter matches against.
                    Cargar_Vista2()

                    ' Refreshes the on-screen grid, which stays bound to davCdx, and gives the
                    ' report the grid's filters.
                    Procesa_grid()
                    davCdx2.RowFilter = strFiltro

                    modDataView = davCdx2

                Else

                    modRep = 64

                    ' The summary prints exactly the rows the grid shows, since davCdx already
                    ' carries the current filter and sort.
                    modDataView = davCdx

                End If

                ' Modal, so the log entry below is written only after the report form closes.
                frmImp.ShowDialog()
                Cursor.Current = Cursors.Default

                ' Sets the type and text used by the Registra_seguridad call that follows, with
                ' the detail or summary label chosen by chkRep.
                strTipo = "R"
                If chkRep.Checked Then
                    strActividad = "Reporte: Préstamos detalle " & strMsg
                Else
                    strActividad = "Reporte: Préstamos Resúmen " & strMsg
                End If
                Registra_seguridad()

        End Select

    End Sub

#End Region

#Region " LECTURAS "

    Private Sub txtCla_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged

        ' Skipped while the filters are reset at load.
        If bLoad = True Then Exit Sub

        ' Only a complete key is checked against NomCla; shorter text just narrows the grid as a
        ' prefix.
        If Len(txtCla.Text) = txtCla.MaxLength Then

            strCveCla = txtCla.Text

            ' The connection is opened here and Leer_Cla only uses it, so the Finally closes it
            ' even if the lookup throws.
            cnnBDNomCla.ConnectionString = modstrcnnBDNom
            cnnBDNomCla.Open()

            Try
                Leer_Cla()
            Finally
                cnnBDNomCla.Close()
                cnnBDNomCla.Dispose()
            End Try

            ' On an unknown key the grid is left as it was and focus stays in the box.
            If bolExisteCla = False Then
                Beep()
                ErrorProv.SetError(txtCla, "No existe la clasificación")
                txtCla.Focus()
                Exit Sub
            End If

            ErrorProv.SetError(txtCla, "")

            ' A valid key moves the user on to the department field.
            txtDep.Focus()

        End If

        ' Reached for partial keys and for valid full keys, so the grid narrows as the user types.
        Procesa_grid()

    End Sub

    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            ' Len returns a number, with nonzero counting as True, so an empty box only keeps
            ' focus.
            If Len(txtCla.Text) Then
                ' Left-pads to three digits, e.g. 7 becomes 007. The change fires TextChanged,
                ' which runs the lookup once the text reaches MaxLength.
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            Else
                txtCla.Focus()
            End If

        End If

    End Sub

    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress

        ' Enter, Tab and Escape are swallowed so they insert nothing; KeyDown and KeyUp handle
        ' navigation with them.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then

            e.Handled = True

        Else

            ' Digits and control keys such as Backspace pass through; every other character is
            ' discarded.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            Else

                e.Handled = True

            End If

        End If

    End Sub

    Private Sub txtDep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged

        If bLoad = True Then Exit Sub

        ' Same flow as txtCla_TextChanged, checked against NomDep, with a valid key moving on to
        ' txtPue.
        If Len(txtDep.Text) = txtDep.MaxLength Then

            strCveDep = txtDep.Text

            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()

            Leer_Dep()

            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()

            If bolExisteDep = False Then
                Beep()
                ErrorProv.SetError(txtDep, "No existe el departamento")
                txtDep.Focus()
                Exit Sub
            End If

            ErrorProv.SetError(txtDep, "")

            txtPue.Focus()

        End If

        Procesa_grid()

    End Sub

    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            If Len(txtDep.Text) Then
                txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
            Else
                txtDep.Focus()
            End If

        End If

    End Sub

    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then

            e.Handled = True

        Else

            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else

                e.Handled = True

            End If

        End If

    End Sub

    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp

        ' Escape or Up steps back to the classification field.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then

            txtCla.Focus()

        End If

    End Sub

    Private Sub txtPue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged

        If bLoad = True Then Exit Sub

        ' Same flow against NomPue; a valid position moves focus to txtNombre.
        If Len(txtPue.Text) = txtPue.MaxLength Then

            strCvePue = txtPue.Text

            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()

            Leer_Pue()

            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()

            If bolExistePue = False Then
                Beep()
                ErrorProv.SetError(txtPue, "No existe el puesto")
                txtPue.Focus()
                Exit Sub
            End If

            ErrorProv.SetError(txtPue, "")

            txtNombre.Focus()

        End If

        Procesa_grid()
    End Sub

    Private Sub txtPue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            If Len(txtPue.Text) Then
                txtPue.Text = StrDup(3 - Len(txtPue.Text), "0") & txtPue.Text
            Else
                txtPue.Focus()
            End If

        End If

    End Sub

    Private Sub txtPue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then

            e.Handled = True

        Else

            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else

                e.Handled = True

            End If

        End If

    End Sub

    Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp

        ' Escape or Up steps back to the department field.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then

            txtDep.Focus()

        End If

    End Sub

    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged

        If bLoad = True Then Exit Sub

        ' Same flow against NomGpo; a valid group moves focus to txtNombre.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then

            strCveGpo = txtGpo.Text

            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()

            Leer_Gpo()

            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()

            If bolExisteGpo = False Then
                Beep()
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                txtGpo.Focus()
                Exit Sub
            End If

            ErrorProv.SetError(txtGpo, "")

            txtNombre.Focus()

        End If

        Procesa_grid()
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            If Len(txtGpo.Text) Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            Else
                txtGpo.Focus()
            End If

        End If

    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then

            e.Handled = True

        Else

            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else

                e.Handled = True

            End If

        End If

    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp

        ' Escape or Up steps back to the position field.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then

            txtPue.Focus()

        End If

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        If bLoad = True Then Exit Sub

        ' Every keystroke refilters. The name filter matches aNemp, which Cargar_Vista filled at
        ' load.
        Procesa_grid()

    End Sub

#End Region

#Region " CONSULTAS "

    ''' <summary>
    ''' Opens the classification lookup modally, which hands its pick back through modClaveCla.
    ''' Writing the pick into txtCla fires txtCla_TextChanged, which validates it and filters.
    ''' </summary>
    Private Sub mnuConCla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCla.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmFor As New frmNom_ConsultarClasif
        frmFor.ShowDialog()

        If modClaveCla = "" Then

            txtCla.Focus()

        Else

            txtCla.Text = modClaveCla

        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same pattern for departments, through modClaveDep and txtDep.
    ''' </summary>
    Private Sub mnuConDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDep.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmFor As New frmNom_ConsultarDeptos
        frmFor.ShowDialog()

        If modClaveDep = "" Then

            txtDep.Focus()

        Else

            txtDep.Text = modClaveDep

        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same pattern for positions, through modClavePue and txtPue.
    ''' </summary>
    Private Sub mnuConPue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPue.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmFor As New frmNom_ConsultarPuestos
        frmFor.ShowDialog()

        If modClavePue = "" Then

            txtPue.Focus()

        Else

            txtPue.Text = modClavePue

        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Same pattern for groups, through modClaveGpo and txtGpo.
    ''' </summary>
    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmCon As New frmNom_ConsultarGrupos
        frmCon.ShowDialog()

        If modClaveGpo = "" Then

            txtGpo.Focus()

        Else

            txtGpo.Text = modClaveGpo

        End If

        Cursor.Current = Cursors.Default

    End Sub

#End Region

    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Procesa_grid()

    End Sub

    ''' <summary>
    ''' Returns the chosen loan to the caller through modClaveNom (aCve) and modClavePos (aPos). The
    ''' grid is bound to davCdx, so its current row index points into the same sorted and filtered
    ''' view.
    ''' </summary>
    Private Sub Asigna_campos()

        modClaveNom = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim
        modClavePos = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos").ToString.Trim

    End Sub

    ''' <summary>
    ''' Also handles CurrentCellChanged, so keyboard movement highlights the whole row rather than
    ''' one cell.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.CurrentCellChanged
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        ' -1 means there is no current row (empty grid), so nothing is returned and the form stays
        ' open.
        If grdCdx.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Fills the two display columns aNemp and aNpos of each loan row, running one NomEmp query and
    ''' one NomCon query per row, each on its own connection.
    ''' </summary>
    Private Sub Cargar_Vista()

        If davCdx.Count > 0 Then

            For intI = 0 To davCdx.Count - 1

                ' A failing row is skipped so the rest still get their names, e.g. a null aEmp
                ' can't be assigned to a String.
                Try

                    ' Rows are taken from the table by position. Because no filter is set when
                    ' this runs, positions 0 to Count-1 cover the whole table.
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                    ' NOMBRE DEL EMPLEADO

                    strCveEmp = dr1.Item("aEmp")
                    strNomEmp = ""

                    Leer_Emp()
                    Try
                        ' The first character of modVecNom picks the name order. "1" gives
                        ' paternal, maternal, then given name; anything else, including an empty
                        ' modVecNom, puts the given name first.
                        If Mid(modVecNom, 1, 1) = "1" Then
                            strNomEmp = strPaterno.Trim & " " & strMaterno.Trim & " " & strNombre.Trim
                        Else
                            strNomEmp = strNombre.Trim & " " & strPaterno.Trim & " " & strMaterno.Trim
                        End If
                    Catch Ex As Exception
                        strNomEmp = ""
                    End Try

                    ' Writing into the row changes the DefaultView behind the grid. This column is
                    ' what the name filter in Ejecuta_Proceso matches.
                    dr1.Item("aNemp") = strNomEmp

                    ' Loan type and position are the key pair Leer_Con looks up in NomCon.
                    strCveTip = dr1.Item("aTip")
                    strCvePos = dr1.Item("aPos")

                    ' NOMBRE DEL CONCEPTO

                    Leer_Con()

                    ' Left blank when no NomCon row matches.
                    dr1.Item("aNpos") = strNomPos

                Catch Ex As Exception

                End Try

            Next

        End If

    End Sub

    ''' <summary>
    ''' Same fill as Cargar_Vista, applied to the detail rows in dasCdx2, which only the printed
    ''' detail report uses.
    ''' </summary>
    Private Sub Cargar_Vista2()

        If davCdx2.Count > 0 Then

            For intI = 0 To davCdx2.Count - 1

                Try

                    dr1 = dasCdx2.Tables("tblCdx2").Rows(intI)

                    ' NOMBRE DEL EMPLEADO

                    strCveEmp = dr1.Item("aEmp")
                    strNomEmp = ""

                    Leer_Emp()
                    Try
                        If Mid(modVecNom, 1, 1) = "1" Then
                            strNomEmp = strPaterno.Trim & " " & strMaterno.Trim & " " & strNombre.Trim
                        Else
                            strNomEmp = strNombre.Trim & " " & strPaterno.Trim & " " & strMaterno.Trim
                        End If
                    Catch Ex As Exception
                        strNomEmp = ""
                    End Try

                    dr1.Item("aNemp") = strNomEmp

                    strCveTip = dr1.Item("aTip")
                    strCvePos = dr1.Item("aPos")

                    ' NOMBRE DEL CONCEPTO

                    Leer_Con()

                    dr1.Item("aNpos") = strNomPos

                Catch Ex As Exception

                End Try

            Next

        End If

    End Sub

    ''' <summary>
    ''' Looks up the concept for strCveTip and strCvePos, leaving its description in strNomPos and
    ''' whether it was found in bolExisteCon. The routine owns its connection from open to dispose.
    ''' </summary>
    Private Sub Leer_Con()

        strNomPos = ""

        Try

            bolExisteCon = False

            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()

            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = @Cve AND NomCon_Pos = @Pos"

            cmdCon = New SqlCommand(strCon, cnnBDNomCon)
            ' Blank keys become DBNull, and "= NULL" matches no row under SQL Server's default
            ' ANSI_NULLS setting, so a blank type or position gives an empty description.
            cmdCon.Parameters.AddWithValue("@Cve", ValorParam(strCveTip))
            cmdCon.Parameters.AddWithValue("@Pos", ValorParam(strCvePos))
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader

            If darCon.HasRows Then
                If darCon.Read Then

                    Try
                        ' Reads column ordinal 4 of SELECT *, so the NomCon column order matters.
                        ' A NULL there throws and is caught as an empty name.
                        strNomPos = darCon.GetString(4).Trim
                    Catch Ex As Exception
                        strNomPos = ""
                    End Try

                    bolExisteCon = True

                End If
            End If

        Catch Ex As Exception

            MessageBox.Show(Ex.Message)

        Finally

            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
            cnnBDNomCon.Close()
            cnnBDNomCon.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Fills strNombre, strPaterno and strMaterno from NomEmp for strCveEmp. They are reset first,
    ''' so a missing employee leaves no names from the previous row.
    ''' </summary>
    Private Sub Leer_Emp()

        strNombre = ""
        strPaterno = ""
        strMaterno = ""

        Try

            bolExisteEmp = False

            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()

            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"

            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", ValorParam(strCveEmp))
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader

            If darEmp.HasRows Then
                If darEmp.Read Then

                    Try
                        ' Ordinals 3, 4 and 5 go to strNombre, strPaterno and strMaterno. Each
                        ' NULL is caught separately, so one missing part doesn't blank the others.
                        strNombre = darEmp.GetString(3).Trim
                    Catch Ex As Exception
                        strNombre = ""
                    End Try

                    Try
                        strPaterno = darEmp.GetString(4).Trim
                    Catch Ex As Exception
                        strPaterno = ""
                    End Try

                    Try
                        strMaterno = darEmp.GetString(5).Trim
                    Catch Ex As Exception
                        strMaterno = ""
                    End Try

                    bolExisteEmp = True

                End If
            End If

        Catch Ex As Exception

            MessageBox.Show(Ex.Message)

        Finally

            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()

        End Try

    End Sub

#Region " LECTURAS "

    ''' <summary>
    ''' Expects cnnBDNomCla to be open already. It closes only its reader and leaves the connection
    ''' to the caller. Sets bolExisteCla, and sets strNomCla from ordinal 1.
    ''' </summary>
    Private Sub Leer_Cla()

        Try

            bolExisteCla = False

            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = @Cve"

            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            cmdCla.Parameters.AddWithValue("@Cve", ValorParam(strCveCla))
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader

            If darCla.HasRows Then
                If darCla.Read Then

                    Try
                        strNomCla = darCla.GetString(1).Trim
                    Catch Ex As Exception
                        strNomCla = ""
                    End Try

                    bolExisteCla = True

                End If
            End If

        Catch Ex As Exception

            MessageBox.Show(Ex.Message)

        Finally

            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Same pattern on cnnBDNomPue, setting bolExistePue and strNomPue from ordinal 1.
    ''' </summary>
    Private Sub Leer_Pue()

        bolExistePue = False

        Try

            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = @Cve"

            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            cmdPue.Parameters.AddWithValue("@Cve", ValorParam(strCvePue))
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader

            If darPue.HasRows Then
                If darPue.Read Then

                    Try
                        strNomPue = darPue.GetString(1).Trim
                    Catch Ex As Exception
                        strNomPue = ""
                    End Try

                    bolExistePue = True

                End If
            End If

        Catch Ex As Exception

            MessageBox.Show(Ex.Message)

        Finally

            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Same pattern on cnnBDNomDep, clearing strNomDep and bolExisteDep before the query.
    ''' </summary>
    Private Sub Leer_Dep()

        strNomDep = ""
        bolExisteDep = False

        Try

            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = @Cve"

            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            cmdDep.Parameters.AddWithValue("@Cve", ValorParam(strCveDep))
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader

            If darDep.HasRows Then
                If darDep.Read Then

                    Try
                        strNomDep = darDep.GetString(1).Trim
                    Catch Ex As Exception
                        strNomDep = ""
                    End Try

                    bolExisteDep = True

                End If
            End If

        Catch Ex As Exception

            MessageBox.Show(Ex.Message)

        Finally

            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Same pattern on cnnBDNomGpo, clearing strNomGpo and bolExisteGpo before the query.
    ''' </summary>
    Private Sub Leer_Gpo()

        strNomGpo = ""
        bolExisteGpo = False

        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = @Cve"

            cmdGpo = New SqlCommand(strGpo, cnnBDNomGpo)
            cmdGpo.Parameters.AddWithValue("@Cve", ValorParam(strCveGpo))
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader

            If darGpo.HasRows Then
                If darGpo.Read Then

                    Try
                        strNomGpo = darGpo.GetString(1).Trim
                    Catch Ex As Exception
                        strNomGpo = ""
                    End Try

                    bolExisteGpo = True

                End If
            End If

        Catch Ex As Exception

            MessageBox.Show(Ex.Message)

        Finally

            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds the filter and rebinds the grid. Moving to row 0 keeps the current row inside the
    ''' filtered view, and the label shows how many rows pass.
    ''' </summary>
    Private Sub Procesa_grid()

        Ejecuta_Proceso()

        grdCdx.DataSource = davCdx

        ' -1 means the filtered view is empty.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(0)
        End If

        lblReg.Text = davCdx.Count.ToString

    End Sub

    Private Sub Ejecuta_Proceso()

        strFiltro = ""

        ' Each box becomes a prefix match, e.g. txtCla 00 gives (aCla LIKE '00*'). The trailing *
        ' keeps PreparaStr from returning NULL even for an empty box.
        strFilNombre = "(aNemp LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilCla = "(aCla LIKE " & PreparaStr(EscapaLike(txtCla.Text) & "*") & ")"
        strFilDep = "(aDep LIKE " & PreparaStr(EscapaLike(txtDep.Text) & "*") & ")"
        strFilPue = "(aPue LIKE " & PreparaStr(EscapaLike(txtPue.Text) & "*") & ")"
        strFilGpo = "(aGpo LIKE " & PreparaStr(EscapaLike(txtGpo.Text) & "*") & ")"

        strFiltro = ""

        ' Only non-empty boxes are joined with AND, in the order name, classification, department,
        ' position, group. E.g. name Ju and department 01 give (aNemp LIKE 'Ju*') AND (aDep LIKE
        ' '01*'). With all boxes empty the filter is empty and every row shows.
        If Not txtNombre.Text = "" Then
            If Not txtNombre.Text = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If

        If Not txtCla.Text = "" Then
            If strFiltro = "" Then
                strFiltro = strFilCla
            Else
                strFiltro = strFiltro & " AND " & strFilCla
            End If
        End If

        If Not txtDep.Text = "" Then
            If strFiltro = "" Then
                strFiltro = strFilDep
            Else
                strFiltro = strFiltro & " AND " & strFilDep
            End If
        End If

        If Not txtPue.Text = "" Then
            If strFiltro = "" Then
                strFiltro = strFilPue
            Else
                strFiltro = strFiltro & " AND " & strFilPue
            End If
        End If

        If Not txtGpo.Text = "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If

        ' Applied to the view the grid is bound to, so the grid reflects it at once.
        davCdx.RowFilter = strFiltro

    End Sub

    ''' <summary>
    ''' Computes the next payroll folio as the value at ordinal 32 of the NomPrm record keyed by
    ''' strClavePrm, plus 1, e.g. 41 gives 42. If that column is NULL or not an Int32 the folio is
    ''' 1, and if no record exists mintFolNom stays 0.
    ''' </summary>
    Private Sub Leer_Folio()

        mintFolNom = 0

        Try

            bolExisteFol = False

            cnnBDNomFol.ConnectionString = modstrcnnBDNom
            cnnBDNomFol.Open()

            strFol = "SELECT * FROM NomPrm WHERE NomPrm_Cve = @Cve"
            cmdFol = New SqlCommand(strFol, cnnBDNomFol)
            cmdFol.Parameters.AddWithValue("@Cve", ValorParam(strClavePrm))

            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDNomFol)

            darFol = cmdFol.ExecuteReader

            If darFol.HasRows Then
                If darFol.Read Then

                    Try
                        mintFolNom = darFol.GetInt32(32) + 1
                    Catch Ex As Exception
                        mintFolNom = 1

                    End Try

                    bolExisteFol = True

                End If
            End If

        Catch Ex As Exception

            MessageBox.Show(Ex.Message)

        Finally

            cmdFol.Dispose()
            dapFol.Dispose()
            darFol.Close()
            cnnBDNomFol.Close()
            cnnBDNomFol.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever statement is in strDatos on a connection it opens and disposes. Errors are
    ''' shown in a message box, not raised.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Calls sp_FolNom and stores its scalar result in intFolio. A failure shows a message and
    ''' leaves intFolio as it was.
    ''' </summary>
    Private Sub Genera_folio()
        Try
            cnnBDNomFolio.ConnectionString = modstrcnnBDNom
            cnnBDNomFolio.Open()

            cmdFolio = New System.Data.SqlClient.SqlCommand(strIncFolio, cnnBDNomFolio)

            intFolio = cmdFolio.ExecuteScalar()

        Catch Ex As Exception
            MessageBox.Show(Ex.Message)
        Finally
            cmdFolio.Dispose()
            cnnBDNomFolio.Close()
            cnnBDNomFolio.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every vwCxc row for the employee in modClaveEmp into a new DataSet and makes davCdx
    ''' that table's DefaultView. Sorting, filtering and the name columns written later therefore
    ''' all act on the rows the grid shows.
    ''' </summary>
    Private Sub Exhibe_Prestamos()

        Try

            ' Empties the previous table, which the old davCdx still points to, so a failed fill
            ' leaves an empty grid rather than stale rows.
            dasCdx.Clear()

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strCdx = "SELECT * FROM vwCxc WHERE aEmp = @Emp"

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)
            ' A blank employee key becomes DBNull, which matches no rows.
            dapCdx.SelectCommand.Parameters.AddWithValue("@Emp", ValorParam(modClaveEmp))
            dasCdx = New DataSet

            dapCdx.Fill(dasCdx, "tblCdx")

            datCdx = dasCdx.Tables("tblCdx")

            If Not dasCdx Is Nothing Then

                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx

                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If

            End If

        Catch Ex As Exception

            MessageBox.Show(Ex.Message)

        Finally

            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()

        End Try

        ' Shows the unfiltered count; Procesa_grid updates it when the filters change.
        lblReg.Text = davCdx.Count.ToString

    End Sub

    ''' <summary>
    ''' Loads the vwCdx rows for the same employee into dasCdx2 for the detail report. This view is
    ''' never bound to the grid.
    ''' </summary>
    Private Sub Exhibe_Prestamos2()

        Try

            dasCdx2.Clear()

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            ' The detailed report takes the same employee as the on-screen list.
            strCdx2 = "SELECT * FROM vwCdx WHERE aEmp = @Emp"

            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDNom)
            dapCdx2.SelectCommand.Parameters.AddWithValue("@Emp", ValorParam(modClaveEmp))
            dasCdx2 = New DataSet

            dapCdx2.Fill(dasCdx2, "tblCdx2")

            datCdx2 = dasCdx2.Tables("tblCdx2")

            If Not dasCdx2 Is Nothing Then

                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView

            End If

        Catch Ex As Exception

            MessageBox.Show(Ex.Message)

        Finally

            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' With bLoad False, each cleared box fires its TextChanged handler and so a regrid; at load,
    ''' bLoad suppresses that. Also removes any error icons left by a failed key lookup.
    ''' </summary>
    Private Sub Inicializar_filtros()

        txtNombre.Text = ""
        txtCla.Text = ""
        txtDep.Text = ""
        txtPue.Text = ""
        txtGpo.Text = ""

        ErrorProv.SetError(txtCla, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtGpo, "")

    End Sub

    Private Sub Msg_Error()

        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"


    End Sub

    ''' <summary>
    ''' Quotes a value for a RowFilter expression, doubling single quotes, e.g. O'R* becomes
    ''' 'O''R*'. A blank value gives the literal NULL. Trim runs after the quotes are doubled, so
    ''' only outer spaces are removed.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, CStr(Chr(39)), "''")
        Return CStr(Chr(39)) & strValor.Trim & CStr(Chr(39))
    End Function

    ''' <summary>
    ''' Turns a key into a SqlCommand parameter value. Nothing or blank becomes DBNull, and anything
    ''' else is trimmed, e.g. " 001 " becomes "001".
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then Return DBNull.Value
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Shows message number intMensaje: 1 asks for a delete confirmation and stores the button
    ''' pressed in Respuesta, 2 warns that the record is related, and other values show nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()

        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select

    End Sub


End Class
