' Loads a per-employee savings summary from vwCd2Sum into a DataView bound to grdCdx, fills each
' row's employee name from NomEmp, and narrows the rows through boxes for classification,
' department, position, group, concept, employee and name. Each box's handler validates a
' full-length code against its catalog table, then Procesa_grid rebuilds the RowFilter through
' Ejecuta_Proceso. Printing hands frmImp, through modDataView and modRep, either that summary view
' or a detail view from vwCd2 filtered the same way plus a date range. The bLoad flag silences the
' change handlers while Load resets the fields, and module-level keys carry values to and from the
' lookup forms and the caller.
Imports System.IO.Directory
Imports System.IO.Path


Public Class frmNom_ConsultarAhorros
    Inherits System.Windows.Forms.Form
    'Pantalla para consultar los ahorros, esta pantalla hace el llamado a
    'las siguientes:
    '- consulta de empleados
    '- consulta de clasifcaciones
    '- consulta de departamentos
    '- consulta de puestos
    '- consulta de grupos
    '- consulta de catalogo de percepciones y deducciones
    'En la consulta de cada catalogo, se regresa un valor
    'que se asigna segun la consulta: empleado, clasificacion, departamento, etc.
#Region "Vbles publicas"
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' A connection below is given modstrcnnBDNom right before it is opened and is closed and
    ''' disposed after use; the field is then set up again the next time it is needed.
    ''' </summary>
    Private cnnBDNom As New SqlClient.SqlConnection
    Private cnnBDNomFec As New SqlClient.SqlConnection
    Private cnnBDNom2 As New SqlClient.SqlConnection
    Private cnnBDNomCla As New SqlClient.SqlConnection
    Private cnnBDNomDep As New SqlClient.SqlConnection
    Private cnnBDNomFol As New SqlClient.SqlConnection
    Private cnnBDNomPue As New SqlClient.SqlConnection
    Private cnnBDNomCon As New SqlClient.SqlConnection
    Private cnnBDNomEmp As New SqlClient.SqlConnection
    Private cnnBDNomGpo As New SqlClient.SqlConnection
    Private cnnBDNomFolio As New SqlClient.SqlConnection
#Region "Folios"
    Private dapFol As New SqlClient.SqlDataAdapter
    Private cmdFol As New SqlClient.SqlCommand
    Private darFol As SqlClient.SqlDataReader
    Private dasFol As New DataSet
    Private strFol As String
#End Region
#Region "Clasificacion"
    Private dapCla As New SqlClient.SqlDataAdapter
    Private cmdCla As New SqlClient.SqlCommand
    Private darCla As SqlClient.SqlDataReader
    Private dasCla As New DataSet
    Private strCla As String
#End Region

#Region "Puestos"
    Private dapPue As New SqlClient.SqlDataAdapter
    Private dasPue As New DataSet
    Private cmdPue As New SqlClient.SqlCommand
    Private strPue As String
    Private davPue As New DataView
    Private darPue As SqlClient.SqlDataReader
    Private datPue As New DataTable
#End Region
#Region "Dep"
    Private dapDep As New SqlClient.SqlDataAdapter
    Private dasDep As New DataSet
    Private cmdDep As New SqlClient.SqlCommand
    Private strDep As String
    Private davDep As New DataView
    Private darDep As SqlClient.SqlDataReader
    Private datDep As New DataTable
#End Region
#Region "Grupos"
    Private dapGpo As New SqlClient.SqlDataAdapter
    Private dasGpo As New DataSet
    Private cmdGpo As New SqlClient.SqlCommand
    Private strGpo As String
    Private davGpo As New DataView
    Private darGpo As SqlClient.SqlDataReader
    Private datGpo As New DataTable
#End Region
#Region "Concepto"
    Private dapCon As New SqlClient.SqlDataAdapter
    Private cmdCon As New SqlClient.SqlCommand
    Private darCon As SqlClient.SqlDataReader
    Private dasCon As New DataSet
    Private strCon As String
#End Region
#Region "Empleados"
    Private dapEmp As New SqlClient.SqlDataAdapter
    Private darEmp As SqlClient.SqlDataReader
    Private dasEmp As New DataSet
    Private cmdEmp As New SqlClient.SqlCommand
    Private strEmp As String
    Private davEmp As New DataView
    Private datEmp As New DataTable
#End Region

#Region "Consulta de ahorros"
    Private dapCdx As New SqlClient.SqlDataAdapter
    Private cmdCdx As New SqlClient.SqlCommand
    Private darCdx As SqlClient.SqlDataReader
    Private dasCdx As New DataSet
    Private strCdx As String
    Private datCdx As New DataTable
    Private davCdx As New DataView
