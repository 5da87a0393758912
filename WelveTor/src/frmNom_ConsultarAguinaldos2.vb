' Lets the user browse employees in a grid, filter them, pick one, or print a seniority, birthday,
' vacation or year-end bonus report, with the mode taken from modTipRep. On load, Exhibe_grid
' reads every row of vwEmp into the in-memory table tabEmp. carga_Vista then fills each row's
' computed columns: full name, city and state, age, seniority, vacation and bonus days and
' amounts, code labels from Asigna_Combos, and photo bytes. The filter boxes rebuild the RowFilter
' of davEmp through Ejecuta_Proceso, and a code typed to full length is first checked against its
' catalog table by the matching Leer_ reader. Results leave the form through module-level
' variables: modClaveEmp, modDataView and modSta on selection, and modRep and modDataView for the
' report form. Per-row work shares form fields such as dr1, strBas and decDiaAgu, so the steps in
' carga_Vista must run in their written order.
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

Public Class frmNom_ConsultarAguinaldos2
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#Region "Declaraciones"
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each lookup has its own connection. cnnBDNom serves the employee load and the per-employee
    ''' payroll sums, and cnnBDNomCiu stays open beside it through carga_Vista for Leer_Ciu.
    ''' </summary>
    Private cnnBDNom As New SqlClient.SqlConnection
    Private cnnBDTabVac As New SqlClient.SqlConnection
    Private cnnBDNomCla As New SqlClient.SqlConnection
    Private cnnBDNomDep As New SqlClient.SqlConnection
    Private cnnBDNomPue As New SqlClient.SqlConnection
    Private cnnBDNomGpo As New SqlClient.SqlConnection
    Private cnnBDNomCiu As New SqlClient.SqlConnection
    Private dapEmp As New System.Data.SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Holds table tabEmp; carga_Vista writes computed values straight into its rows, which the
    ''' grid and the reports then read through davEmp.
    ''' </summary>
    Private dasEmp As New DataSet
    Private cmdEmp As New SqlClient.SqlCommand
    Private strEmp As String
    ''' <summary>
    ''' Default view of tabEmp, replaced on each Exhibe_grid; its RowFilter comes from
    ''' Ejecuta_Proceso and it is handed to other forms through modDataView.
    ''' </summary>
    Private davEmp As New DataView
    Private datEmp As New DataTable
    Private davEmpAnt As New DataView
    Private dapTab As New System.Data.SqlClient.SqlDataAdapter
    Private dasTab As New DataSet
    Private cmdTab As New SqlClient.SqlCommand
    Private strTab As String
    Private davTab As New DataView
    Private datTab As New DataTable
    Private dapTabVac As New System.Data.SqlClient.SqlDataAdapter
    Private dasTabVac As New DataSet
    Private cmdTabVac As New SqlClient.SqlCommand
    Private strTabVac As String
    ''' <summary>
    ''' View over the seniority table loaded by Cargar_TabVac, scanned by Leer_Vac for every
    ''' employee.
    ''' </summary>
    Private davTabVac As New DataView
    Private datTabVac As New DataTable
    Private dapCiu As New System.Data.SqlClient.SqlDataAdapter
    Private darCiu As SqlDataReader
    Private dasCiu As New DataSet
    Private cmdCiu As New SqlClient.SqlCommand
    Private strCiu As String
    Private davCiu As New DataView
    Private datCiu As New DataTable
    Private dapCla As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCla As New SqlClient.SqlCommand
    Private darCla As SqlDataReader
    Private dasCla As New DataSet
    Private strCla As String
    Private dapPue As New System.Data.SqlClient.SqlDataAdapter
    Private dasPue As New DataSet
    Private cmdPue As New SqlClient.SqlCommand
    Private strPue As String
    Private davPue As New DataView
    Private darPue As SqlDataReader
    Private datPue As New DataTable
    Private dapDep As New System.Data.SqlClient.SqlDataAdapter
    Private dasDep As New DataSet
    Private cmdDep As New SqlClient.SqlCommand
    Private strDep As String
    Private davDep As New DataView
    Private darDep As SqlDataReader
    Private datDep As New DataTable
    Private dapGpo As New System.Data.SqlClient.SqlDataAdapter
    Private dasGpo As New DataSet
    Private cmdGpo As New SqlClient.SqlCommand
    Private strGpo As String
    Private davGpo As New DataView
    Private darGpo As SqlDataReader
    Private datGpo As New DataTable
    Private cmdSum As New SqlClient.SqlCommand
    Private strSum As String
    ''' <summary>
    ''' One report form instance, shown modally for every print; modRep and modDataView must be set
    ''' before ShowDialog.
    ''' </summary>
    Private frmImp As New frmNom_ImpReportes
    Private claRegSeg As New claseRegistraSeguridad

    Private strFiltro As String
    Private strFilNombre, strClave, strNomCom, strCveCiu, strCvePue, strCveDep, strCveGpo As String
    ''' <summary>
    ''' strTem is scratch space that holds each coded column in turn inside Asigna_Combos.
    ''' </summary>
    Private strTem, strTra, strPla, strTip, strTur, strEmp2, strSex, strEci, strUni, strBas, strNomCiu, strNomEdo, strCiuEdo, strCiuEdoNac, strNomImg, strMsg, strTipSan As String
    Private strNomDep, strNomCla, strNomPue, strNomGpo As String
    Private intI As Integer
    Private intJ As Integer
    Private intEdad As Integer
    Private intAntig As Integer
    Private intAntigMes As Integer
    Private decSueDia As Decimal
    Private decAntig As Decimal
    Private decImpVac, decDiaVac As Decimal
    ''' <summary>
    ''' decDiaAgu starts each employee as the table bonus days from Leer_Vac, then is prorated and
    ''' reduced by the days already paid.
    ''' </summary>
    Private decDiaAgu, decImpAgu As Decimal
    ''' <summary>
    ''' decDiaPag is reused for several paid-day sums, the last one written being the bonus days;
    ''' decImpPag holds the bonus amount already paid.
    ''' </summary>
    Private decDiasTrab, decDiaPag, decImpPag As Decimal
    Private bolExisteCiu As Boolean
    Private bolExisteCla As Boolean
    Private bolExisteDep As Boolean
    Private bolExistePue As Boolean
    Private bolExisteGpo As Boolean
    Private strFilCla As String
    Private strFilDep As String
    Private strFilPue As String
    Private strFilNom, strFilTip, strFilGpo As String
    ''' <summary>
    ''' Seniority years as a two-digit string, compared against the aCve keys of the seniority
    ''' table.
    ''' </summary>
    Private strAntig As String
    Private strFilAct As String
    Private strUniBas As String
    ''' <summary>
    ''' The next three hold sums of posted payroll entries for the concept codes modCveOrd,
    ''' modCveSep and modCveVac, in days or, when aUni is "1", in hours.
    ''' </summary>
    Private decDiasTrabOrd As Decimal
    Private decDiasTrabSep As Decimal
    Private decDiasTrabVac As Decimal
    ''' <summary>
    ''' Hours per day used to turn hour totals into days; 8 when missing or zero.
    ''' </summary>
    Private decHrsDia As Decimal
    Private strPat As String
    Private strMat As String
    Private datFecNac As Date
    Private datFecIng As Date
    ''' <summary>
    ''' dr1 is the current tabEmp row in carga_Vista and Cargar_Imagenes; Asigna_Combos and
    ''' Cargar_Imagen read and write it, so it must be set before they run.
    ''' </summary>
    Private dr1, dr2 As DataRow
    ''' <summary>
    ''' True until Load has cleared the filters, so the TextChanged and CheckedChanged handlers skip
    ''' catalog lookups and refiltering during startup.
    ''' </summary>
    Private bLoad As Boolean = True
    ''' <summary>
    ''' Stream and reader for the photo file, closed in the Finally of Cargar_Imagen.
    ''' </summary>
    Private fs As FileStream
    Private br As BinaryReader
#End Region
#Region "Form"
    ''' <summary>
    ''' Filters are cleared while bLoad is still True, and the data is loaded and enriched before
    ''' the record count is shown. modSta ends at 0, which the caller sees as no employee chosen
    ''' unless a row is picked later.
    ''' </summary>
    Private Sub frmNom_ConsultarAguinaldos2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveDep = ""
        Inicializar_filtros()
        bLoad = False
        Exhibe_grid()
        carga_Vista()
        lblReg.Text = davEmp.Count.ToString
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        ' With modStaRep = 1 the Insertar button is disabled, so the form only browses and prints.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
        ' Only the bonus mode shows the base-days frame, displaying modDecDiaBasAgu, the days
        ' worked that earn the full table bonus in carga_Vista.
        Select Case modTipRep
            Case "0"
                Me.Text = "Sistema de Nómina - Consultar  Antiguedad  de  Empleados"
                Me.fraDiaBasVac.Visible = False
            Case "1"
                Me.Text = "Sistema de Nómina - Consultar  Onomásticos"
                Me.fraDiaBasVac.Visible = False
            Case "2"
                Me.Text = "Sistema de Nómina - Consultar  Vacaciones"
                Me.fraDiaBasVac.Visible = False
            Case "3"
                Me.Text = "Sistema de Nómina - Consultar  Aguinaldos"
                Me.fraDiaBasVac.Visible = True
                Me.lblDiaAgu.Text = Format(modDecDiaBasAgu, "##0")
        End Select
        modSta = 0
    End Sub
    ''' <summary>
    ''' Acts on button positions 2, 4 and 6; clicks on any other position do nothing.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Exhibir todo
                Cursor.Current = Cursors.WaitCursor
                ' Here bLoad is False, so each box whose text changes fires its handler and
                ' refilters; Procesa_grid then applies the final empty filter.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4 'Insertar
                ' If no row is current, Asigna_campos throws on index -1; the empty Catch then
                ' leaves modSta unchanged and the form open.
                Try
                    Asigna_campos()
                    modDataView = davEmp
                    modSta = 1
                    Me.Close()
                Catch exc As Exception

                End Try
            Case 6 ' imprimir
                Cursor.Current = Cursors.WaitCursor
                ' Collects the classification, department, position and name filters, e.g. ",  CLA
                ' 001,  DEP 010", into the text that is logged; the group filter is not included.
                modFiltros = ""
                If txtCla.Text <> "" Then
                    modFiltros = modFiltros & ",  CLA " & txtCla.Text
                End If
                If txtDep.Text <> "" Then
                    modFiltros = modFiltros & ",  DEP " & txtDep.Text
                End If
                If txtPue.Text <> "" Then
                    modFiltros = modFiltros & ",  PUE " & txtPue.Text
                End If
                If txtNombre.Text <> "" Then
                    modFiltros = modFiltros & ",  " & txtNombre.Text.Trim
                End If

                strMsg = ""

                modMsg = modFiltros.Trim
                strMsg = strMsg & ", " & modMsg.Trim

                strMsg = Mid$(strMsg, 1, 200)

                Select Case modTipRep
                    Case "0" 'Antiguedad
                        modRep = 47
                        modDataView = davEmp
                        frmImp.ShowDialog()
                    ' Birthday mode narrows the view to rows whose two-digit birth month aMesOno
                    ' equals modMesOpe, so that value needs the same padding, e.g. "03". After
                    ' printing, the data is reloaded and recomputed, and the grid shows the new
                    ' view without any RowFilter.
                    Case "1"
                        modRep = 48
                        strFiltro = "(aMesOno = " & PreparaStr(modMesOpe) & ")"
                        davEmp.RowFilter = strFiltro
                        davEmp.Sort = "aMesOno"
                        modDataView = davEmp
                        frmImp.ShowDialog()
                        Exhibe_grid()
                        carga_Vista()
                    Case "2" 'Vacaciones
                        modRep = 50
                        modDataView = davEmp
                        frmImp.ShowDialog()
                    Case "3" 'Aguinaldos
                        modRep = 51
                        modDataView = davEmp
                        frmImp.ShowDialog()
                End Select
                ' Once the report dialog closes, the print is logged through Registra_seguridad
                ' with type "R" and a description that depends on the mode.
                strTipo = "R"
                Select Case modTipRep
                    Case "0"
                        strActividad = "Reporte: Antiguedad de Empleados " & strMsg & "."
                    Case "1"
                        strActividad = "Reporte: Onomásticos " & strMsg & "."
                    Case "2"
                        strActividad = "Reporte: Vacaciones " & strMsg & "."
                    Case "3"
                        strActividad = "Reporte: Aguinaldos " & strMsg & "."
                End Select
                Registra_seguridad()

                Cursor.Current = Cursors.Default

        End Select
    End Sub
    ''' <summary>
    ''' A code is looked up only once its length reaches MaxLength; shorter text still filters as a
    ''' prefix. An unknown code beeps, flags the box and returns before refiltering, so the grid
    ''' keeps its previous filter.
    ''' </summary>
    Private Sub txtCla_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If bLoad = False Then
            If Len(txtCla.Text) = txtCla.MaxLength Then
                strCveCla = txtCla.Text
                ' The connection is opened just for this lookup and closed right after. Leer_Cla
                ' reports through bolExisteCla and shows any query error itself.
                cnnBDNomCla.ConnectionString = modstrcnnBDNom
                cnnBDNomCla.Open()
                Leer_Cla()
                cnnBDNomCla.Close()
                cnnBDNomCla.Dispose()
                If bolExisteCla = False Then
                    Beep()
                    Me.ErrorProv.SetError(txtCla, "No existe la clasificación")
                    txtCla.Focus()
                    Exit Sub
                Else
                    Me.ErrorProv.SetError(txtCla, "")
                    txtDep.Focus()
                End If
            End If
            Procesa_grid()
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down left-pads a partial code with zeros, so "7" becomes "007". The new text fires
    ''' TextChanged, which validates the code when the padded length equals MaxLength. StrDup needs
    ''' a count of zero or more, so the text must be at most three characters long.
    ''' </summary>
    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCla.Text) <> 0 Then
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            Else
                txtCla.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they insert nothing; any other key is accepted only
    ''' if it is a digit or a control character such as Backspace.
    ''' </summary>
    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same flow as txtCla_TextChanged, against the department table; on success focus moves to the
    ''' position box.
    ''' </summary>
    Private Sub txtDep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If bLoad = False Then
            If Len(txtDep.Text) = txtDep.MaxLength Then
                strCveDep = txtDep.Text
                cnnBDNomDep.ConnectionString = modstrcnnBDNom
                cnnBDNomDep.Open()
                Leer_Dep()
                cnnBDNomDep.Close()
                cnnBDNomDep.Dispose()
                If bolExisteDep = False Then
                    Beep()
                    Me.ErrorProv.SetError(txtDep, "No existe el departamento")
                    txtDep.Focus()
                    Exit Sub
                Else
                    Me.ErrorProv.SetError(txtDep, "")
                    txtPue.Focus()
                End If
            End If
            Procesa_grid()
        End If
    End Sub
    ''' <summary>
    ''' Same zero padding as txtCla_KeyDown.
    ''' </summary>
    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtDep.Text) <> 0 Then
                txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
            Else
                txtDep.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Digits-only input, as in txtCla_KeyPress.
    ''' </summary>
    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Escape or Up steps back through the boxes in the order classification, department, position,
    ''' group.
    ''' </summary>
    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCla.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same flow, against the position table. Leer_Pue also sets decSueDia, which carga_Vista sets
    ''' again for every row.
    ''' </summary>
    Private Sub txtPue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
        If bLoad = False Then
            If Len(txtPue.Text) = txtPue.MaxLength Then
                strCvePue = txtPue.Text
                cnnBDNomPue.ConnectionString = modstrcnnBDNom
                cnnBDNomPue.Open()
                Leer_Pue()
                cnnBDNomPue.Close()
                cnnBDNomPue.Dispose()
                If bolExistePue = False Then
                    Beep()
                    Me.ErrorProv.SetError(txtPue, "No existe el puesto")
                    txtPue.Focus()
                    Exit Sub
                Else
                    Me.ErrorProv.SetError(txtPue, "")
                    txtGpo.Focus()
                End If
            End If
            Procesa_grid()
        End If
    End Sub
    ''' <summary>
    ''' Same zero padding as txtCla_KeyDown.
    ''' </summary>
    Private Sub txtPue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPue.Text) <> 0 Then
                txtPue.Text = StrDup(3 - Len(txtPue.Text), "0") & txtPue.Text
            Else
                txtPue.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Digits-only input, as in txtCla_KeyPress.
    ''' </summary>
    Private Sub txtPue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtDep.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same flow, against the group table; on success focus moves to the name box.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If bLoad = False Then
            If Len(txtGpo.Text) = txtGpo.MaxLength Then
                strCveGpo = txtGpo.Text
                cnnBDNomGpo.ConnectionString = modstrcnnBDNom
                cnnBDNomGpo.Open()
                Leer_Gpo()
                cnnBDNomGpo.Close()
                cnnBDNomGpo.Dispose()
                If bolExisteGpo = False Then
                    Beep()
                    Me.ErrorProv.SetError(txtGpo, "No existe el grupo")
                    txtGpo.Focus()
                    Exit Sub
                Else
                    Me.ErrorProv.SetError(txtGpo, "")
                    txtNombre.Focus()
                End If
            End If
            Procesa_grid()
        End If
    End Sub
    ''' <summary>
    ''' Same zero padding as txtCla_KeyDown.
    ''' </summary>
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) <> 0 Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            Else
                txtGpo.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Digits-only input, as in txtCla_KeyPress.
    ''' </summary>
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtPue.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Name filtering needs no lookup; each keystroke refilters by prefix.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub
    ''' <summary>
    ''' Toggles the active-only condition, aSta = '0', in the filter.
    ''' </summary>
    Private Sub chkSolAct_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSolAct.CheckedChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub
    ''' <summary>
    ''' Handles both click and cell change so the whole current row is highlighted; -1 means there
    ''' is no current row.
    ''' </summary>
    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.Click, grdEmp.CurrentCellChanged
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.Select(grdEmp.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Double-click returns the key through modClaveEmp and sets modSta, like Insertar.
    ''' </summary>
    Private Sub grdEmp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.DoubleClick
        ' The -1 check keeps Asigna_campos from reading a row that does not exist.
        If grdEmp.CurrentRowIndex <> -1 Then
            Asigna_campos()
            modDataView = davEmp
            modSta = 1
            Me.Close()
        End If
    End Sub
