' Shows the rows of the vwCdxSum view in a grid and narrows them with a DataView RowFilter that is
' rebuilt from the classification, department, position, group, concept, employee and name boxes
' whenever one of them changes. On load, and again on refresh, each row gets its employee and
' concept names from queries against the employee and concept tables. Code boxes accept digits
' only, are zero-padded on Enter and are checked against their catalog once full. Lookup dialogs
' and the report form exchange values with this form through shared module variables. The Reports
' button prints either the filtered summary, or a freshly loaded detail view filtered by the same
' clauses plus a date range, and then records the action through Registra_seguridad.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
''' <summary>
''' Most working state lives in form-level fields shared between methods: the Leer_* readers return
''' their results through strNom* and bolExiste* fields, not return values, so a caller must set the
''' matching strCve* field first and read the results right after the call.
''' </summary>
Public Class frmNom_ConsultarPrestamos

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim claExhibeLogo As New claseExhibeLogo
    Dim frmImp As New frmNom_ImpReportes

    'Conexiones a la base de datos
    Dim cnnBDNom As New SqlConnection
    ''' <summary>
    ''' There is a separate connection per lookup. For the catalog readers the caller opens the
    ''' connection and closes and disposes it after the Leer_* call, while Leer_Folio, Genera_folio
    ''' and Limite_Fechas open their own.
    ''' </summary>
    Dim cnnBDNomFec As New SqlConnection
    Dim cnnBDNomCla As New SqlConnection
    Dim cnnBDNomDep As New SqlConnection
    Dim cnnBDNomFol As New SqlConnection
    Dim cnnBDNomPue As New SqlConnection
    Dim cnnBDNomCon As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomGpo As New SqlConnection
    Dim cnnBDNomFolio As New SqlConnection

    'Para el catálogo de folios
    Dim dapFol As New SqlDataAdapter
    Dim cmdFol As New SqlCommand
    Dim darFol As SqlDataReader
    Dim dasFol As New DataSet
    Dim strFol As String

    'Para el catálogo de clas
    Dim dapCla As New SqlDataAdapter
    Dim cmdCla As New SqlCommand
    Dim darCla As SqlDataReader
    Dim dasCla As New DataSet
    Dim strCla As String

    'Para el catálogo de puestos
    Dim dapPue As New SqlDataAdapter
    Dim dasPue As New DataSet
    Dim cmdPue As New SqlCommand
    Dim strPue As String
    Dim davPue As New DataView
    Dim darPue As SqlDataReader
    Dim datPue As New DataTable

    'Para el catálogo de Deptos
    Dim dapDep As New SqlDataAdapter
    Dim dasDep As New DataSet
    Dim cmdDep As New SqlCommand
    Dim strDep As String
    Dim davDep As New DataView
    Dim darDep As SqlDataReader
    Dim datDep As New DataTable

    'Para el catálogo de grupos
    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim strGpo As String
    Dim davGpo As New DataView
    Dim darGpo As SqlDataReader
    Dim datGpo As New DataTable

    'Para el catálogo de conceptos
    Dim dapCon As New SqlDataAdapter
    Dim cmdCon As New SqlCommand
    Dim darCon As SqlDataReader
    Dim dasCon As New DataSet
    Dim strCon As String

    'Para el catálogo de empleados
    Dim dapEmp As New SqlDataAdapter
    Dim darEmp As SqlDataReader
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim datEmp As New DataTable

    'Para la exhibición del grid de préstamos
    Dim dapCdx As New SqlDataAdapter
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader
    Dim dasCdx As New DataSet
    Dim strCdx As String
    Dim datCdx As New DataTable
    ''' <summary>
    ''' Exhibe_Prestamos replaces this with the DefaultView of tblCdx. It is the view bound to
    ''' grdCdx, sorted by aEmp then aCve, and the one Ejecuta_Proceso filters while the detail box
    ''' is unchecked.
    ''' </summary>
    Dim davCdx As New DataView
    Dim dapCdx2 As New SqlDataAdapter
    Dim cmdCdx2 As New SqlCommand
    Dim darCdx2 As SqlDataReader
    Dim dasCdx2 As New DataSet
    Dim strCdx2 As String
    Dim datCdx2 As New DataTable
    ''' <summary>
    ''' Detail view over tblCdx2, built only when a detailed report is requested. It is not bound to
    ''' the grid and gets its RowFilter from the Reports button.
    ''' </summary>
    Dim davCdx2 As New DataView

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim strNom As String
    Dim cmdNom As New SqlCommand
    Dim cmdFolio As New SqlCommand
    ''' <summary>
    ''' Command text that Genera_folio runs as-is through ExecuteScalar; the scalar result becomes
    ''' intFolio.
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
    ''' While True, every TextChanged and ValueChanged handler returns at once, so resetting the
    ''' boxes during Load neither validates codes nor refilters the grid.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    ''' <summary>
    ''' Eleven slots, indexes 0 to 10; Msg_Error fills indexes 0 through 7.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim intFolio As Integer
    Dim strClaveIns As String = ""
    ''' <summary>
    ''' Key of the NomPrm row that Leer_Folio reads.
    ''' </summary>
    Dim strClavePrm As String = "0001"
    Dim decCan As Decimal = 0
    Dim strFec1 As String
    Dim strFec2 As String
    Dim strMsg As String
    ''' <summary>
    ''' Last RowFilter expression built by Ejecuta_Proceso; the Reports button reuses it for the
    ''' detail view.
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
    Dim strFilEmp As String
    Dim strFilFecha As String
    Dim datFechaIni As Date
    Dim datFechaFin As Date

    'Variable para manejo de seguridad
    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' The order matters: filters are reset while bLoad is True, then the summary is loaded, sorted
    ''' and given its names by Cargar_Vista before focus reaches the name box, so a name filter
    ''' already has aNemp values to match.
    ''' </summary>
    Private Sub frmNom_ConsultarPrestamos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Clears the shared group key that mnuConGpo_Click reads back after its lookup dialog.
        modClaveGpo = ""
        Msg_Error()
        bLoad = True
        Inicializar_filtros()
        bLoad = False
        Exhibe_Prestamos()
        davCdx.Sort = "aEmp, aCve"
        Cargar_Vista()
        txtNombre.Focus()
    End Sub

    Private Sub frmNom_ConsultarPrestamos_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

    ''' <summary>
    ''' Branches are chosen by the button's position in the toolbar, so reordering buttons changes
    ''' which branch runs; any index other than 2 or 4 does nothing.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            ' Refresh. Because bLoad is False here, clearing each box fires its TextChanged
            ' handler and refilters the old view before the data is reloaded, renamed, and
            ' filtered again by the final Procesa_grid.
            Case 2
                Inicializar_filtros()
                Exhibe_Prestamos()
                davCdx.Sort = "aEmp, aCve"
                Cargar_Vista()
                Procesa_grid()

            Case 4 'Reportes
                Cursor.Current = Cursors.WaitCursor
                modStaRei = ""
                strMsg = ""
                ' The report caption is the date range followed by each non-empty code box and the
                ' name. For example, classification 001 and department 002 give Del <start> al
                ' <end>  CLA:001  DEP:002.
                modMsg = "Del " + dtpFechaIni.Value.ToShortDateString + " al " + dtpFechaFin.Value.ToShortDateString
                If txtCla.Text <> "" Then
                    modMsg = modMsg + "  CLA:" + txtCla.Text
                End If
                If txtDep.Text <> "" Then
                    modMsg = modMsg + "  DEP:" + txtDep.Text
                End If
                If txtPue.Text <> "" Then
                    modMsg = modMsg + "  PUE:" + txtPue.Text
                End If
                If txtCve.Text <> "" Then
                    modMsg = modMsg + "  CON:" + txtCve.Text
                End If
                If txtEmp.Text <> "" Then
                    modMsg = modMsg + "  EMP:" + txtEmp.Text
                End If
                If txtNombre.Text <> "" Then
                    modMsg = modMsg + "  " + txtNombre.Text.Trim
                End If
                ' Only the first 200 characters of the caption go into the security activity text.
                strMsg = Mid(modMsg, 1, 200)
                ' Detail report, modRep 22. The detail view is loaded fresh and named, and
                ' Procesa_grid builds strFiltro with the date clause included. Since
                ' Ejecuta_Proceso leaves davCdx alone while chkRep is checked, the filter is
                ' applied here to davCdx2 instead.
                If chkRep.Checked Then
                    modRep = 22
                    Exhibe_Prestamos2()
                    davCdx2.Sort = "aEmp, aCve, aFec"
                    Cargar_Vista2()
                    Procesa_grid()
                    davCdx2.RowFilter = strFiltro
                    modDataView = davCdx2
                Else
                    ' Summary report, modRep 27. The grid's own view, just filtered by
                    ' Procesa_grid, is what gets handed over in modDataView.
                    modRep = 27
                    Procesa_grid()
                    modDataView = davCdx
                End If
                ' Shown modally, so the cursor reset and the security record happen only after the
                ' report form closes.
                frmImp.ShowDialog()
                Cursor.Current = Cursors.Default
                'Registra movto de seguridad
                strTipo = "R"
                ' The activity text names the detail or summary report and appends the truncated
                ' caption, and strTipo and strActividad are set before Registra_seguridad is
                ' called.
                If chkRep.Checked Then
                    strActividad = "Reporte: Préstamos detalle " + strMsg
                Else
                    strActividad = "Reporte: Préstamos Resúmen " + strMsg
                End If
                Registra_seguridad()

        End Select

    End Sub

    ''' <summary>
    ''' Partial codes filter as prefixes. Only when the text reaches MaxLength is the classification
    ''' looked up: an unknown code beeps, shows the error icon and keeps focus without refiltering,
    ''' while a known code clears the icon and moves focus to the department box.
    ''' </summary>
    Private Sub txtCla_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If bLoad Then
            Exit Sub
        End If
        If Len(txtCla.Text) = txtCla.MaxLength Then
            'Valida existencia de la Cla
            strCveCla = txtCla.Text
            ' The connection is opened here and closed and disposed right after Leer_Cla, which
            ' only issues its query on it.
            cnnBDNomCla.ConnectionString = modstrcnnBDNom
            cnnBDNomCla.Open()
            Try
                Leer_Cla()
            Finally
                cnnBDNomCla.Close()
                cnnBDNomCla.Dispose()
            End Try

            If Not bolExisteCla Then
                Beep()
                ErrorProv.SetError(txtCla, "No existe la clasificación")
                txtCla.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtCla, "")
                txtDep.Focus()
            End If

        End If
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' On Enter or Down, a non-empty code is left-padded with zeros to three digits, so 7 becomes
    ''' 007. The new text fires TextChanged, which validates it once the length reaches MaxLength.
    ''' Len used as a condition is True for any non-zero length.
    ''' </summary>
    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCla.Text) Then
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            Else
                txtCla.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape characters are swallowed so they are not typed into the box. Otherwise
    ''' only characters that Char.IsNumber accepts, and control characters such as Backspace, get
    ''' through.
    ''' </summary>
    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress

        If e.KeyChar = Chr(13) Or _
             e.KeyChar = Chr(9) Or _
             e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or _
            Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Works like the classification box: prefix filtering while typing, a department lookup at
    ''' full length, then focus moves to the position box.
    ''' </summary>
    Private Sub txtDep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If bLoad Then
            Exit Sub
        End If
        If Len(txtDep.Text) = txtDep.MaxLength Then
            'Valida existencia del Dep
            strCveDep = txtDep.Text
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            Leer_Dep()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()

            If Not bolExisteDep Then
                Beep()
                ErrorProv.SetError(txtDep, "No existe el departamento")
                txtDep.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtDep, "")
                txtPue.Focus()
            End If
        End If
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Pads to three digits in the same way as the classification box.
    ''' </summary>
    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtDep.Text) Then
                txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
            Else
                txtDep.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same key rules as txtCla_KeyPress: digits and control characters only, and Enter, Tab and
    ''' Escape swallowed.
    ''' </summary>
    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress

        If e.KeyChar = Chr(13) Or _
      e.KeyChar = Chr(9) Or _
      e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or _
            Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Escape or Up steps back one box; the backward chain runs group, position, department,
    ''' classification.
    ''' </summary>
    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCla.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Checks the position code against NomPue once it is full and, on success, moves focus to the
    ''' name box.
    ''' </summary>
    Private Sub txtPue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
        If bLoad Then
            Exit Sub
        End If
        If Len(txtPue.Text) = txtPue.MaxLength Then
            'Valida existencia del Pue
            strCvePue = txtPue.Text
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            Leer_Pue()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()

            If Not bolExistePue Then
                Beep()
                ErrorProv.SetError(txtPue, "No existe el puesto")
                txtPue.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtPue, "")
                txtNombre.Focus()
            End If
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

        If e.KeyChar = Chr(13) Or _
          e.KeyChar = Chr(9) Or _
          e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or _
            Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtDep.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Checks the group code against NomGpo once it is full; on success focus moves to the concept
    ''' box.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If bLoad Then
            Exit Sub
        End If
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            'Valida existencia del Grupo
            strCveGpo = txtGpo.Text
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()
            Leer_Gpo()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()

            If Not bolExisteGpo Then
                Beep()
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                txtGpo.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtGpo, "")
                txtCve.Focus()
            End If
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

        If e.KeyChar = Chr(13) Or _
          e.KeyChar = Chr(9) Or _
          e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or _
            Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtPue.Focus()
        End If
    End Sub


    ''' <summary>
    ''' The concept lookup always uses type 1 with the typed code as the position, so only type-1
    ''' concepts pass; a known concept moves focus to the employee box.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad Then
            Exit Sub
        End If
        If Len(txtCve.Text) = txtCve.MaxLength Then
            'Valida existencia del Tip
            strCveTip = "1"
            strCvePos = txtCve.Text
            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()
            Leer_Con()
            cnnBDNomCon.Close()
            cnnBDNomCon.Dispose()

            If Not bolExisteCon Then
                Beep()
                ErrorProv.SetError(txtCve, "No existe el concepto")
                txtCve.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtCve, "")
                txtEmp.Focus()
            End If
        End If
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Concept codes are padded to two digits, so 5 becomes 05.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) Then
                txtCve.Text = StrDup(2 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If

    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress


        If e.KeyChar = Chr(13) Or _
                    e.KeyChar = Chr(9) Or _
                    e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or _
            Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' The name filter needs no lookup: every change refilters against the aNemp names that
    ''' Cargar_Vista filled in.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad Then
            Exit Sub
        End If
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' The employee code is not checked against a catalog; at full length only the error icon is
    ''' cleared before refiltering.
    ''' </summary>
    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If bLoad Then
            Exit Sub
        End If
        If Len(txtEmp.Text) = txtEmp.MaxLength Then
            ErrorProv.SetError(txtEmp, "")
            txtEmp.Focus()
        End If
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Employee codes pad to five digits, so 12 becomes 00012; an empty box sends focus to the name
    ''' box instead.
    ''' </summary>
    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) Then
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            Else
                txtNombre.Focus()
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress

        If e.KeyChar = Chr(13) Or _
                    e.KeyChar = Chr(9) Or _
                    e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or _
             Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The lookup dialog returns its choice in modClaveCla. An empty value means nothing was
    ''' chosen; otherwise assigning the text fires the usual validation and filtering.
    ''' </summary>
    Private Sub mnuConCla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
        Cursor.Current = Cursors.WaitCursor
        Dim fConClas As New frmNom_ConsultarClasif
        fConClas.ShowDialog()
        If modClaveCla = "" Then
            txtCla.Focus()
        Else
            txtCla.Text = modClaveCla
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConDep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        Cursor.Current = Cursors.WaitCursor
        Dim fConDependenc As New frmNom_ConsultarDeptos
        fConDependenc.ShowDialog()
        If modClaveDep = "" Then
            txtDep.Focus()
        Else
            txtDep.Text = modClaveDep
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConPue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        Cursor.Current = Cursors.WaitCursor
        Dim fConPuesto As New frmNom_ConsultarPuestos
        fConPuesto.ShowDialog()
        If modClavePue = "" Then
            txtPue.Focus()
        Else
            txtPue.Text = modClavePue
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Cursor.Current = Cursors.WaitCursor
        Dim fConGrp As New frmNom_ConsultarGrupos
        fConGrp.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConsultarEmpleadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarEmpleadosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim fConEmp As New frmNom_ConsultarEmps
        fConEmp.ShowDialog()
        If modClaveEmp = "" Then
            txtEmp.Focus()
        Else
            txtEmp.Text = modClaveEmp
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The three module flags must be set before ShowDialog so the concept lookup opens in the mode
    ''' this screen needs; the chosen code comes back in modCvePos.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        modSort = 1 'Ordena por código
        modStaPre = 1 'Busca conceptos de préstamo
        Dim fConPos As New frmNom_ConsultarConIngDed
        fConPos.ShowDialog()
        If modCvePos = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modCvePos
        End If
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Copies the aFol value of the grid's current row into modClaveNom. The index is applied to
    ''' davCdx, the grid's own source, so it follows the view's current sort and filter.
    ''' </summary>
    Private Sub Asigna_campos()
        modClaveNom = davCdx(grdCdx.CurrentRowIndex)("aFol").ToString.Trim

    End Sub

    ''' <summary>
    ''' Bound to both Click and CurrentCellChanged, so moving by mouse or keyboard highlights the
    ''' whole current row; -1 means the grid has no current row.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.CurrentCellChanged, grdCdx.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row stores its key through Asigna_campos and closes the form, leaving the
    ''' chosen key in modClaveNom.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes display names into the loaded rows: the employee name into aNemp and the concept name
    ''' into aNpos. Both connections stay open for the whole loop because Leer_Emp and Leer_Con
    ''' query through them. Errors on one row are swallowed so the loop goes on, and an employee
    ''' that is not found leaves two spaces, since the three empty parts are still joined.
    ''' </summary>
    Private Sub Cargar_Vista()
        If davCdx.Count > 0 Then

            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()

            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()

            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows.Item(intI)
                    'Empleado
                    strCveEmp = CStr(dr1.Item("aEmp"))
                    strNomEmp = ""
                    Leer_Emp()
                    Try
                        ' The first character of modVecNom sets the name order. With given name N,
                        ' paternal P and maternal M, a 1 yields P M N and anything else yields N P
                        ' M.
                        If Mid(modVecNom, 1, 1) = "1" Then
                            strNomEmp = strPaterno.Trim & " " & strMaterno.Trim & " " & strNombre.Trim
                        Else
                            strNomEmp = strNombre.Trim & " " & strPaterno.Trim & " " & strMaterno.Trim
                        End If
                    Catch ex As Exception
                        strNomEmp = ""
                    End Try
                    dr1.Item("aNemp") = strNomEmp

                    'Concepto
                    strCveTip = CStr(dr1.Item("aTip"))
                    ' The concept key is the pair of type aTip and position aPos, as Leer_Con
                    ' expects in strCveTip and strCvePos.
                    strCvePos = CStr(dr1.Item("aPos"))
                    Leer_Con()
                    dr1.Item("aNpos") = strNomPos

                Catch ex As Exception
                End Try
            Next intI

            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()

            cnnBDNomCon.Close()
            cnnBDNomCon.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Same naming pass as Cargar_Vista, run over the detail table tblCdx2 for the detailed report.
    ''' </summary>
    Private Sub Cargar_Vista2()
        If davCdx2.Count > 0 Then

            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()

            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()

            For intI = 0 To davCdx2.Count - 1
                Try
                    dr1 = dasCdx2.Tables("tblCdx2").Rows.Item(intI)
                    'Empleado
                    strCveEmp = CStr(dr1.Item("aEmp"))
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

                    'Concepto
                    strCveTip = CStr(dr1.Item("aTip"))
                    strCvePos = CStr(dr1.Item("aPos"))
                    Leer_Con()
                    dr1.Item("aNpos") = strNomPos


                Catch ex As Exception
                End Try
            Next intI

            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()

            cnnBDNomCon.Close()
            cnnBDNomCon.Dispose()

        End If

    End Sub


    ''' <summary>
    ''' Looks up the concept given by strCveTip and strCvePos on the already open cnnBDNomCon,
    ''' leaves its name (ordinal 4) in strNomPos and sets bolExisteCon. Only the first matching row
    ''' is read. No match leaves the name empty and the flag False, and a query error is shown in a
    ''' message box rather than raised.
    ''' </summary>
    Private Sub Leer_Con()
        strNomPos = ""
        Try
            bolExisteCon = False
            strCon = "SELECT * FROM NomCon " & _
                        "WHERE NomCon_Cve = @Cve" & _
                        " AND NomCon_Pos = @Pos"
            cmdCon = New SqlCommand(strCon, cnnBDNomCon)
            ' Blank keys become DBNull through ValorParametro. An equality test against NULL
            ' matches no row under SQL Server's default ANSI_NULLS setting, so a blank code
            ' reports not found.
            cmdCon.Parameters.AddWithValue("@Cve", ValorParametro(strCveTip))
            cmdCon.Parameters.AddWithValue("@Pos", ValorParametro(strCvePos))
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader
            If darCon.HasRows Then
                If darCon.Read() Then
                    Try
                        ' GetString throws on a database NULL, so a null name falls back to an
                        ' empty string while the row still counts as found.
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
            darCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the employee keyed by strCveEmp on the open cnnBDNomEmp into strNombre, strPaterno and
    ''' strMaterno (ordinals 3, 4 and 5). Each part is reset first and read in its own Try, so a
    ''' null part becomes empty without losing the others.
    ''' </summary>
    Private Sub Leer_Emp()
        strNombre = ""
        strPaterno = ""
        strMaterno = ""
        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp " & _
                        "WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", ValorParametro(strCveEmp))
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read() Then
                    Try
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

    ''' <summary>
    ''' Classification lookup keyed by strCveCla: ordinal 1 becomes strNomCla, and bolExisteCla
    ''' tells txtCla_TextChanged whether to accept the code.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla " & _
                        "WHERE NomCla_Cve = @Cve"
            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            cmdCla.Parameters.AddWithValue("@Cve", ValorParametro(strCveCla))
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDNomCla)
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

    ''' <summary>
    ''' Same lookup shape for positions, keyed by strCvePue, with the result in strNomPue and
    ''' bolExistePue.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue " & _
                        "WHERE NomPue_Cve = @Cve"
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            cmdPue.Parameters.AddWithValue("@Cve", ValorParametro(strCvePue))
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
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

    ''' <summary>
    ''' Department lookup keyed by strCveDep; the name and found flag are reset before the query, so
    ''' a failure reports not found.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep " & _
                        "WHERE NomDep_Cve = @Cve"
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            cmdDep.Parameters.AddWithValue("@Cve", ValorParametro(strCveDep))
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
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

    ''' <summary>
    ''' Group lookup keyed by strCveGpo, filling strNomGpo and bolExisteGpo for txtGpo_TextChanged.
    ''' </summary>
    Private Sub Leer_Gpo()
        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo " & _
                        "WHERE NomGpo_Cve = @Cve"
            cmdGpo = New SqlCommand(strGpo, cnnBDNomGpo)
            cmdGpo.Parameters.AddWithValue("@Cve", ValorParametro(strCveGpo))
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNomGpo)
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

    ''' <summary>
    ''' Rebuilds the filter, rebinds the grid to davCdx, moves to the first row when there is one
    ''' and shows the visible row count. While chkRep is checked, that count reflects davCdx under
    ''' its previous filter.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdCdx.DataSource = davCdx
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(0)
        End If
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Builds strFiltro from the non-empty boxes, each as a prefix LIKE clause, joined with AND in
    ''' a fixed order: date, name, classification, department, position, group, concept, employee.
    ''' For example, department 01 and employee 00012 with chkRep unchecked give (aDep LIKE '01*')
    ''' AND (aEmp LIKE '00012*'). The date clause is added only when chkRep is checked, and in that
    ''' case the filter is left for the caller to apply to davCdx2.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFiltro = ""
        ' Every clause is built even for empty boxes. The text plus * is never blank, so
        ' PreparaStr always quotes it rather than returning NULL.
        strFilNombre = "(aNemp LIKE " + PreparaStr(EscapaLike(txtNombre.Text) + "*") + ")"
        strFilCla = "(aCla LIKE " + PreparaStr(EscapaLike(txtCla.Text) + "*") + ")"
        strFilDep = "(aDep LIKE " + PreparaStr(EscapaLike(txtDep.Text) + "*") + ")"
        strFilPue = "(aPue LIKE " + PreparaStr(EscapaLike(txtPue.Text) + "*") + ")"
        strFilGpo = "(aGpo LIKE " + PreparaStr(EscapaLike(txtGpo.Text) + "*") + ")"
        strFilTip = "(aPos LIKE " + PreparaStr(EscapaLike(txtCve.Text) + "*") + ")"
        strFilEmp = "(aEmp LIKE " + PreparaStr(EscapaLike(txtEmp.Text) + "*") + ")"
        ' Both ends of the range are inclusive and written as short-date strings in the current
        ' culture's format.
        strFilFecha = "(aFec >= " + PreparaStr(dtpFechaIni.Value.ToShortDateString) + " AND " & _
                                  "aFec <= " + PreparaStr(dtpFechaFin.Value.ToShortDateString) + ")"

        strFiltro = ""
        If chkRep.Checked Then
            strFiltro = strFilFecha
        End If
        If txtNombre.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro + " AND " + strFilNombre
            End If
        End If

        If txtCla.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilCla
            Else
                strFiltro = strFiltro + " AND " + strFilCla
            End If
        End If
        If txtDep.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilDep
            Else
                strFiltro = strFiltro + " AND " + strFilDep
            End If
        End If

        If txtPue.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilPue
            Else
                strFiltro = strFiltro + " AND " + strFilPue
            End If
        End If

        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro + " AND " + strFilGpo
            End If
        End If

        If txtCve.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro + " AND " + strFilTip
            End If
        End If

        If txtEmp.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilEmp
            Else
                strFiltro = strFiltro + " AND " + strFilEmp
            End If
        End If

        ' With chkRep checked, the summary view keeps whatever filter it had before.
        If Not chkRep.Checked Then
            davCdx.RowFilter = strFiltro
        End If

    End Sub

    ''' <summary>
    ''' Opens its own connection, reads the NomPrm row keyed by strClavePrm and sets mintFolNom to
    ''' the integer at ordinal 32 plus one, so 41 gives 42. A value that cannot be read as Int32
    ''' gives 1, and a missing row leaves 0.
    ''' </summary>
    Private Sub Leer_Folio()
        mintFolNom = 0
        Try
            bolExisteFol = False
            cnnBDNomFol.ConnectionString = modstrcnnBDNom
            cnnBDNomFol.Open()
            strFol = "SELECT * FROM NomPrm " & _
                        "WHERE NomPrm_Cve = @Cve"
            cmdFol = New SqlCommand(strFol, cnnBDNomFol)
            cmdFol.Parameters.AddWithValue("@Cve", ValorParametro(strClavePrm))
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDNomFol)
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

    ''' <summary>
    ''' Runs whatever statement is in strDatos as a non-query on a freshly opened cnnBDNom, so
    ''' strDatos must be set before the call. Errors are shown with an error icon instead of being
    ''' raised.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strIncFolio and stores the first column of the first row in intFolio. With Option
    ''' Strict Off the Object result is converted implicitly, and on failure intFolio keeps its
    ''' previous value after the message box.
    ''' </summary>
    Private Sub Genera_folio()
        Try
            cnnBDNomFolio.ConnectionString = modstrcnnBDNom
            cnnBDNomFolio.Open()
            cmdFolio = New SqlCommand(strIncFolio, cnnBDNomFolio)
            intFolio = cmdFolio.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdFolio.Dispose()
            cnnBDNomFolio.Close()
            cnnBDNomFolio.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads vwCdxSum into a new DataSet table tblCdx and makes davCdx that table's DefaultView,
    ''' bound to the grid. Sort and filter on the old view are lost, which is why callers set
    ''' davCdx.Sort and call Cargar_Vista and Procesa_grid afterwards. The count label is updated
    ''' even when the query fails.
    ''' </summary>
    Private Sub Exhibe_Prestamos()
        Try
            dasCdx.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strCdx = "SELECT * FROM vwCdxSum "
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNom)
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
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Loads the detail view vwCdx into tblCdx2 and exposes it as davCdx2 without touching the
    ''' grid.
    ''' </summary>
    Private Sub Exhibe_Prestamos2()
        Try
            dasCdx2.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strCdx2 = "SELECT * FROM vwCdx "
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDNom)
            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            datCdx2 = dasCdx2.Tables("tblCdx2")
            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView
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

    ''' <summary>
    ''' Unchecking chkRep fires its CheckedChanged handler when the value changes, and Limite_Fechas
    ''' runs again at the end, so the date pickers end up spanning the full stored range.
    ''' </summary>
    Private Sub Inicializar_filtros()
        chkRep.Checked = False
        fraFec.Visible = False
        txtNombre.Text = ""  'Búsqueda por nombre
        txtCla.Text = ""     'Clasificación de puestos
        txtDep.Text = ""     'Departamento
        txtPue.Text = ""     'Puesto
        txtGpo.Text = ""     'Grupo
        txtEmp.Text = ""     'Empleado
        txtCve.Text = ""     'Concepto

        ErrorProv.SetError(txtCla, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtGpo, "")
        ErrorProv.SetError(txtCve, "")
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' Bounds both date pickers by the earliest and latest NomCdx_Fec and sets them to that full
    ''' range. A failed query, or an empty table whose NULL result cannot be converted to Date,
    ''' falls back to today for that end, and any other error is ignored. Setting the pickers' text
    ''' fires ValueChanged, which refilters the grid once bLoad is False.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDNomFec.ConnectionString = modstrcnnBDNom
            cnnBDNomFec.Open()

            strNom = "SELECT MIN(NomCdx_Fec)" & _
                    " FROM NomCdx"
            cmdNom = New SqlCommand(strNom, cnnBDNomFec)
            Try
                datFechaIni = cmdNom.ExecuteScalar
            Catch ex As Exception
                datFechaIni = Today
            End Try

            strNom = "SELECT MAX(NomCdx_Fec)" & _
                   " FROM NomCdx"
            cmdNom = New SqlCommand(strNom, cnnBDNomFec)
            Try
                datFechaFin = cmdNom.ExecuteScalar
            Catch ex As Exception
                datFechaFin = Today
            End Try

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

    ''' <summary>
    ''' Fills the message table; indexes 8 to 10 stay Nothing.
    ''' </summary>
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

    'Prepara la cadena para un filtro
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank input yields the unquoted literal NULL. Otherwise single quotes are doubled and
        ' the trimmed text is wrapped in quotes, so a'b* becomes 'a''b*'.
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    'Prepara el valor de un parámetro SQL
    Private Function ValorParametro(ByVal strValor As String) As Object
        ' Blank or whitespace-only values become DBNull; anything else is sent trimmed, so a value
        ' with a leading space, such as 07, is sent as 07.
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Message 1 asks for delete confirmation and stores the answer in Respuesta; message 2 reports
    ''' that the record is related; any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    ''' <summary>
    ''' Date changes refilter only after loading, and the date clause itself is used only while
    ''' chkRep is checked.
    ''' </summary>
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bLoad Then
            Exit Sub
        End If
        Procesa_grid()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bLoad Then
            Exit Sub
        End If
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Checking shows the date frame. Unchecking restores the full date range through Limite_Fechas
    ''' before hiding the frame, so a narrowed range does not carry into the next detailed report.
    ''' </summary>
    Private Sub chkRep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRep.CheckedChanged
        If chkRep.Checked = True Then
            fraFec.Visible = True
        Else
            Limite_Fechas()
            fraFec.Visible = False
        End If
    End Sub


End Class