#End Region

#Region "Consulta de ahorros2"
    Private dapCdx2 As New SqlClient.SqlDataAdapter
    Private cmdCdx2 As New SqlClient.SqlCommand
    Private darCdx2 As SqlClient.SqlDataReader
    Private dasCdx2 As New DataSet
    Private strCdx2 As String
    Private datCdx2 As New DataTable
    Private davCdx2 As New DataView
#End Region
#Region "Actualiza datos"
    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    Private strNom As String
    Private cmdNom As New SqlClient.SqlCommand
    Private cmdFolio As New SqlClient.SqlCommand
    Private strIncFolio As String = "EXEC dbo.sp_FolNom "
    Private strFolio As String
#End Region

    ''' <summary>
    ''' Row being filled on each pass of Cargar_Vista or Cargar_Vista2.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow

    Private bolExisteGpo As Boolean
    Private bolExisteFol As Boolean
    Private bolExisteNom As Boolean
    Private bolExisteEmp As Boolean
    Private bolExisteCon As Boolean
    Private bolExisteCla As Boolean
    Private bolExisteDep As Boolean
    Private bolExistePue As Boolean
    ''' <summary>
    ''' Starts True so change events raised while the form is built and while Load resets the
    ''' filters exit early; Load sets it False once the fields hold their starting values.
    ''' </summary>
    Private bLoad As Boolean = True
    Private intMensaje As Integer
    Private Respuesta As Object
    Private bolError As Boolean
    Private strTemporal As String
    ''' <summary>
    ''' Sized for indices 0 to 10; Msg_Error fills 0 to 7.
    ''' </summary>
    Private MsgErr(10) As String
    Private intI As Integer
    Private intJ As Integer
    Private intFolio As Integer
    Private strClaveIns As String = ""
    Private strClavePrm As String = "0001"
    Private decCan As Decimal = 0
    Private strFec1 As String
    Private strFec2 As String
    Private strMsg As String
    Private strFiltro As String
    Private strCveEmp As String
    Private strNomEmp As String
    Private strCveTip As String
    Private strCvePos As String
    Private strNomPos As String
    Private strCveGpo As String
    Private strNombre As String
    Private strPaterno As String
    Private strMaterno As String
    Private strCvePue As String
    Private strNomCla As String
    Private strNomPue As String
    Private strNomDep As String
    Private strNomGpo As String
    Private strFilCla As String
    Private strFilDep As String
    Private strFilPue As String
    Private strFilNom As String
    Private strFilTip As String
    Private strFilGpo As String
    Private strFilNombre As String
    Private strFilEmp As String
    Private strFilFecha As String
    Private datFechaIni As Date
    Private datFechaFin As Date
    Private frmImp As New frmNom_ImpReportes
    Private claRegSeg As New claseRegistraSeguridad

#End Region

    Private Sub frmNom_ConsultarAhorros_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '*** llama la clase para leer el logo bmp
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared so that, unless a row is double-clicked, a caller reading modClavePos after this
        ' form closes finds it empty.
        modClavePos = ""

        Msg_Error()
        ' Inicializar_filtros clears the text boxes and sets the date pickers, which raises
        ' TextChanged and ValueChanged; with bLoad True those handlers return at once instead of
        ' validating or filtering a view that is not loaded yet.
        bLoad = True
        Inicializar_filtros()
        bLoad = False
        Exhibe_Ahorros()
        ' Sorted by employee, then concept key; Cargar_Vista walks table rows by position, so the
        ' sort does not change which rows get names.
        davCdx.Sort = "aEmp, aCve"
        ' Runs before any RowFilter is set, so the view count equals the table row count and every
        ' row receives its aNemp.
        Cargar_Vista()
        ' A caller that preset modClaveEmp opens the form on that employee only, e.g. 00012 gives
        ' the filter (aEmp = '00012'); the next Procesa_grid replaces this filter with one built
        ' from the boxes.
        If Len(modClaveEmp) > 0 Then
            strFiltro = "(aEmp = " & PreparaStr(modClaveEmp) & ")"
            davCdx.RowFilter = strFiltro
        End If

        txtNombre.Focus()

    End Sub
    Private Sub frmNom_ConsultarAhorros_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only button indices 2 and 4 do anything; other buttons fall through.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2  '*** exhibir todo
                ' Here bLoad is False, so clearing each box refilters through its TextChanged
                ' handler; the reload that follows replaces davCdx with a fresh view, which is why
                ' the sort, the names and the filter are all applied again, and Procesa_grid also
                ' rebinds the grid to the new view.
                Inicializar_filtros()
                Exhibe_Ahorros()
                davCdx.Sort = "aEmp, aCve"
                Cargar_Vista()
                Procesa_grid()
            Case 4  '*** imprimir
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                modStaRei = ""
                ' Builds the report heading from the date range plus a tag for each nonempty box,
                ' e.g. a class of 001 and a department of 002 append "  CLA:001  DEP:002".
                modMsg = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
                If txtCla.Text <> "" Then
                    modMsg += "  CLA:" & txtCla.Text
                End If
                If txtDep.Text <> "" Then
                    modMsg += "  DEP:" & txtDep.Text
                End If
                If txtPue.Text <> "" Then
                    modMsg += "  PUE:" & txtPue.Text
                End If
                If txtCve.Text <> "" Then
                    modMsg += "  CON:" & txtCve.Text
                End If
                If txtEmp.Text <> "" Then
                    modMsg += "  EMP:" & txtEmp.Text
                End If
                If txtNombre.Text <> "" Then
                    modMsg += "  " & txtNombre.Text.Trim
                End If

                ' Keeps the first 200 characters for the security log entry written below.
                strMsg = Mid(modMsg, 1, 200)

                ' Checked means the detail report: the detail view is loaded and named here,
                ' Procesa_grid runs first so strFiltro holds the current filters plus the date
                ' range, and only then is that filter put on davCdx2. While chkRep is checked
                ' Procesa_grid leaves davCdx's filter as it was.
                If chkRep.Checked = True Then
                    modRep = 26
                    Exhibe_Ahorros2()
                    davCdx2.Sort = "aEmp, aCve, aFec"
                    Cargar_Vista2()
                    Procesa_grid()
                    davCdx2.RowFilter = strFiltro
                    modDataView = davCdx2
                Else
                    ' Summary report: Procesa_grid refreshes the filter on davCdx, and that same
                    ' view goes to the report form.
                    modRep = 28
                    Procesa_grid()
                    modDataView = davCdx
                End If

                ' frmImp is created once with this form and shown modally, so modDataView and
                ' modRep are read while this code waits.
                frmImp.ShowDialog()
                Windows.Forms.Cursor.Current = Cursors.Default

                ' The log entry is recorded after the report dialog closes, tagged R with the
                ' detail or summary text and the truncated heading.
                strTipo = "R"
                If chkRep.Checked Then
                    strActividad = "Reporte: Ahorros detalle " & strMsg
                Else
                    strActividad = "Reporte: Ahorros Resúmen " & strMsg
                End If
                Registra_seguridad()
        End Select
    End Sub

    Private Sub txtCla_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        ' Only a code as long as MaxLength is checked against NomCla; a shorter entry just filters
        ' by prefix below.
        If Len(txtCla.Text) = txtCla.MaxLength Then
            strCveCla = txtCla.Text
            cnnBDNomCla.ConnectionString = modstrcnnBDNom
            cnnBDNomCla.Open()
            ' The connection is closed and disposed even if Leer_Cla throws.
            Try
                Leer_Cla()
            Finally
                cnnBDNomCla.Close()
                cnnBDNomCla.Dispose()
            End Try

            ' For an unknown code the handler returns before Procesa_grid, so the grid keeps the
            ' previous filter while the error icon shows; a known code clears the icon and moves
            ' on to the department box.
            If bolExisteCla = False Then
                Beep()
                ErrorProv.SetError(Me.txtCla, "No existe la clasificación")
                txtCla.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(Me.txtCla, "")
                txtDep.Focus()
            End If
        End If
        Procesa_grid()
    End Sub
    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCla.Text) = 0 Then
                txtCla.Focus()
            Else
                ' Enter or Down left-pads with zeros to three digits, e.g. 7 becomes 007; the new
                ' text raises TextChanged, which validates it once its length matches MaxLength.
                ' An empty box keeps the focus.
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            End If
        End If
    End Sub
    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        ' Enter, Tab and Escape are swallowed so they add nothing to the text; apart from them
        ' only digits and control keys such as Backspace are accepted.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtDep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        ' Same validation as the class box, against NomDep through Leer_Dep; a valid code sends
        ' focus to the position box.
        If Len(txtDep.Text) = txtDep.MaxLength Then
            strCveDep = txtDep.Text
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            Leer_Dep()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()

            If bolExisteDep = False Then
                Beep()
                ErrorProv.SetError(Me.txtDep, "No existe el departamento")
                txtDep.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(Me.txtDep, "")
                txtPue.Focus()
            End If
        End If
        Procesa_grid()
    End Sub
    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtDep.Text) = 0 Then
                txtDep.Focus()
            Else
                txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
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
        ' Escape or Up steps back to the previous box in the order class, department, position.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCla.Focus()
        End If
    End Sub

    Private Sub txtPue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        ' Validated against NomPue through Leer_Pue; a valid code moves focus to the name box.
        If Len(txtPue.Text) = txtPue.MaxLength Then
            strCvePue = txtPue.Text
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            Leer_Pue()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()

            If bolExistePue = False Then
                Beep()
                ErrorProv.SetError(Me.txtPue, "No existe el puesto")
                txtPue.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(Me.txtPue, "")
                txtNombre.Focus()
            End If
        End If
        Procesa_grid()

    End Sub
    Private Sub txtPue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPue.Text) = 0 Then
                txtPue.Focus()
            Else
                txtPue.Text = StrDup(3 - Len(txtPue.Text), "0") & txtPue.Text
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
        ' Escape or Up returns to the department box.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtDep.Focus()
        End If
    End Sub

    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        ' Validated against NomGpo through Leer_Gpo; a valid code moves on to the concept box.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            strCveGpo = txtGpo.Text
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()
            Leer_Gpo()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()

            If bolExisteGpo = False Then
                Beep()
                ErrorProv.SetError(Me.txtGpo, "No existe el grupo")
                txtGpo.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(Me.txtGpo, "")
                txtCve.Focus()
            End If
        End If
        Procesa_grid()

    End Sub
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) = 0 Then
                txtGpo.Focus()
            Else
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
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
        ' Escape or Up returns to the position box.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtPue.Focus()
        End If
    End Sub
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        If Len(txtCve.Text) = txtCve.MaxLength Then
            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()
            ' Concepts are looked up with type 1 and the typed code as position, so Leer_Con
            ' checks NomCon for NomCon_Cve = 1 and NomCon_Pos equal to the text.
            strCveTip = "1"
            strCvePos = txtCve.Text
            Leer_Con()
            cnnBDNomCon.Close()
            cnnBDNomCon.Dispose()

            If bolExisteCon = False Then
                Beep()
                ErrorProv.SetError(Me.txtCve, "No existe el concepto")
                txtCve.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(Me.txtCve, "")
                txtEmp.Focus()
            End If
        End If
        Procesa_grid()

    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) = 0 Then
                txtCve.Focus()
            Else
                ' Concept codes are padded to two digits, e.g. 5 becomes 05.
                txtCve.Text = StrDup(2 - Len(txtCve.Text), "0") & txtCve.Text
            End If
        End If
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        ' Name filtering has no lookup: each keystroke refilters on the aNemp prefix.
        Procesa_grid()
    End Sub
    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        ' Employee codes are not checked against a table; a full-length code only clears the error
        ' icon and moves to the name box.
        If Len(txtEmp.Text) = txtEmp.MaxLength Then
            ErrorProv.SetError(Me.txtEmp, "")
            txtNombre.Focus()
        End If
        Procesa_grid()
    End Sub
    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) = 0 Then
                txtNombre.Focus()
            Else
                ' Padded to five digits, e.g. 12 becomes 00012; Enter on an empty box moves on to
                ' the name box instead of staying.
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            End If
        End If
    End Sub
    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub mnuConCla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New frmNom_ConsultarClasif
        ' The lookup form is modal and leaves its choice in modClaveCla; an empty value keeps the
        ' focus here, otherwise assigning the text raises TextChanged, which validates the code
        ' and refilters.
        frmLoc.ShowDialog()
        If modClaveCla = "" Then
            txtCla.Focus()
        Else
            txtCla.Text = modClaveCla
        End If
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    Private Sub mnuConDep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New frmNom_ConsultarDeptos
        ' Works as the class lookup, reading modClaveDep.
        frmLoc.ShowDialog()
        If modClaveDep = "" Then
            txtDep.Focus()
        Else
            txtDep.Text = modClaveDep
        End If
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    Private Sub mnuConPue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New frmNom_ConsultarPuestos
        ' Works as the class lookup, reading modClavePue.
        frmLoc.ShowDialog()
        If modClavePue = "" Then
            txtPue.Focus()
        Else
            txtPue.Text = modClavePue
        End If
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    Private Sub mnuConGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New frmNom_ConsultarGrupos
        ' Works as the class lookup, reading modClaveGpo.
        frmLoc.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    Private Sub ConsultarEmpleadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarEmpleadosToolStripMenuItem.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLoc As New frmNom_ConsultarEmps
        ' The employee pick comes back in modClaveEmp; a nonempty value lands in the box and
        ' filters through txtEmp_TextChanged.
        frmLoc.ShowDialog()
        If modClaveEmp = "" Then
            txtEmp.Focus()
        Else
            txtEmp.Text = modClaveEmp
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Module values set for the concept lookup before it opens; its choice returns in
        ' modCvePos.
        modStaRep = 0
        modSort = 1
        modStaPre = 2
        Dim frmLoc As New frmNom_ConsultarConIngDed
        frmLoc.ShowDialog()
        If modCvePos = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modCvePos
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Procesa_grid()
    End Sub
    Private Sub Asigna_campos()
        ' Reads through davCdx rather than the table, so CurrentRowIndex maps to the row as sorted
        ' and filtered on screen; the three keys are left in module-level values for whatever
        ' opened this form.
        modClaveNom = davCdx.Item(grdCdx.CurrentRowIndex).Item("aFol").ToString.Trim

        modClavePos = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos").ToString.Trim
        modClave = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub
    ''' <summary>
    ''' Bound to Click and CurrentCellChanged, so moving by mouse or keyboard highlights the whole
    ''' current row.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.CurrentCellChanged
        If grdCdx.CurrentRowIndex <> -1 Then '*** para seleccionar todo el renglon en donde se esta el cursor
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        ' Double-clicking a row is the selection: its keys are stored and the form closes. An
        ' index of -1 means the grid has no current row.
        If grdCdx.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub
    Private Sub Cargar_Vista()
        ' Nothing to name when the view is empty, and no connection is opened.
        If davCdx.Count <= 0 Then
            Exit Sub
        End If
        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()

        ' Counts rows through the view but takes them from the table by position, which lines up
        ' only while no RowFilter hides rows, so callers run it right after a fresh load. One
        ' NomEmp query runs per row on the already open connection.
        For intI = 0 To davCdx.Count - 1
            ' Each row is wrapped so a failed lookup or assignment skips only that row, which
            ' keeps its previous aNemp.
            Try
                dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                strCveEmp = dr1.Item("aEmp")
                strNomEmp = ""
                Leer_Emp()

                Try
                    ' The first character of modVecNom chooses the order: 1 gives strPaterno
                    ' strMaterno strNombre (P M N), anything else gives strNombre strPaterno
                    ' strMaterno (N P M).
                    If Mid(modVecNom, 1, 1) = "1" Then
                        strNomEmp = strPaterno.Trim & " " & strMaterno.Trim & " " & strNombre.Trim
                    Else
                        strNomEmp = strNombre.Trim & " " & strPaterno.Trim & " " & strMaterno.Trim
                    End If
                Catch ex As Exception
                    strNomEmp = ""
                End Try
                dr1.Item("aNemp") = strNomEmp
            Catch ex As Exception

            End Try

        Next intI
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
    End Sub
    Private Sub Cargar_Vista2()
        If davCdx2.Count <= 0 Then
            Exit Sub
        End If
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()

        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()

        ' Same per-row naming as Cargar_Vista on the detail table, plus a NomCon lookup per row
        ' using that row's aTip and aPos, stored in aNpos; both lookups share the two connections
        ' opened above for the whole loop.
        For intI = 0 To davCdx2.Count - 1
            Try
                dr1 = dasCdx2.Tables("tblCdx2").Rows(intI)
                strCveEmp = dr1.Item("aEmp")
                strNomEmp = ""
                Leer_Emp()

                Try
                    If Mid(modVecNom, 1, 1) = "1" Then
                        strNomEmp = strPaterno.Trim & " " & strMaterno.Trim & " " & strNombre.Trim
                    Else
                        strNomEmp = strNombre.Trim & " " & strPaterno.Trim & " " & strMaterno.Trim
                    End If
                Catch ex As Exception
                    strNomEmp = ""
                End Try
                dr1.Item("aNemp") = strNomEmp

                strCveTip = dr1.Item("aTip")
                strCvePos = dr1.Item("aPos")
                Leer_Con()

                ' strNomPos is reset by Leer_Con, so a row with no matching concept gets a blank
                ' aNpos.
                dr1.Item("aNpos") = strNomPos
            Catch ex As Exception

            End Try

        Next intI
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
    End Sub
    Private Sub Leer_Con()
        ' Reset first so a miss or an error leaves a blank name for Cargar_Vista2. The caller must
        ' have cnnBDNomCon open.
        strNomPos = ""
        Try
            bolExisteCon = False
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = @Cve AND NomCon_Pos = @Pos"

            cmdCon = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            ' ValorParam sends DBNull for a blank key, and a comparison with NULL is never true in
            ' SQL, so a blank key finds no row.
            cmdCon.Parameters.AddWithValue("@Cve", ValorParam(strCveTip))
            cmdCon.Parameters.AddWithValue("@Pos", ValorParam(strCvePos))
            dapCon.SelectCommand = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader
            If darCon.HasRows Then
                ' Only the first matching row is read; the name is ordinal 4 of SELECT *, so it
                ' follows the table's column order. GetString throws on a NULL value, which the
                ' inner catch turns into a blank name while the concept still counts as found.
                If darCon.Read() Then
                    Try
                        strNomPos = darCon.GetString(4).Trim
                    Catch ex As Exception
                        strNomPos = ""
                    End Try
                    bolExisteCon = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            ' Closing the reader frees the connection for the next command on it, as the per-row
            ' loops need.
            darCon.Close()
        End Try
    End Sub

    Private Sub Leer_Emp()
        ' Cleared first so a missing employee or a failed read yields blank parts, and
        ' Cargar_Vista then builds a name of two spaces.
        strNombre = ""
        strPaterno = ""
        strMaterno = ""
        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"

            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", ValorParam(strCveEmp))
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read() Then
                    Try
                        ' Ordinals 3, 4 and 5 of SELECT * are read as strNombre, strPaterno and
                        ' strMaterno; each has its own catch so a NULL in one leaves only that
                        ' part blank.
                        strNombre = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        strNombre = ""
                    End Try
                    Try
                        strPaterno = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strPaterno = ""
                    End Try
                    Try
                        strMaterno = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        strMaterno = ""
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
        End Try
    End Sub
    Private Sub Leer_Cla()
        Try
            ' Sets bolExisteCla only when NomCla has a row for strCveCla; strNomCla takes ordinal
            ' 1 of that row. Runs on cnnBDNomCla, which the caller opens and closes.
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = @Cve"

            cmdCla = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            cmdCla.Parameters.AddWithValue("@Cve", ValorParam(strCveCla))
            dapCla.SelectCommand = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader
            If darCla.HasRows Then
                If darCla.Read() Then
                    Try
                        strNomCla = darCla.GetString(1).Trim
                    Catch ex As Exception
                        strNomCla = ""
                    End Try
                    bolExisteCla = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()
        End Try
    End Sub

    Private Sub Leer_Pue()
        ' Same pattern on NomPue with strCvePue, reporting through bolExistePue and strNomPue.
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = @Cve"

            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            cmdPue.Parameters.AddWithValue("@Cve", ValorParam(strCvePue))
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows Then
                If darPue.Read() Then
                    Try
                        strNomPue = darPue.GetString(1).Trim
                    Catch ex As Exception
                        strNomPue = ""
                    End Try
                    bolExistePue = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try
    End Sub
    Private Sub Leer_Dep()
        ' Same pattern on NomDep with strCveDep; strNomDep is cleared first.
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = @Cve"

            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            cmdDep.Parameters.AddWithValue("@Cve", ValorParam(strCveDep))
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows Then
                If darDep.Read() Then
                    Try
                        strNomDep = darDep.GetString(1).Trim
                    Catch ex As Exception
                        strNomDep = ""
                    End Try
                    bolExisteDep = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
        End Try
    End Sub

    Private Sub Leer_Gpo()
        ' Same pattern on NomGpo with strCveGpo; strNomGpo is cleared first.
        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = @Cve"

            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            cmdGpo.Parameters.AddWithValue("@Cve", ValorParam(strCveGpo))
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read() Then
                    Try
                        strNomGpo = darGpo.GetString(1).Trim
                    Catch ex As Exception
                        strNomGpo = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
        End Try
    End Sub
    Private Sub Procesa_grid()
        ' Rebuilds the filter first, then rebinds the grid to davCdx, which matters after a reload
        ' has replaced the view.
        Ejecuta_Proceso()
        grdCdx.DataSource = davCdx
        ' When the grid has rows, the first row becomes current and highlighted.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(0)
        End If

        ' Shows the filtered count, e.g. 120 loaded rows narrowed by a class code to 7 shows 7.
        lblReg.Text = davCdx.Count.ToString
    End Sub
    Private Sub Ejecuta_Proceso()
        strFiltro = ""
        ' Every clause is built each time, but only those for nonempty boxes are joined. Each is a
        ' prefix match: the box text goes through EscapaLike, gets a trailing * wildcard and is
        ' quoted by PreparaStr.
        strFilNombre = "(aNemp LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilCla = "(aCla LIKE " & PreparaStr(EscapaLike(txtCla.Text) & "*") & ")"
        strFilDep = "(aDep LIKE " & PreparaStr(EscapaLike(txtDep.Text) & "*") & ")"
        strFilPue = "(aPue LIKE " & PreparaStr(EscapaLike(txtPue.Text) & "*") & ")"
        strFilGpo = "(aGpo LIKE " & PreparaStr(EscapaLike(txtGpo.Text) & "*") & ")"
        ' The concept clause matches aPos on "1" followed by the typed code, e.g. 05 gives the
        ' text 105 before the wildcard, in line with the type 1 used by txtCve_TextChanged.
        strFilTip = "(aPos LIKE " & PreparaStr(EscapaLike("1" & txtCve.Text) & "*") & ")"
        strFilEmp = "(aEmp LIKE " & PreparaStr(EscapaLike(txtEmp.Text) & "*") & ")"
        ' The date range is inclusive at both ends and compares aFec with the pickers' short date
        ' text.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        strFiltro = ""

        ' The date clause heads the filter only in detail mode; the boxes then join with AND, e.g.
        ' a class and an employee give (aCla ...) AND (aEmp ...), and no box at all leaves an
        ' empty filter that shows every row.
        If chkRep.Checked = True Then
            strFiltro = strFilFecha
        End If

        If txtNombre.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If
        If txtCla.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilCla
            Else
                strFiltro = strFiltro & " AND " & strFilCla
            End If
        End If
        If txtDep.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilDep
            Else
                strFiltro = strFiltro & " AND " & strFilDep
            End If
        End If
        If txtPue.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilPue
            Else
                strFiltro = strFiltro & " AND " & strFilPue
            End If
        End If
        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If
        If txtCve.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If
        If txtEmp.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilEmp
            Else
                strFiltro = strFiltro & " AND " & strFilEmp
            End If
        End If
        ' In detail mode the summary view is left alone; strFiltro is then used by the print path
        ' on davCdx2.
        If chkRep.Checked = False Then
            davCdx.RowFilter = strFiltro
        End If
    End Sub
    Private Sub Leer_Folio()
        mintFolNom = 0
        Try
            bolExisteFol = False
            cnnBDNomFol.ConnectionString = modstrcnnBDNom
            cnnBDNomFol.Open()
            strFol = "SELECT * FROM NomPrm WHERE NomPrm_Cve = " & PreparaStr(strClavePrm)

            cmdFol = New SqlClient.SqlCommand(strFol, cnnBDNomFol)
            dapFol.SelectCommand = New SqlClient.SqlCommand(strFol, cnnBDNomFol)
            darFol = cmdFol.ExecuteReader
            If darFol.HasRows Then
                If darFol.Read() Then
                    Try
                        mintFolNom = darFol.GetInt32(32) + 1
                    Catch ex As Exception
                        mintFolNom = 1
                    End Try
                    bolExisteFol = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            darFol.Close()
            cnnBDNomFol.Close()
            cnnBDNomFol.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    Private Sub Genera_folio()
        Try
            cnnBDNomFolio.ConnectionString = modstrcnnBDNom
            cnnBDNomFolio.Open()
            cmdFolio = New SqlClient.SqlCommand(strIncFolio, cnnBDNomFolio)
            intFolio = cmdFolio.ExecuteScalar

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdFolio.Dispose()
            cnnBDNomFolio.Close()
            cnnBDNomFolio.Dispose()
        End Try
    End Sub
    Private Sub Exhibe_Ahorros()
        Try

            ' Replaces the dataset, table and view on every call, so any earlier Sort, RowFilter
            ' or aNemp values are gone; callers reapply the sort and run Cargar_Vista afterwards.
            dasCdx.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strCdx = "SELECT * FROM vwCd2Sum "
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                ' The grid is bound here as well, with the first row selected when there are rows.
                grdCdx.DataSource = davCdx
                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' Runs after Finally, so the count shows even when the query failed; davCdx then still
        ' refers to the previous view.
        lblReg.Text = davCdx.Count.ToString

    End Sub
    Private Sub Exhibe_Ahorros2()
        Try

            dasCdx2.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' Detail rows from vwCd2 go to tblCdx2 and davCdx2, which are not bound to the grid
            ' and serve only the detail report.
            strCdx2 = "SELECT * FROM vwCd2 "
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDNom)
            dasCdx2 = New DataSet()
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            datCdx2 = dasCdx2.Tables("tblCdx2")
            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView()
                davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub

    Private Sub Inicializar_filtros()
        ' Unchecking chkRep raises chkRep_CheckedChanged, which, if it was checked, resets the
        ' dates and hides the frame; the next line hides the frame for the case where it was
        ' already unchecked.
        chkRep.Checked = False
        fraFec.Visible = False
        txtNombre.Text = ""
        txtCla.Text = ""
        txtDep.Text = ""
        txtPue.Text = ""
        txtGpo.Text = ""
        txtEmp.Text = ""
        txtCve.Text = ""

        ' txtEmp is left out because its handlers never set an error.
        ErrorProv.SetError(txtCla, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtGpo, "")
        ErrorProv.SetError(txtCve, "")
        ' Dates are reset to the full stored range last, so the date clause covers everything once
        ' detail mode is turned on.
        Limite_Fechas()
    End Sub

    Private Sub Limite_Fechas()
        Try
            cnnBDNomFec.ConnectionString = modstrcnnBDNom
            cnnBDNomFec.Open()
            ' The pickers are bounded by the earliest and latest NomCd2_Fec. On an empty table the
            ' scalar is DBNull, the conversion to Date fails and that end falls back to Today.
            strNom = "SELECT MIN(NomCd2_Fec) FROM NomCd2"
            cmdNom = New SqlClient.SqlCommand(strNom, cnnBDNomFec)
            Try
                datFechaIni = cmdNom.ExecuteScalar
            Catch ex As Exception
                datFechaIni = Today
            End Try

            strNom = "SELECT MAX(NomCd2_Fec) FROM NomCd2"
            cmdNom = New SqlClient.SqlCommand(strNom, cnnBDNomFec)
            Try
                datFechaFin = cmdNom.ExecuteScalar
            Catch ex As Exception
                datFechaFin = Today
            End Try

            ' Both pickers get the same bounds, then start and end are set to those bounds, so a
            ' reset selects the whole range; when bLoad is False the value changes refilter
            ' through the ValueChanged handlers.
            dtpFechaIni.MinDate = datFechaIni
            dtpFechaIni.MaxDate = datFechaFin
            dtpFechaFin.MinDate = datFechaIni
            dtpFechaFin.MaxDate = datFechaFin

            dtpFechaIni.Text = datFechaIni.ToShortDateString
            dtpFechaFin.Text = datFechaFin.ToShortDateString
        Catch ex As Exception

        Finally
            cmdNom.Dispose()
            cnnBDNomFec.Close()
            cnnBDNomFec.Dispose()
        End Try

    End Sub
    Private Sub Msg_Error()
        ' Fills slots 0 to 7 of MsgErr; the rest stay Nothing.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value becomes the bare word NULL with no quotes.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        ' Apostrophes are doubled and the result is trimmed and quoted, e.g. O'X becomes 'O''X';
        ' outer spaces are dropped from the quoted text.
        strValor = Replace(strValor, "'", "''") 'se bufea un  '
        PreparaStr = "'" & strValor.Trim & "'" '*** LIKE se cambiao por =
    End Function
    Private Function ValorParam(ByVal strValor As String) As Object
        ' Nothing or blank becomes DBNull; anything else is sent trimmed, e.g. " 001 " is sent as
        ' 001.
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            ValorParam = DBNull.Value
            Exit Function
        End If
        ValorParam = strValor.Trim
    End Function
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select

    End Sub



    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        ' Ignored while loading; afterwards any date change refilters, though the date clause only
        ' counts in detail mode.
        If bLoad = True Then
            Exit Sub
        End If

        Procesa_grid()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bLoad = True Then
            Exit Sub
        End If
        Procesa_grid()
    End Sub

    Private Sub chkRep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRep.CheckedChanged
        ' Checking only shows the date frame; unchecking restores the full date range before
        ' hiding it. Neither branch calls Procesa_grid directly; it runs only if the reset changes
        ' a picker value.
        If chkRep.Checked = True Then
            fraFec.Visible = True
        Else
            Limite_Fechas()
            fraFec.Visible = False
        End If

    End Sub
End Class