#End Region
#Region " Rutinas y Funciones"
    ''' <summary>
    ''' Walks tabEmp by position and fills each row's computed columns. It runs right after
    ''' Exhibe_grid, whose new view has no RowFilter, so davEmp.Count equals the table's row count.
    ''' Cargar_TabVac must run first because Leer_Vac reads its table for every row. Only the
    ''' in-memory rows change; nothing is written back to the database.
    ''' </summary>
    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
            Cargar_TabVac()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()
            For intI = 0 To davEmp.Count - 1
                ' An error in any step lands in the inner empty Catch, so that row keeps only the
                ' columns set so far and the loop moves on. The outer Catch only sees errors in
                ' fetching the row.
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        strClave = dr1("aCve")
                        ' A DBNull name part makes the late-bound Trim throw, so that part becomes
                        ' an empty string.
                        Try
                            strNomCom = dr1("aNom").trim
                        Catch exc As Exception
                            strNomCom = ""
                        End Try
                        Try
                            strPat = dr1("aPat").trim
                        Catch exc As Exception
                            strPat = ""
                        End Try
                        Try
                            strMat = dr1("aMat").trim
                        Catch exc As Exception
                            strMat = ""
                        End Try
                        Try
                            ' The first character of modVecNom chooses the name order: "1" puts
                            ' both surnames first, and anything else puts the given name first.
                            If Mid$(modVecNom, 1, 1) = "1" Then
                                strNomCom = strPat & " " & strMat & " " & strNomCom
                            Else
                                strNomCom = strNomCom & " " & strPat & " " & strMat
                            End If
                        Catch exc As Exception
                            strNomCom = ""
                        End Try

                        Try
                            strCiuEdo = dr1("aNciu").trim & " " & dr1("aNedo").trim
                        Catch exc As Exception
                            strCiuEdo = ""
                        End Try
                        Try
                            strNomCiu = dr1("aNciu").Trim
                        Catch exc As Exception
                            strNomCiu = ""
                        End Try
                        Try
                            strNomEdo = dr1("aNedo").Trim
                        Catch exc As Exception
                            strNomEdo = ""
                        End Try
                        ' Leer_Ciu replaces the view's city and state names with those from
                        ' NomCiu, or with empty strings when the code has no row. The view's names
                        ' are kept only when reading aCna itself fails. strCiuEdo was already
                        ' built from the view before this call.
                        Try
                            strCveCiu = dr1("aCna")
                            Leer_Ciu()
                        Catch exc As Exception
                            strCveCiu = ""
                        End Try
                        ' A missing birth or hire date falls back to today, which gives an age and
                        ' a seniority of 0.
                        Try
                            datFecNac = dr1("aFna")
                        Catch exc As Exception
                            Me.datFecNac = Today.Date
                        End Try
                        Try
                            datFecIng = dr1("aFin")
                        Catch exc As Exception
                            Me.datFecIng = Today.Date
                        End Try
                        Asigna_Combos()
                        ' claseCalcularEdad takes its dates from mdatFecIni and mdatFecFin and
                        ' returns whole years in mintAnos.
                        Try
                            mdatFecIni = datFecNac.Date
                            mdatFecFin = Now
                            Dim clacal As New claseCalcularEdad
                            clacal.Calcular_Edad()
                            intEdad = mintAnos
                        Catch exc As Exception
                            intEdad = 0
                        End Try

                        Try
                            ' Whole years are the anniversaries already reached, so a year counts
                            ' only from the actual anniversary date.
                            intAntig = DateDiff(DateInterval.Year, datFecIng.Date, Today.Date)
                            If DateAdd(DateInterval.Year, intAntig, datFecIng.Date) > Today.Date Then intAntig = intAntig - 1
                        Catch exc As Exception
                            intAntig = 0
                        End Try
                        Try
                            ' Months count only completed months, as years do, so the leftover
                            ' months stay within 0..11.
                            intAntigMes = Convert.ToDecimal(DateDiff(DateInterval.Month, datFecIng.Date, Today.Date))
                            If DateAdd(DateInterval.Month, intAntigMes, datFecIng.Date) > Today.Date Then intAntigMes = intAntigMes - 1
                        Catch exc As Exception
                            intAntigMes = 0
                        End Try
                        ' Padding to two digits, e.g. 5 to "05", lets Leer_Vac compare the years
                        ' against two-digit table keys in order.
                        strAntig = StrDup(2 - Len(intAntig.ToString.Trim), "0") & intAntig.ToString.Trim
                        ' Sets decDiaVac and decDiaAgu for this employee from the seniority table.
                        Leer_Vac()

                        Try
                            decSueDia = dr1("aSueDia")
                        Catch exc As Exception
                            decSueDia = 0
                        End Try

                        ' strBas comes from Asigna_Combos above. For PERSONAL, the daily salary
                        ' comes from aSpe and is also written into aSueDia, so the grid and
                        ' reports show the salary actually used; PUESTO keeps aSueDia.
                        Select Case strBas
                            Case "PUESTO"
                            Case "PERSONAL"
                                dr1("aSueDia") = dr1("aSpe")
                                decSueDia = dr1("aSpe")
                        End Select

                        ' Each SUM query filters on the employee key, type "0", one concept code
                        ' and status "1". When no entry matches, SUM returns NULL. The DBNull
                        ' result cannot convert to Decimal, so the Catch turns it into 0.
                        strSum = "SELECT SUM(NomNom_Can) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                        " AND NomNom_Tip = " & PreparaStr("0") & _
                        " AND NomNom_Pos = " & PreparaStr(modCveVac) & _
                        " AND NomNom_Sta = " & PreparaStr("1")
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                        Try
                            decDiaPag = cmdSum.ExecuteScalar
                        Catch exc As Exception
                            decDiaPag = 0
                        End Try

                        If decImpPag > 0 Then
                            dr1("aVacPag") = "*"
                        Else
                            dr1("aVacPag") = " "
                        End If

                        ' Bonus days already paid (NomNom_Can) and bonus amount already paid
                        ' (NomNom_Ext) for the concept modCveAgu feed the deductions below.
                        strSum = "SELECT SUM(NomNom_Can) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                        " AND NomNom_Tip = " & PreparaStr("0") & _
                        " AND NomNom_Pos = " & PreparaStr(modCveAgu) & _
                        " AND NomNom_Sta = " & PreparaStr("1")
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                        Try
                            decDiaPag = cmdSum.ExecuteScalar
                        Catch exc As Exception
                            decDiaPag = 0
                        End Try

                        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                       " AND NomNom_Tip = " & PreparaStr("0") & _
                        " AND NomNom_Pos = " & PreparaStr(modCveAgu) & _
                        " AND NomNom_Sta = " & PreparaStr("1")
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                        Try
                            decImpPag = cmdSum.ExecuteScalar
                        Catch exc As Exception
                            decImpPag = 0
                        End Try

                        ' aVacPag gets "*" when some bonus amount has already been paid and a
                        ' blank otherwise, replacing the value set a few lines above.
                        If decImpPag > 0 Then
                            dr1("aVacPag") = "*"
                        Else
                            dr1("aVacPag") = " "
                        End If

                        ' Days worked come from three sums: modCveOrd, modCveSep and modCveVac
                        ' entries.
                        strSum = "SELECT SUM(NomNom_Can) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                        " AND NomNom_Tip = " & PreparaStr("0") & _
                        " AND NomNom_Pos = " & PreparaStr(modCveOrd) & _
                        " AND NomNom_Sta = " & PreparaStr("1")
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                        Try
                            decDiasTrabOrd = cmdSum.ExecuteScalar
                        Catch exc As Exception
                            decDiasTrabOrd = 0
                        End Try

                        strSum = "SELECT SUM(NomNom_Can) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                         " AND NomNom_Tip = " & PreparaStr("0") & _
                         " AND NomNom_Pos = " & PreparaStr(modCveSep) & _
                         " AND NomNom_Sta = " & PreparaStr("1")
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                        Try
                            decDiasTrabSep = cmdSum.ExecuteScalar
                        Catch exc As Exception
                            decDiasTrabSep = 0
                        End Try

                        strSum = "SELECT SUM(NomNom_Can) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                          " AND NomNom_Tip = " & PreparaStr("0") & _
                          " AND NomNom_Pos = " & PreparaStr(modCveVac) & _
                          " AND NomNom_Sta = " & PreparaStr("1")
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                        Try
                            decDiasTrabVac = cmdSum.ExecuteScalar
                        Catch exc As Exception
                            decDiasTrabVac = 0
                        End Try

                        ' aUni "1" means the modCveOrd and modCveSep sums are in hours and must be
                        ' divided by the hours per day; the vacation sum is used as it is.
                        Try
                            strUniBas = dr1("aUni")
                        Catch exc As Exception
                            strUniBas = "0"
                        End Try

                        ' Example: 1600 ordinary hours and 80 modCveSep hours at 8 hours a day
                        ' give 200 + 10 days, before the vacation sum is added.
                        If strUniBas = "1" Then
                            Try
                                decHrsDia = dr1("aHrsDia")
                            Catch exc As Exception
                                decHrsDia = 8
                            End Try
                            If decHrsDia = 0 Then
                                decHrsDia = 8
                            End If
                            decDiasTrabOrd = decDiasTrabOrd / decHrsDia
                            decDiasTrabSep = decDiasTrabSep / decHrsDia
                        End If

                        ' Below the base days modDecDiaBasAgu, the table bonus days are scaled by
                        ' days worked over the base; at or above it they stay whole. Example: base
                        ' 365, 182.5 days worked and 15 table days give 7.5. Dividing by 1 when
                        ' the base is 0 keeps the division away from zero.
                        decDiasTrab = decDiasTrabOrd + decDiasTrabSep + decDiasTrabVac
                        decDiasTrab = Math.Round(decDiasTrab, 2)
                        If decDiasTrab < modDecDiaBasAgu Then
                            If modDecDiaBasAgu = 0 Then
                                decDiaAgu = (decDiasTrab * decDiaAgu) / 1
                            Else
                                decDiaAgu = (decDiasTrab * decDiaAgu) / modDecDiaBasAgu
                            End If

                        End If

                        ' The amount is daily salary times prorated days, less the amount already
                        ' paid, floored at 0. For example, 300 × 7.5 = 2250, minus 1000 paid,
                        ' leaves 1250.
                        decDiaAgu = Math.Round(decDiaAgu, 2)
                        decImpAgu = decSueDia * decDiaAgu

                        decImpAgu = decImpAgu - decImpPag
                        If decImpAgu < 0 Then
                            decImpAgu = 0
                        End If

                        ' The remaining days subtract the days already paid and have no floor at
                        ' 0. Vacation days and amount are not prorated.
                        decDiaAgu = decDiaAgu - decDiaPag
                        decImpVac = decSueDia * decDiaVac
                        dr1("aDiaVac") = decDiaVac
                        dr1("aImpVac") = decImpVac
                        dr1("aDiaAgu") = decDiaAgu
                        dr1("aImpAgu") = decImpAgu
                        dr1("aNomc") = strNomCom.Trim
                        dr1("aCiuEdo") = strCiuEdo.Trim
                        dr1("aCiun") = strNomCiu.Trim
                        dr1("aEdon") = strNomEdo.Trim
                        dr1("aEda") = intEdad
                        dr1("aAnt") = intAntig
                        dr1("aCiuEdoNac") = strNomCiu.Trim & " " & strNomEdo.Trim

                        ' These labels were set by Asigna_Combos for this row.
                        dr1("aNtra") = strTra.Trim
                        dr1("aNpla") = strPla.Trim
                        dr1("aNtip") = strTip.Trim
                        dr1("aNtur") = strTur.Trim
                        dr1("aNemp") = strEmp2.Trim
                        dr1("aNcla") = strCla.Trim
                        dr1("aNsex") = strSex.Trim
                        dr1("aNeci") = strEci.Trim
                        dr1("aNuni") = strUni.Trim
                        dr1("aNbas") = strBas.Trim
                        dr1("aNtipSan") = strTipSan.Trim
                        dr1("aAntigMes") = intAntigMes
                        ' Leftover months after whole years: 100 completed months with 8 years
                        ' gives 100 - 96 = 4.
                        dr1("aAmeses") = intAntigMes - (intAntig * 12)
                        ' Birth month and day padded to two digits, e.g. "03" and "07"; the
                        ' birthday report filters on aMesOno.
                        dr1("aMesOno") = StrDup(2 - Len(datFecNac.Month.ToString.Trim), "0") & datFecNac.Month.ToString.Trim
                        dr1("aDia") = StrDup(2 - Len(datFecNac.Day.ToString.Trim), "0") & datFecNac.Day.ToString.Trim
                        ' The photo is loaded last, so a DBNull aImg, which throws here, costs no
                        ' other column of the row.
                        strNomImg = dr1("aImg")
                        Cargar_Imagen()
                    Catch exc As Exception
                    End Try
                Catch exc As Exception
                    MessageBox.Show(exc.Message)
                End Try
            Next
            ' Both connections are closed once, after the loop.
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Loads vwVac into datTabVac sorted by aCve, the order that the first-match search in Leer_Vac
    ''' relies on. On error a message appears and davTabVac is not reassigned. The connection closes
    ''' in Finally, and the filled table and its default view stay in use after the DataSet's
    ''' Dispose.
    ''' </summary>
    Private Sub Cargar_TabVac()
        Try
            cnnBDTabVac.ConnectionString = modstrcnnBDNom
            cnnBDTabVac.Open()

            strTabVac = "SELECT * FROM vwVac " & _
            " ORDER BY aCve"
            dapTabVac.SelectCommand = New SqlClient.SqlCommand(strTabVac, cnnBDTabVac)
            dasTabVac = New DataSet
            dapTabVac.Fill(dasTabVac, "TabVac")
            datTabVac = dasTabVac.Tables("TabVac")
            If dasTabVac Is Nothing = False Then
                davTabVac = New System.Data.DataView
                davTabVac = dasTabVac.Tables("TabVac").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapTabVac.Dispose()
            dasTabVac.Dispose()
            cnnBDTabVac.Close()
            cnnBDTabVac.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Takes the first row whose key aCve is at or above strAntig. With two-digit keys, this picks
    ''' the first bracket reaching the seniority. Example: with keys "01", "02", "03", seniority 0
    ''' ("00") matches "01", and 2 matches "02". Rows are read from the table by position, which
    ''' follows the ORDER BY of Cargar_TabVac.
    ''' </summary>
    Private Sub Leer_Vac()
        If davTabVac.Count > 0 Then
            ' Vacation and bonus days are reset for each employee. If the table has rows but no key
            ' reaches the seniority, they stay at 0.
            decDiaVac = 0
            decDiaAgu = 0
            For intJ = 0 To davTabVac.Count - 1
                Try
                    dr2 = dasTabVac.Tables("TabVac").Rows(intJ)
                    If strAntig <= dr2("aCve") Then
                        decDiaVac = dr2("aVac")
                        decDiaAgu = dr2("aAgu")
                        Exit For
                    End If
                Catch exc As Exception
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Looks up a city by strCveCiu on cnnBDNomCiu, which the caller must have opened, and takes
    ''' the city and state names from the second and third columns by position. Both names and
    ''' bolExisteCiu are cleared first, so a code with no row leaves them empty. The key is embedded
    ''' as text through PreparaStr.
    ''' </summary>
    Private Sub Leer_Ciu()
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            strCiu = "SELECT * FROM NomCiu " & _
            "WHERE NomCiu_Cve = " & PreparaStr(strCveCiu)
            cmdCiu = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            dapCiu.SelectCommand = New SqlClient.SqlCommand(strCiu, cnnBDNomCiu)
            darCiu = cmdCiu.ExecuteReader()
            If darCiu.HasRows Then
                If darCiu.Read Then
                    Try
                        strNomCiu = darCiu.GetString(1).Trim
                    Catch exc As Exception
                        strNomCiu = ""
                    End Try
                    Try
                        strNomEdo = darCiu.GetString(2).Trim
                    Catch exc As Exception
                        strNomEdo = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            darCiu.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Checks a department code with a parameterized query on cnnBDNomDep, which must already be
    ''' open. The flag and name are reset first, so a code with no row reports bolExisteDep as
    ''' False; the name comes from the second column by position.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep " & _
            "WHERE NomDep_Cve = @Cve"
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            cmdDep.Parameters.AddWithValue("@Cve", strCveDep.Trim)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader()
            If darDep.HasRows Then
                If darDep.Read Then
                    Try
                        strNomDep = darDep.GetString(1).Trim
                    Catch exc As Exception
                        strNomDep = ""
                    End Try
                    bolExisteDep = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as Leer_Dep, for the classification table, reporting through bolExisteCla.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla " & _
            "WHERE NomCla_Cve = @Cve"
            cmdCla = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            cmdCla.Parameters.AddWithValue("@Cve", strCveCla.Trim)
            dapCla.SelectCommand = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader()
            If darCla.HasRows Then
                If darCla.Read Then
                    Try
                        strNomCla = darCla.GetString(1).Trim
                    Catch exc As Exception
                        strNomCla = ""
                    End Try
                    bolExisteCla = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern, for positions. Besides the name, it reads the third column as a decimal into
    ''' decSueDia, or 0 when it is not a readable decimal.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue " & _
            "WHERE NomPue_Cve = @Cve"
            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            cmdPue.Parameters.AddWithValue("@Cve", strCvePue.Trim)
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader()
            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        strNomPue = darPue.GetString(1).Trim
                    Catch exc As Exception
                        strNomPue = ""
                    End Try
                    Try
                        decSueDia = darPue.GetDecimal(2)
                    Catch exc As Exception
                        decSueDia = 0
                    End Try
                    bolExistePue = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern, for groups, reporting through bolExisteGpo.
    ''' </summary>
    Private Sub Leer_Gpo()
        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo " & _
            "WHERE NomGpo_Cve = @Cve"
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            cmdGpo.Parameters.AddWithValue("@Cve", strCveGpo.Trim)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strNomGpo = darGpo.GetString(1).Trim
                    Catch exc As Exception
                        strNomGpo = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Turns the coded columns of dr1 into display labels held in form fields, which carga_Vista
    ''' copies into the label columns; strBas also picks the salary source there. An unreadable
    ''' column counts as code "0" (blood type as "6"). A code with no matching Case leaves the field
    ''' holding its previous text.
    ''' </summary>
    Private Sub Asigna_Combos()
        Try
            strTem = dr1("aTra")
        Catch exc As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0"
                strTra = "SINDICALIZADO"
            Case "1"
                strTra = "CONFIANZA"
        End Select
        Try
            strTem = dr1("aPla")
        Catch exc As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0"
                strPla = "PLANTA"
            Case "1"
                strPla = "EVENTUAL"
            Case "2"
                strPla = "CONFIANZA"
            Case "3"
                strPla = "SINDICALIZADO"
            Case "4"
                strPla = "A PRUEBA"
        End Select
        Try
            strTem = dr1("aTip")
        Catch exc As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0"
                strTip = "ADMINISTRATIVO"
            Case "1"
                strTip = "OBRERO"
            Case "2"
                strTip = "OTROS"
        End Select
        Try
            strTem = dr1("aTur")
        Catch exc As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0"
                strTur = "MATUTINO"
            Case "1"
                strTur = "VESPERTINO"
            Case "2"
                strTur = "NOCTURNO"
        End Select
        Try
            strTem = dr1("aEmp")
        Catch exc As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0"
                strEmp2 = "ADMINISTRATIVO"
            Case "1"
                strEmp2 = "DIRECTO"
            Case "2"
                strEmp2 = "INDIRECTO"
        End Select
        Try
            strTem = dr1("aCla")
        Catch exc As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0"
                strCla = "FIJO"
            Case "1"
                strCla = "MIXTO"
            Case "2"
                strCla = "VARIABLE"
        End Select
        Try
            strTem = dr1("aSex")
        Catch exc As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0"
                strSex = "HOMBRE"
            Case "1"
                strSex = "MUJER"
        End Select
        Try
            strTem = dr1("aEci")
        Catch exc As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0"
                strEci = "SOLTERO"
            Case "1"
                strEci = "CASADO"
            Case "2"
                strEci = "VIUDO"
            Case "3"
                strEci = "DIVORCIADO"
            Case "4"
                strEci = "UNION LIBRE"
        End Select

        Try
            strTem = dr1("aUni")
        Catch exc As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0"
                strUni = "DIAS"
            Case "1"
                strUni = "HORAS"
        End Select

        Try
            strTem = dr1("aBas")
        Catch exc As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0"
                strBas = "PUESTO"
            Case "1"
                strBas = "PERSONAL"
        End Select
        Try
            strTem = dr1("aTipSan")
        Catch exc As Exception
            strTem = "6"
        End Try
        Select Case strTem
            Case "0"
                strTipSan = "A  RH-"
            Case "1"
                strTipSan = "A  RH+"
            Case "2"
                strTipSan = "B  RH-"
            Case "3"
                strTipSan = "B  RH+"
            Case "4"
                strTipSan = "AB  RH-"
            Case "5"
                strTipSan = "AB  RH+"
            Case "6"
                strTipSan = "O  RH-"
            Case "7"
                strTipSan = "O  RH+"
        End Select

    End Sub
    ''' <summary>
    ''' Reapplies the filters, rebinds the grid, moves to the first row when any row is visible,
    ''' then refreshes the count label.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdEmp.DataSource = davEmp
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
        lblReg.Text = davEmp.Count.ToString
    End Sub
    ''' <summary>
    ''' Builds the DataView RowFilter from the non-empty boxes, each as a prefix match: the typed
    ''' text goes through EscapaLike and gets the trailing "*" wildcard. Conditions are joined with
    ''' AND, so name "MAR" and department "010" give (aNomc LIKE 'MAR*') AND (aDep LIKE '010*').
    ''' Empty boxes with the active-only box unchecked give an empty filter, which shows all rows.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFilNombre = "(aNomc LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilCla = "(aClac LIKE " & PreparaStr(EscapaLike(txtCla.Text) & "*") & ")"
        strFilDep = "(aDep LIKE " & PreparaStr(EscapaLike(txtDep.Text) & "*") & ")"
        strFilPue = "(aPue LIKE " & PreparaStr(EscapaLike(txtPue.Text) & "*") & ")"
        strFilGpo = "(aGpo LIKE " & PreparaStr(EscapaLike(txtGpo.Text) & "*") & ")"
        ' Active employees are those with aSta "0".
        strFilAct = "(aSta = " & PreparaStr("0") & ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then
            If txtNombre.Text <> "" Then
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
        If chkSolAct.Checked = True Then
            If strFiltro = "" Then
                strFiltro = strFilAct
            Else
                strFiltro = strFiltro & " AND " & strFilAct
            End If
        End If
        davEmp.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub
    ''' <summary>
    ''' Disables the grid and the buttons at positions 2 and 4.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdEmp.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub
    ''' <summary>
    ''' The index is taken against davEmp, so it refers to the filtered and sorted view the grid
    ''' shows; an index of -1 throws.
    ''' </summary>
    Private Sub Asigna_campos()
        modClaveEmp = davEmp.Item(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdEmp, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    ''' <summary>
    ''' Reads every row of vwEmp into a fresh DataSet under tabEmp and binds its default view, which
    ''' has no filter or sort. The connection closes in Finally even on error. carga_Vista later
    ''' reuses the same connection object and sets its connection string again.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT * FROM vwEmp "
            dapEmp.SelectCommand = New System.Data.SqlClient.SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not dasEmp Is Nothing Then
                davEmp = New System.Data.DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
                grdEmp.DataSource = davEmp
                If grdEmp.CurrentRowIndex <> -1 Then
                    grdEmp.CurrentRowIndex = 0
                    grdEmp.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes only the photo column of each row, with the same positional walk as carga_Vista; a
    ''' row that fails is skipped silently.
    ''' </summary>
    Private Sub Cargar_Imagenes()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        For intI = 0 To davEmp.Count - 1
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                strNomImg = dr1("aImg")
                Cargar_Imagen()
            Catch exc As Exception
            End Try
        Next
        cnnBDNom.Close()
        cnnBDNom.Dispose()
    End Sub
    ''' <summary>
    ''' Reads the photo named by strNomImg under modPathEmpleados, or a fixed default image when
    ''' that file does not exist, and stores the whole file as bytes in aJpg of dr1. Any failure
    ''' leaves aJpg unchanged.
    ''' </summary>
    Private Sub Cargar_Imagen()
        Try
            If File.Exists(modPathEmpleados & strNomImg) Then
                fs = New FileStream(modPathEmpleados & strNomImg, FileMode.Open, FileAccess.Read)
            Else
                fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open, FileAccess.Read)
            End If
            br = New BinaryReader(fs)
            Dim photo As Byte() = New Byte(fs.Length) {}
            photo = br.ReadBytes(Convert.ToInt32(fs.Length))
            dr1("aJpg") = photo
        Catch exc As Exception
        Finally
            br.Close()
            fs.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Clears every filter box and the active-only check; while bLoad is True the handlers ignore
    ''' these changes.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        txtCla.Text = ""
        txtDep.Text = ""
        txtPue.Text = ""
        txtGpo.Text = ""
        chkSolAct.Checked = False
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input becomes the unquoted word NULL. Other input has single quotes
    ''' doubled and is trimmed and quoted, so "O'Neil " becomes 'O''Neil'. The same literal form
    ''' serves both SQL text and DataView filters.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
#End Region
End Class
