' Lists employees in a grid narrowed by classification, department, position, group and name
' prefixes, works out each listed employee's profit-sharing (PTU) amounts into that grid, and
' either hands back a chosen employee key through modClaveEmp or prints the result. On load the
' employee view is read into davEmp, each row's full name is filled from NomEmp through nested
' catalog lookups, and every filter change rebuilds the view's RowFilter. Printing first sums days
' and capped income over qualifying NomEmp rows and loads a tax table. It then walks the grid row
' by row, splitting the configured amount between days worked and income, topping it up to a
' compensation floor and subtracting tax, and gives davEmp to the report form. Helpers share state
' through form fields: the caller sets a key field such as strClave or strCvePue, and afterwards
' reads results such as bolExistePue or decUnit.
Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarPtu

    ''' <summary>
    ''' InitializeComponent must run before Load, because every handler below works with the
    ''' designer controls it creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Supplies the logo image that Load places in PicLogo.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' One report form instance lives as long as this form and is shown modally each time
    ''' Proceso_Imprimir runs, with modRep and modDataView set just before it opens.
    ''' </summary>
    Dim frmImp As New frmNom_ImpReportes

    ''' <summary>
    ''' Each lookup has its own connection because Leer_Emp keeps its reader open on cnnBDNomEmp
    ''' while it calls Leer_Pue, Leer_Dep, Leer_Gpo and Leer_ClaCon, and a SqlConnection without
    ''' multiple active result sets allows only one open reader. Connections are opened, closed and
    ''' disposed around their use, and ConnectionString is set again before every Open because
    ''' Dispose clears it.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomTab As New SqlConnection
    Dim cnnBDAcu As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomClaCon As New SqlConnection
    Dim cnnBDNomFolio As New SqlConnection
    Dim cnnBDNomCon As New SqlConnection
    Dim cnnBDNomIngr As New SqlConnection
    Dim cnnBDNomEgre As New SqlConnection
    Dim cnnBDNomDep As New SqlConnection
    Dim cnnBDNomPue As New SqlConnection
    Dim cnnBDNomGpo As New SqlConnection
    Dim cnnBDNomCla As New SqlConnection
    Dim cnnBDNomCiu As New SqlConnection

    ''' <summary>
    ''' Each catalog gets the same group of fields: adapter, DataSet, command, SQL text, view,
    ''' reader and table. The Nom group is also used by Crear_davNom and Registrar_EnGrid.
    ''' </summary>
    Dim dapNom As New SqlDataAdapter
    Dim dasNom As New DataSet
    Dim cmdNom As New SqlCommand
    Dim strNom As String ' Nomina
    Dim davNom As New DataView
    Dim darNom As SqlDataReader
    Dim datNom As New DataTable

    Dim dapAcu As New SqlDataAdapter
    Dim dasAcu As New DataSet
    Dim cmdAcu As New SqlCommand
    Dim strAcu As String
    Dim davAcu As New DataView
    Dim darAcu As SqlDataReader
    Dim datAcu As New DataTable

    ''' <summary>
    ''' davEmp is the view behind grdEmp. Its RowFilter holds the text-box filters, and Calcular_Ptu
    ''' writes each employee's PTU columns into it before it goes to the report.
    ''' </summary>
    Dim dapEmp As New SqlDataAdapter
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim darEmp As SqlDataReader
    Dim datEmp As New DataTable

    Dim dapIngr As New SqlDataAdapter
    Dim dasIngr As New DataSet
    Dim cmdIngr As New SqlCommand
    Dim strIngr As String
    Dim davIngr As New DataView
    Dim darIngr As SqlDataReader
    Dim datIngr As New DataTable

    Dim dapEgre As New SqlDataAdapter
    Dim dasEgre As New DataSet
    Dim cmdEgre As New SqlCommand
    Dim strEgre As String
    Dim davEgre As New DataView
    Dim darEgre As SqlDataReader
    Dim datEgre As New DataTable

    ''' <summary>
    ''' Tax rows loaded by Carga_TablaIsptMes and scanned in aInf order by Leer_Ispt.
    ''' </summary>
    Dim dapTab As New SqlDataAdapter
    Dim cmdTab As New SqlCommand
    Dim darTab As SqlDataReader
    Dim dasTab As New DataSet
    Dim strTab As String
    Dim davTab As New DataView
    Dim datTab As New DataTable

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

    Dim dapCiu As New SqlDataAdapter
    Dim darCiu As SqlDataReader
    Dim dasCiu As New DataSet
    Dim cmdCiu As New SqlCommand
    Dim strCiu As String
    Dim davCiu As New DataView
    Dim datCiu As New DataTable

    Dim dapCon As New SqlDataAdapter
    Dim darCon As SqlDataReader
    Dim dasCon As New DataSet
    Dim cmdCon As New SqlCommand
    Dim strCon As String
    Dim davCon As New DataView
    Dim datCon As New DataTable

    Dim dapClaCon As New SqlDataAdapter
    Dim darClaCon As SqlDataReader
    Dim dasClaCon As New DataSet
    Dim cmdClaCon As New SqlCommand
    Dim strClaCon As String
    Dim davClaCon As New DataView
    Dim datClaCon As New DataTable

    Dim dapCdx As New SqlDataAdapter
    Dim strCdx As String

    ''' <summary>
    ''' Calcular_Totales builds a new cmdSum for each of its two aggregates.
    ''' </summary>
    Dim cmdSum As New SqlCommand
    Dim strSum As String

    Dim cmdDatos As New SqlCommand
    Dim strDatos As String

    Dim strIncFolio As String
    Dim cmdFolio As New SqlCommand
    Dim strFolio As String


    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strClave As String
    Dim strNomCom As String
    Dim strCveCiu As String
    Dim strCvePue As String
    Dim strCveDep As String
    Dim strCveGpo As String
    Dim strTem As String
    Dim strTra As String
    Dim strPla As String
    Dim strTip As String
    Dim strTur As String
    Dim strSex As String
    Dim strEci As String
    Dim strUni As String
    Dim strBas As String
    Dim strNomCiu As String
    Dim strNomEdo As String
    Dim strCiuEdo As String
    Dim strCiuEdoNac As String
    Dim strNomImg As String
    Dim strMsg As String
    Dim strTipSan As String
    ''' <summary>
    ''' intI is the loop counter for carga_Vista, Leer_Ispt and Cargar_Imagenes; none of these calls
    ''' another of them while looping, so the counter is not overwritten mid-loop. intJ does the
    ''' same job for Carga_ConIngr and Carga_ConEgre.
    ''' </summary>
    Dim intI As Int32
    Dim intEdad As Int32
    Dim intAntig As Int32
    Dim intIngr As Int32
    Dim intEgre As Int32
    Dim intFolio As Int32
    Dim intJ As Int32
    Dim intMax As Int32
    ''' <summary>
    ''' Loop counter of Calcular_Ptu; the grid's current row advances in step with it.
    ''' </summary>
    Dim intEmp As Int32
    ''' <summary>
    ''' Each catalog reader sets its flag to True when it finds a row, and the caller checks the
    ''' flag afterwards. bolExisteCla, bolExisteDep, bolExistePue and bolExisteGpo decide whether a
    ''' typed key is accepted.
    ''' </summary>
    Dim bolExisteCiu As Boolean
    Dim bolExisteEmp As Boolean
    Dim bolExisteDep As Boolean
    Dim bolExistePue As Boolean
    Dim bolExisteCla As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteFolNom As Boolean
    Dim bolExisteCon As Boolean
    Dim bolExisteClaCon As Boolean

    Dim strRfc As String
    Dim strPat As String
    Dim strMat As String
    Dim strDom As String
    Dim strExt As String
    Dim strInt As String
    Dim strEmp2 As String
    Dim strCol As String
    Dim strCp As String
    Dim strEmpImg As String
    Dim strTel As String
    Dim strEma As String
    Dim strIms As String
    Dim strNomCla As String
    Dim strCur As String
    Dim strNomPue As String
    Dim strNomDep As String
    Dim strNomGpo As String
    Dim strCiuNac As String
    Dim strCta As String
    Dim strEdad As String
    Dim strFecIng As String
    Dim strNomc As String
    Dim strUnid As String
    Dim strConI As String
    Dim strConE As String
    Dim strNconI As String
    Dim strNconE As String
    Dim strUnidI As String
    Dim strUnidE As String
    Dim strFilCla As String
    Dim strFilDep As String
    Dim strFilPue As String
    Dim strFilNom As String
    Dim strFilTip As String
    Dim strFilGpo As String
    Dim strPreAho As String

    ''' <summary>
    ''' Line amounts that Registrar_EnGrid multiplies into extended values.
    ''' </summary>
    Dim decCanI As Decimal
    Dim decUniI As Decimal
    Dim decExtI As Decimal
    ''' <summary>
    ''' Leer_Pue writes the position's rate into decSueDia, but Calcular_Ptu reloads it from each
    ''' grid row's aSueDia before use, so only the grid value reaches the PTU calculation.
    ''' </summary>
    Dim decSueDia As Decimal
    Dim decSueInt As Decimal
    Dim decSub As Decimal
    Dim decTot As Decimal
    Dim decCanE As Decimal
    Dim decUniE As Decimal
    Dim decExtE As Decimal
    ''' <summary>
    ''' Income handed to Calcular_Ispt, which picks the tax bracket from it.
    ''' </summary>
    Dim decTotIng As Decimal
    Dim decTotDed As Decimal
    Dim decOrdSep As Decimal
    Dim decIngGra As Decimal
    Dim decIngExe As Decimal
    Dim decSubEmp As Decimal
    Dim decDiasEmp As Decimal
    Dim decIngrEmp As Decimal
    Dim decIspt As Decimal
    Dim decImss As Decimal
    Dim decOrd As Decimal
    Dim decSep As Decimal

    Dim strFechaG As String
    Dim strCveFol As String
    Dim strFol As String
    Dim strNum As String
    Dim strCveEmp As String
    Dim strDes As String
    Dim strFilFecha As String


    Dim strCveCon As String
    Dim strFec1 As String
    Dim strFec2 As String
    Dim strDesCon As String

    '------------------- Ptu -------------------------------
    Dim decImp As Decimal
    ''' <summary>
    ''' Income cap. Zero means no cap, both in the loop of Calcular_Ptu and in the SQL of
    ''' Calcular_Totales.
    ''' </summary>
    Dim decTope As Decimal
    ''' <summary>
    ''' Totals over qualifying NomEmp rows, used as the denominators of each employee's share.
    ''' </summary>
    Dim decTotDias As Decimal
    Dim decTotIngr As Decimal

    ''' <summary>
    ''' The two pools the distributed amount is split into.
    ''' </summary>
    Dim decPtuDia As Decimal
    Dim decPtuIng As Decimal

    ''' <summary>
    ''' Per-employee results, written back into the employee's grid row.
    ''' </summary>
    Dim decPtuDiaEmp As Decimal
    Dim decPtuIngEmp As Decimal
    Dim decPtuComEmp As Decimal
    Dim decPtuIsptEmp As Decimal
    Dim decComEmp As Decimal
    Dim decPtuSubEmp As Decimal

    ''' <summary>
    ''' decPtuIspt1 is tax on salary plus PTU and decPtuIspt2 is tax on salary alone; their
    ''' difference is the tax charged to the PTU.
    ''' </summary>
    Dim decPtuIspt1 As Decimal
    Dim decPtuIspt2 As Decimal
    Dim decPtuIspt As Decimal
    Dim decPtuTot As Decimal
    Dim decPtuNeto As Decimal

    ''' <summary>
    ''' Bracket values set by Leer_Ispt. decUnit is the tax Calcular_Ispt leaves behind and
    ''' decSubPag is the subsidy it works out.
    ''' </summary>
    Dim decFij As Decimal
    Dim decPorc As Decimal
    Dim decLimInf As Decimal
    Dim decLimSup As Decimal
    Dim decUnit As Decimal
    Dim decSubFij As Decimal
    Dim decSubPag As Decimal

    ''' <summary>
    ''' Figures brought to the salary's monthly scale in Calcular_Valores.
    ''' </summary>
    Dim decSueMesEmp As Decimal
    Dim decPtuMesEmp As Decimal

    ''' <summary>
    ''' While True, the text-box TextChanged handlers return at once, so clearing the filters during
    ''' Load neither runs lookups nor refilters a grid that is not loaded yet.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim Respuesta
    Dim datFecNac As Date
    Dim datFecIng As Date

    ''' <summary>
    ''' Shared row cursor: carga_Vista, Carga_ConIngr, Carga_ConEgre and Cargar_Imagenes point it at
    ''' a row, and helpers such as Cargar_Imagen write into that row.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow

    ' Para cargar el logotipo en un PictureBox 
    Dim fs As System.IO.FileStream                      ' Flujo para leer el archivo
    Dim br As System.IO.BinaryReader                    ' Lector binario del flujo

    ''' <summary>
    ''' Load order matters: filters are reset with bLoad set, Exhibe_grid fills davEmp, carga_Vista
    ''' adds full names, and only then does Procesa_grid apply the now-empty filter and bind.
    ''' modClaveDep is cleared so an earlier department pick is not reused.
    ''' </summary>
    Private Sub frmNom_ConsultarPtu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveDep = ""

        bLoad = True
        Inicializar_filtros()
        bLoad = False

        ' Exhibe el mantenimiento
        Exhibe_grid()

        ' Carga Catálogo completo de empleados
        carga_Vista()

        Procesa_grid()
        Tool_tips()
        modStrSort = ""

        ' When modStaRep is 1 the Insert button is disabled, but a double-click on a row still
        ' runs Asigna_campos.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If

        Me.Text = "Sistema de Nómina - Consultar PTU"
        GroupBox5.Enabled = False
        tbaPrincipal.Buttons(8).Visible = False

        txtNombre.Focus()
    End Sub

    ''' <summary>
    ''' Buttons are chosen by index: 2 shows all, 4 returns the selected key, 6 prints. Any other
    ''' index does nothing.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                ' Exhibir todo
                Cursor.Current = Cursors.WaitCursor
                ' Clearing the text boxes fires their TextChanged handlers, since bLoad is False
                ' after Load. Empty text runs no lookup, only a refilter, and Exhibe_grid then
                ' reloads the view from the database.
                Inicializar_filtros()
                Exhibe_grid()
                Cursor.Current = Cursors.Default
            Case 4
                ' Insertar
                Try
                    ' Asigna_campos throws when no row is current; the catch keeps the form open
                    ' instead of closing it without a key.
                    Asigna_campos()
                    Close()
                Catch ex As Exception
                    Exit Try
                End Try
            Case 6
                ' Imprimir
                If modDecDiasCPtu > 0 Then
                    If Mid(modVecNom, 6, 1) = "1" Then
                        strMsg = "NOTA: ISPT = ISPT(Ptu + Compensación)."
                    Else
                        strMsg = "NOTA: ISPT = ISPT(Ptu) + ISPT(Compensación)."
                    End If
                Else
                    strMsg = ""
                End If
                ' The maximum shown is the base cap raised by the extra percentage, as in
                ' Calcular_Ptu: a base of 200,000.00 with 20.0% gives 240,000.00.
                MessageBox.Show("PARAMETROS PARA CALCULO DE PTU:" & vbCr & vbCr & _
                "Importe a repartir de PTU:  " & Format(modDecPtuImp, "#,##0.00") & vbCr & _
                "Tope de ingreso:  " & Format(modDecPtuTop, "#,##0.00") & vbCr & _
                "Porcentaje adicional al tope:  " & Format(modDecPtuPorTop, "##0.0") & "%" & vbCr & _
                "Tope máximo ingreso:  " & Format(modDecPtuTop * (1 + modDecPtuPorTop / 100), "#,##0.00") & vbCr & _
                "Porcentaje aplicable a días trabajados:  " & Format(modDecPorcDia, "##0.0") & "%" & vbCr & _
                "Porcentaje aplicable a Percepciones:  " & Format(modDecPorcImp, "##0.0") & "%" & vbCr & _
                "Días mínimo trabajados para pago de PTU:  " & Format(modDecDiasPptu, "##0") & vbCr & _
                "Días mínimo como pago de PTU (compensación):  " & Format(modDecDiasCPtu, "##0") & vbCr & vbCr & _
                strMsg & vbCr, "Confirmar!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Cursor.Current = Cursors.WaitCursor
                Proceso_Imprimir()
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' Builds a filter summary in modMsg, runs the calculation over the rows now visible in davEmp,
    ''' shows the report modally, then records the report as a security activity.
    ''' </summary>
    Private Sub Proceso_Imprimir()
        strMsg = ""
        modFiltros = ""
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        ' Example: classification 001 and name JUAN give "PTU,  CLA 001,  JUAN". modMsg keeps at
        ' most 200 characters of it.
        modFiltros = "PTU"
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
        modMsg = Mid(modFiltros, 1, 200)

        ' The dates are read again here because the pickers may have changed since
        ' Inicializar_filtros set them.
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        ' Results are written into davEmp, so the report sees the PTU columns for exactly the
        ' filtered rows.
        Calcular_Ptu()

        modRep = 41
        modDataView = davEmp
        frmImp.ShowDialog()

        ' The activity text is cut to 200 characters before it is logged.
        strTipo = "R" : strActividad = "Reporte: PTU " & strMsg & "." : strActividad = Mid(strActividad, 1, 200)
        Registra_seguridad()

    End Sub

    ''' <summary>
    ''' Validation runs only once the key reaches the box's full length; shorter text just refilters
    ''' by prefix. An unknown key shows an error and returns before Procesa_grid, so the grid keeps
    ''' the filter from the previous keystroke. A known key moves focus to the department box.
    ''' </summary>
    Private Sub txtCla_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If bLoad Then
            Exit Sub
        End If
        If Len(txtCla.Text) = txtCla.MaxLength Then
            strCveCla = txtCla.Text
            cnnBDNomCla.ConnectionString = modstrcnnBDNom
            cnnBDNomCla.Open()
            Leer_Cla()
            cnnBDNomCla.Close()
            cnnBDNomCla.Dispose()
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
    ''' Enter or Down left-pads the key with zeros to three digits, so "7" becomes "007". The new
    ''' text fires TextChanged, which validates it when three is the box's MaxLength.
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
    ''' Enter, Tab and Escape are marked handled so the box does not process them. Any other key
    ''' gets through only if it is a digit or a control key such as Backspace.
    ''' </summary>
    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        If e.KeyChar = vbCr Or e.KeyChar = vbTab Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same full-length validation as the classification box; on success focus moves to the
    ''' position box.
    ''' </summary>
    Private Sub txtDep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If bLoad Then
            Exit Sub
        End If
        If Len(txtDep.Text) = txtDep.MaxLength Then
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
    ''' Same zero padding to three digits as txtCla_KeyDown.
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
    ''' Same digit-only rule as txtCla_KeyPress.
    ''' </summary>
    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
        If e.KeyChar = vbCr Or e.KeyChar = vbTab Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Escape or Up moves back to the classification box. With the other KeyUp handlers this gives
    ''' a backward chain: group, then position, then department, then classification.
    ''' </summary>
    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCla.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Same full-length validation as the classification box; on success focus moves to the group
    ''' box.
    ''' </summary>
    Private Sub txtPue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
        If bLoad Then
            Exit Sub
        End If
        If Len(txtPue.Text) = txtPue.MaxLength Then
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
                txtGpo.Focus()
            End If
        End If
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Same zero padding to three digits as txtCla_KeyDown.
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
    ''' Same digit-only rule as txtCla_KeyPress.
    ''' </summary>
    Private Sub txtPue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress
        If e.KeyChar = vbCr Or e.KeyChar = vbTab Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Escape or Up moves back to the department box.
    ''' </summary>
    Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtDep.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same full-length validation as the classification box; on success focus moves to the name
    ''' box.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If bLoad Then
            Exit Sub
        End If
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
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
                txtNombre.Focus()
            End If
        End If
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Same zero padding to three digits as txtCla_KeyDown.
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
    ''' Same digit-only rule as txtCla_KeyPress.
    ''' </summary>
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = vbCr Or e.KeyChar = vbTab Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Escape or Up moves back to the position box.
    ''' </summary>
    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtPue.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Every change, even a partial name, refilters at once; the text is matched as a prefix of
    ''' aNomc.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad Then
            Exit Sub
        End If
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Handles both click and cell change, so the whole current row stays highlighted however the
    ''' cursor moves. A value of -1 means the grid has no rows.
    ''' </summary>
    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.CurrentCellChanged, grdEmp.Click
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.Select(grdEmp.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' A double-click returns the row's key through modClaveEmp and closes the form.
    ''' </summary>
    Private Sub grdEmp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.DoubleClick
        If grdEmp.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Close()
        End If
    End Sub

    ''' <summary>
    ''' The lookup dialog leaves its choice in modClaveCla. Writing it into txtCla fires
    ''' TextChanged, which validates the key and refilters; an empty result just returns focus to
    ''' the box.
    ''' </summary>
    Private Sub mnuConCla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConta As New frmNom_ConsultarClasif
        frmConta.ShowDialog()
        If modClaveCla = "" Then
            txtCla.Focus()
        Else
            txtCla.Text = modClaveCla
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same pattern as the classification lookup, using modClaveDep and txtDep.
    ''' </summary>
    Private Sub mnuConDep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConta As New frmNom_ConsultarDeptos
        frmConta.ShowDialog()
        If modClaveDep = "" Then
            txtDep.Focus()
        Else
            txtDep.Text = modClaveDep
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same pattern as the classification lookup, using modClavePue and txtPue.
    ''' </summary>
    Private Sub mnuConPue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConta As New frmNom_ConsultarPuestos
        frmConta.ShowDialog()
        If modClavePue = "" Then
            txtPue.Focus()
        Else
            txtPue.Text = modClavePue
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same pattern as the classification lookup, using modClaveGpo and txtGpo.
    ''' </summary>
    Private Sub mnuConGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConta As New frmNom_ConsultarGrupos
        frmConta.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
        Cursor.Current = Cursors.Default
    End Sub

#Region "  Proceso "

    ''' <summary>
    ''' Caps, splits and taxes the configured amount for each row in davEmp. Cap example: a base of
    ''' 200,000 raised by 20% gives 240,000, and a zero base leaves income uncapped.
    ''' </summary>
    Private Sub Calcular_Ptu()
        ' Calcula el tope
        decTope = modDecPtuTop * (1 + (modDecPtuPorTop / 100))

        ' Calcula el Ptu por días y por ingresos
        decPtuDia = modDecPtuImp * modDecPorcDia / 100
        ' Example: 100,000 to distribute, with 50% for days and 50% for income, puts 50,000 in
        ' each pool.
        decPtuIng = modDecPtuImp * modDecPorcImp / 100

        ' Every share below divides by these totals, so they must be loaded before the loop. They
        ' are summed over all of NomEmp, not over the grid rows. Narrowing the grid with the
        ' filters therefore does not change how large each share is.
        Calcular_Totales()
        Carga_TablaIsptMes()

        ' The loop reads davEmp through the grid's current row, not through intEmp, so the grid
        ' must stay bound to davEmp. The index starts at 0 here and moves forward once per pass at
        ' Sig.
        grdEmp.CurrentRowIndex = 0
        intMax = davEmp.Count
        ' The progress bar runs from 0 to the row count, one step per employee.
        Parametros_ProgressBar()

        For intEmp = 0 To davEmp.Count - 1
            PBar1.PerformStep()
            Try
                strClave = davEmp(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
                strNomc = davEmp(grdEmp.CurrentRowIndex)("aNomc").ToString.Trim
                ' aDiaTra and aIngAnu are converted to Decimal implicitly; a null in either
                ' throws, and the catch skips that employee.
                decDiasEmp = davEmp(grdEmp.CurrentRowIndex)("aDiaTra")
                decIngrEmp = davEmp(grdEmp.CurrentRowIndex)("aIngAnu")
                ' Aplica el tope de ingreso
                If decTope > 0 AndAlso decIngrEmp > decTope Then
                    decIngrEmp = decTope
                End If
                decSueDia = davEmp(grdEmp.CurrentRowIndex)("aSueDia")
                ' Calcula PTU por compensación
                decComEmp = modDecDiasCPtu * decSueDia
                ' Below the minimum days worked the employee takes no PTU share or compensation.
                If decDiasEmp < modDecDiasPptu Then
                    decDiasEmp = 0
                    decIngrEmp = 0
                    decComEmp = 0
                End If
                ' Calcula Ptu por días
                If decTotDias = 0 Then
                    decPtuDiaEmp = 0
                Else
                    ' Example: 300 days out of a 3,000-day total, with a 50,000 day pool, gives
                    ' 5,000.
                    decPtuDiaEmp = (decDiasEmp / decTotDias) * decPtuDia
                End If
                ' Calcula Ptu por ingresos
                If decTotIngr = 0 Then
                    decPtuIngEmp = 0
                Else
                    ' Example: capped income of 240,000 out of a 2,400,000 total, with a 50,000
                    ' income pool, gives 5,000.
                    decPtuIngEmp = (decIngrEmp / decTotIngr) * decPtuIng
                End If
                ' Calcula Ptu por Ingresos por Días
                decPtuSubEmp = decPtuDiaEmp + decPtuIngEmp
                ' Calcula Ptu por Compensación
                If modDecDiasCPtu = 0 Then
                    decPtuComEmp = 0
                Else
                    If decPtuSubEmp > decComEmp Then
                        decPtuComEmp = 0
                    Else
                        decPtuComEmp = decComEmp - decPtuSubEmp
                    End If
                End If

                ' Total before tax, for example 10,000 + 5,000 = 15,000.
                decPtuTot = decPtuSubEmp + decPtuComEmp

                ' Calcular_Valores reads decPtuTot, decPtuSubEmp, decPtuComEmp and decSueDia from
                ' the fields just set, and leaves its results in decPtuIsptEmp and decPtuNeto.
                Calcular_Valores()

                ' Actualiza GRID
                davEmp(grdEmp.CurrentRowIndex)("aPtuDia") = decPtuDiaEmp
                davEmp(grdEmp.CurrentRowIndex)("aPtuIng") = decPtuIngEmp
                davEmp(grdEmp.CurrentRowIndex)("aPtuSub") = decPtuSubEmp
                davEmp(grdEmp.CurrentRowIndex)("aPtuCom") = decPtuComEmp
                davEmp(grdEmp.CurrentRowIndex)("aPtuIspt") = decPtuIsptEmp
                davEmp(grdEmp.CurrentRowIndex)("aPtuTot") = decPtuNeto

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                GoTo Sig
            End Try
Sig:        grdEmp.UnSelect(grdEmp.CurrentRowIndex())
            grdEmp.CurrentRowIndex = intEmp + 1
        Next

        ' After the loop the first row is selected again.
        PBar1.Visible = False
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
    End Sub

    ''' <summary>
    ''' Works out the tax on the PTU as the extra tax it adds to a month's salary. When the sixth
    ''' character of modVecNom is "1", the whole total is taxed at once; otherwise the
    ''' day-and-income share and the compensation are taxed separately and the two taxes are added.
    ''' </summary>
    Private Sub Calcular_Valores()

        If Mid(modVecNom, 6, 1) = "1" Then
            ' NOTA: ISPT = ISPT(Ptu + Compensación).
            ' Calcula Sueldo mensual del empleado
            decPtuMesEmp = decPtuTot - (15 * mdecUma)
            ' Example with mdecUma at 100: a total of 15,000 minus 1,500 leaves 13,500 to tax. A
            ' total at or below 1,500 makes the first tax 0.
            If decPtuMesEmp > 0 Then
                ' Brought to the salary's monthly scale: with mdecFacDiaMes at 30.4, 13,500 / 365
                ' × 30.4 ≈ 1,124.38, which is added to a salary of 500 × 30.4 = 15,200 before the
                ' tax lookup.
                decPtuMesEmp = decPtuMesEmp / 365 * mdecFacDiaMes
                ' Calculando Sueldo mensual
                decSueMesEmp = decSueDia * mdecFacDiaMes
                decTotIng = decPtuMesEmp + decSueMesEmp
                ' Calcula ISPT con Sueldo Mensual + Ptu
                Calcular_Ispt()
                decPtuIspt1 = decUnit
            Else
                decPtuIspt1 = 0
            End If
            decTotIng = decSueMesEmp
            ' Calcula ISPT con Sueldo Mensual
            Calcular_Ispt()
            decPtuIspt2 = decUnit
            ' The difference between tax on salary plus PTU and tax on salary alone is the PTU's
            ' tax; a negative difference becomes 0.
            decPtuIsptEmp = decPtuIspt1 - decPtuIspt2
            If decPtuIsptEmp < 0 Then
                decPtuIsptEmp = 0
            End If
        Else
            ' NOTA: ISPT = ISPT(Ptu) + ISPT(Compensación).
            ' Calcula Sueldo mensual del empleado
            decPtuMesEmp = decPtuSubEmp - (15 * mdecUma)
            ' Calcula ISPT por Ptu (Días e Ingresos)
            If decPtuMesEmp > 0 Then
                ' Same scaling as the other branch, but it starts from decPtuSubEmp, so the
                ' compensation is left out of this step.
                decPtuMesEmp = decPtuMesEmp / 365 * mdecFacDiaMes
                ' Calculando Sueldo mensual
                decSueMesEmp = decSueDia * mdecFacDiaMes
                decTotIng = decPtuMesEmp + decSueMesEmp
                ' Calcula ISPT con Sueldo Mensual + Ptu
                Calcular_Ispt()
                decPtuIspt1 = decUnit
            Else
                decPtuIspt1 = 0
            End If
            decTotIng = decSueMesEmp
            ' Calcula ISPT con Sueldo Mensual
            Calcular_Ispt()
            decPtuIspt2 = decUnit
            decPtuIsptEmp = decPtuIspt1 - decPtuIspt2
            If decPtuIsptEmp < 0 Then
                decPtuIsptEmp = 0
            End If
            ' Calcula ISPT por Compensación
            If decPtuComEmp > 0 Then
                ' The compensation is taxed on its own scaled amount, without the salary and with
                ' nothing subtracted first: 5,000 / 365 × 30.4 ≈ 416.44.
                decPtuMesEmp = decPtuComEmp / 365 * mdecFacDiaMes
                decTotIng = decPtuMesEmp
                Calcular_Ispt()
            Else
                decUnit = 0
            End If
            ' Suma ISPT por Ptu + ISPT por Compensación
            decPtuIsptEmp = decPtuIsptEmp + decUnit
        End If

        ' Calcular Neto
        decPtuNeto = decPtuTot - decPtuIsptEmp

    End Sub

    ''' <summary>
    ''' Produces the denominators for the shares in Calcular_Ptu. Both sums use the same
    ''' minimum-days rule, and the income sum the same cap, as the loop there.
    ''' </summary>
    Private Sub Calcular_Totales()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()

        strSum = "SELECT SUM(NomEmp_DiasTrab) FROM NomEmp WHERE NomEmp_DiasTrab >= @Min "
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        cmdSum.Parameters.AddWithValue("@Min", modDecDiasPptu)
        Try
            ' SUM over no qualifying rows returns NULL, which ExecuteScalar hands back as DBNull.
            ' Converting that to Decimal throws, so the catch turns the empty case into 0.
            decTotDias = cmdSum.ExecuteScalar
        Catch ex As Exception
            decTotDias = 0
        End Try

        ' The cap is applied to each row inside the SUM: rows of 300,000 and 100,000 with a
        ' 240,000 cap add up to 340,000. A @Tope of 0 leaves every income uncapped.
        strSum = "SELECT SUM(CASE WHEN @Tope > 0 AND NomEmp_IngAnual > @Tope THEN @Tope ELSE NomEmp_IngAnual END) FROM NomEmp WHERE NomEmp_DiasTrab >= @Min "
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        cmdSum.Parameters.AddWithValue("@Tope", decTope)
        cmdSum.Parameters.AddWithValue("@Min", modDecDiasPptu)
        Try
            decTotIngr = cmdSum.ExecuteScalar
        Catch ex As Exception
            decTotIngr = 0
        End Try

        cnnBDNom.Close()
        cnnBDNom.Dispose()

    End Sub

    ''' <summary>
    ''' Finds the bracket for decTotIng and applies it. With a lower limit of 15,000, 30% and a
    ''' fixed 2,000, an income of 16,324.38 gives (1,324.38 × 0.30) + 2,000 = 2,397.31 after
    ''' rounding to cents.
    ''' </summary>
    Private Sub Calcular_Ispt()
        Leer_Ispt()

        ' Calcula ISPT
        decUnit = ((decTotIng - decLimInf) * (decPorc / 100)) + decFij
        ' Redondea Ispt
        decUnit = Math.Round(decUnit, 2)

        ' Busca Subsidio para el Empleo
        If decUnit < decSubFij Then
            decSubPag = decSubFij - decUnit
            ' Redondea Subsidio
            decSubPag = Math.Round(decSubPag, 2)
            decUnit = 0
        Else
            decSubPag = 0
            decUnit = decUnit - decSubFij
            ' Prepara isptEmp con Redondeo 
            decUnit = Math.Round(decUnit, 2)
        End If

    End Sub

    ''' <summary>
    ''' Takes the first row, in aInf order, whose upper limit aSup is at or above decTotIng. decFij
    ''' and decPorc are reset first, so when no row qualifies both stay 0. An empty table leaves the
    ''' bracket fields untouched.
    ''' </summary>
    Private Sub Leer_Ispt()
        If davTab.Count > 0 Then
            decFij = 0
            decPorc = 0
            For intI = 0 To davTab.Count - 1
                Try
                    ' Rows are read from the table by position. davTab has no RowFilter or Sort,
                    ' so this order is the ORDER BY aInf of the load.
                    dr1 = dasTab.Tables("tblTab").Rows(intI)
                    If decTotIng <= CDec(dr1("aSup")) Then
                        decLimInf = dr1("aInf")
                        decLimSup = dr1("aSup")
                        decFij = dr1("aFij")
                        decPorc = dr1("aPor")
                        Exit For
                    End If
                Catch ex As Exception
                    Exit Try
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reloads the tax rows for table code "30" on each Calcular_Ptu run. A failure shows a message
    ''' and leaves the earlier davTab in place.
    ''' </summary>
    Private Sub Carga_TablaIsptMes()
        Try
            cnnBDNomTab.ConnectionString = modstrcnnBDNom
            cnnBDNomTab.Open()
            strTab = "SELECT * FROM vwTab WHERE aTab = " & PreparaStr("30") & " ORDER BY aInf"
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDNomTab)
            dasTab = New DataSet
            dapTab.Fill(dasTab, "tblTab")
            datTab = dasTab.Tables("tblTab")

            If Not dasTab Is Nothing Then
                davTab = New DataView
                davTab = dasTab.Tables("tblTab").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapTab.Dispose()
            dasTab.Dispose()
            cnnBDNomTab.Close()
            cnnBDNomTab.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Appends one line to davNom from the shared fields. Extended amounts are quantity times unit
    ''' price, for example 2 × 150.00 = 300.00. davNom must already have these columns, as loaded by
    ''' Crear_davNom.
    ''' </summary>
    Private Sub Registrar_EnGrid()
        Try
            With davNom.AddNew
                .BeginEdit()
                .Item("aCve") = strClave.Trim
                .Item("aNom") = strNomc.Trim
                .Item("aIngCve") = strConI.Trim
                .Item("aIngNom") = strNconI.Trim
                .Item("aIngCan") = decCanI
                .Item("aIngUnid") = strUnidI
                .Item("aIngUnit") = decUniI
                .Item("aIngExt") = decCanI * decUniI
                .Item("aEgrCve") = strConE.Trim
                .Item("aEgrNom") = strNconE.Trim
                .Item("aEgrCan") = decCanE
                .Item("aEgrUnid") = strUnidE
                .Item("aEgrUnit") = decUniE
                .Item("aEgrExt") = decCanE * decUniE
                .Item("aRfc") = strRfc
                .Item("aCurp") = strCur
                .Item("aIms") = strIms
                .Item("aCla") = strCla
                .Item("aPue") = strPue
                .Item("aDep") = strDep
                .Item("aFecIng") = strFecIng
                .Item("aSalDia") = decSueDia
                .Item("aSalInt") = decSueInt
                .Item("aSub") = decSub
                .EndEdit()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the vwNomina rows for key "00000" into tabNom and exposes them as davNom for
    ''' Registrar_EnGrid; strClave is left holding that key.
    ''' </summary>
    Private Sub Crear_davNom()
        strClave = "00000"
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strNom = "SELECT * FROM vwNomina WHERE aCve = " & PreparaStr(strClave)
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            dasNom = New DataSet
            dapNom.Fill(dasNom, "tabNom")
            datNom = dasNom.Tables("tabNom")

            If Not dasNom Is Nothing Then
                davNom = New DataView
                davNom = dasNom.Tables("tabNom").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNom.Dispose()
            dasNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs sp_AcumEmp2 for strClave between strFec1 and strFec2 into tabIngr. Fill opens and
    ''' closes cnnBDNomIngr itself when it is closed, but the caller must have given it a connection
    ''' string.
    ''' </summary>
    Private Sub Carga_davIngr()
        Try
            strIngr = "EXEC sp_AcumEmp2 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strClave) & ", " & PreparaStr("0") & ", " & PreparaStr("1")
            dapIngr.SelectCommand = New SqlCommand(strIngr, cnnBDNomIngr)
            dasIngr = New DataSet
            dapIngr.Fill(dasIngr, "tabIngr")
            datIngr = dasIngr.Tables("tabIngr")

            If Not dasIngr Is Nothing Then
                davIngr = New DataView
                davIngr = dasIngr.Tables("tabIngr").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            dapIngr.Dispose()
            dasIngr.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same as Carga_davIngr with "1" as the fourth argument instead of "0", filling tabEgre.
    ''' </summary>
    Private Sub Carga_davEgre()
        Try
            strEgre = "EXEC sp_AcumEmp2 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strClave) & ", " & PreparaStr("1") & ", " & PreparaStr("1")
            dapEgre.SelectCommand = New SqlCommand(strEgre, cnnBDNomEgre)
            dasEgre = New DataSet
            dapEgre.Fill(dasEgre, "tabEgre")
            datEgre = dasEgre.Tables("tabEgre")

            If Not dasEgre Is Nothing Then
                davEgre = New DataView
                davEgre = dasEgre.Tables("tabEgre").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            dapEgre.Dispose()
            dasEgre.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills aNomc for each loaded employee. The connections used by Leer_Emp and the lookups it
    ''' nests are opened once for the whole loop rather than once per employee, and closed after it.
    ''' An empty view does nothing.
    ''' </summary>
    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Parametros_ProgressBar()

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            cnnBDNomClaCon.ConnectionString = modstrcnnBDNom
            cnnBDNomClaCon.Open()
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()
            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()


            ' At load no RowFilter is set yet, so davEmp.Count equals the table's row count and
            ' intI can index the table rows directly.
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)

                    ' Carga datos del empleado
                    Try
                        strClave = dr1("aCve")
                        Leer_Emp()

                        Try
                            ' The first character of modVecNom picks surname-first order ("1") or
                            ' given-name-first order. strNom, strPat and strMat come from
                            ' Leer_Emp.
                            If Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
                            Else
                                strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
                            End If
                        Catch ex As Exception
                            strNomCom = ""
                        End Try
                        ' Writing into the DataRow shows the name in the bound grid and makes it
                        ' available to the name filter.
                        dr1("aNomc") = strNomCom.Trim
                    Catch ex As Exception
                        GoTo Sig
                    End Try

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                    GoTo Sig
                End Try
Sig:            ' Continua
            Next
            cnnBDNom.Close()
            cnnBDNom.Dispose()

            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomClaCon.Close()
            cnnBDNomClaCon.Dispose()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()

            PBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the NomEmp row for strClave on cnnBDNomEmp, which the caller must have open, into the
    ''' shared fields. Columns are read by ordinal position, so a change in NomEmp's column order
    ''' changes what lands in each field. Each read has its own Try, so a NULL column blanks only
    ''' that value.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        strRfc = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                    Try
                        strNom = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    Try
                        strPat = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strPat = ""
                    End Try
                    Try
                        strMat = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        strMat = ""
                    End Try
                    Try
                        strIms = darEmp.GetString(15).Trim
                    Catch ex As Exception
                        strIms = ""
                    End Try
                    Try
                        strCur = darEmp.GetString(16).Trim
                    Catch ex As Exception
                        strCur = ""
                    End Try

                    ' Busca Puesto
                    Try
                        ' While darEmp is still open, Leer_Pue, Leer_Dep, Leer_Gpo and Leer_ClaCon
                        ' query on their own connections, which carga_Vista opened.
                        strCvePue = darEmp.GetString(17).Trim
                        Leer_Pue()
                    Catch ex As Exception
                        strCvePue = ""
                    End Try
                    ' Busca Departamento
                    Try
                        strCveDep = darEmp.GetString(18).Trim
                        Leer_Dep()
                    Catch ex As Exception
                        strCveDep = ""
                    End Try
                    ' Busca Grupo
                    Try
                        strCveGpo = darEmp.GetString(19).Trim
                        Leer_Gpo()
                    Catch ex As Exception
                        strGpo = ""
                    End Try

                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch ex As Exception
                        decSueInt = 0
                    End Try

                    ' Carga Fecha de Ingreso
                    Try
                        ' A missing or unreadable hire date falls back to today's date.
                        datFecIng = darEmp.GetDateTime(36).ToShortDateString
                    Catch ex As Exception
                        datFecIng = Today.ToShortDateString
                    End Try
                    strFecIng = datFecIng.ToShortDateString
                    ' Busca Clasificacion contable
                    Try
                        strCveCla = darEmp.GetString(43).Trim
                        Leer_ClaCon()
                    Catch ex As Exception
                        strCla = ""
                    End Try
                    ' Set only after the row has been read.
                    bolExisteEmp = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the city and state names for strCveCiu on cnnBDNomCiu, which must be open. When no row
    ''' matches, both names are blank and the flag is False.
    ''' </summary>
    Private Sub Leer_Ciu()
        strNomCiu = "" : strNomEdo = ""
        bolExisteCiu = False
        Try
            strCiu = "SELECT * FROM NomCiu WHERE NomCiu_Cve = " & PreparaStr(strCveCiu)
            cmdCiu = New SqlCommand(strCiu, cnnBDNomCiu)
            dapCiu.SelectCommand = New SqlCommand(strCiu, cnnBDNomCiu)
            darCiu = cmdCiu.ExecuteReader
            If darCiu.HasRows Then
                If darCiu.Read Then
                    Try
                        strNomCiu = darCiu.GetString(1).Trim
                    Catch ex As Exception
                        strNomCiu = ""
                    End Try
                    Try
                        strNomEdo = darCiu.GetString(2).Trim
                    Catch ex As Exception
                        strNomEdo = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            darCiu.Close()
        End Try
    End Sub

    ''' <summary>
    ''' For each income row, looks up the concept description with key "0" and the row's aPos, and
    ''' stores it in aDCon. Leer_Con needs cnnBDNomCon open.
    ''' </summary>
    Private Sub Carga_ConIngr()
        strCveCon = "0"
        For intJ = 0 To davIngr.Count - 1
            Try
                dr1 = dasIngr.Tables("tabIngr").Rows(intJ)

                ' Busca descripción de la concepto
                Try
                    strConI = dr1("aPos")
                    Leer_Con()
                    dr1("aDCon") = strDesCon.Trim
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                    GoTo SigCon
                End Try

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                GoTo SigCon
            End Try
SigCon:     ' Continua
        Next
    End Sub

    ''' <summary>
    ''' Same as Carga_ConIngr for the deduction rows, with key "1".
    ''' </summary>
    Private Sub Carga_ConEgre()
        strCveCon = "1"
        For intJ = 0 To davEgre.Count - 1
            Try
                dr1 = dasEgre.Tables("tabEgre").Rows(intJ)

                ' Busca descripción de la concepto
                Try
                    strConI = dr1("aPos")
                    Leer_Con()
                    dr1("aDCon") = strDesCon.Trim
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                    GoTo SigCon
                End Try

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                GoTo SigCon
            End Try
SigCon:     ' Continua
        Next
    End Sub

    ''' <summary>
    ''' Reads the description at ordinal 4 of the NomCon row that matches strCveCon and strConI;
    ''' strDesCon stays blank when nothing matches.
    ''' </summary>
    Private Sub Leer_Con()
        strDesCon = ""
        Try
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr(strCveCon) & " AND NomCon_Pos = " & PreparaStr(strConI)
            cmdCon = New SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader
            If darCon.HasRows Then
                If darCon.Read Then
                    Try
                        strDesCon = darCon.GetString(4).Trim
                    Catch ex As Exception
                        strDesCon = ""
                    End Try
                    bolExisteCon = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Lookup by strCveDep through a parameter. A blank key becomes DBNull through PreparaPar, and
    ''' "= NULL" matches no row under the default ANSI null handling, so the flag stays False.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = @Cve"
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            cmdDep.Parameters.AddWithValue("@Cve", PreparaPar(strCveDep))
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows Then
                If darDep.Read Then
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
            Exit Sub
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
        End Try
    End Sub

    ''' <summary>
    ''' txtCla_TextChanged checks the result through bolExisteCla. Leer_ClaCon reads the same table
    ''' for Leer_Emp but sets bolExisteClaCon instead.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = @Cve"
            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            cmdCla.Parameters.AddWithValue("@Cve", PreparaPar(strCveCla))
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader
            If darCla.HasRows Then
                If darCla.Read Then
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
            Exit Sub
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Besides the position name, sets decSueDia from column 2; see the note on that field.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = @Cve"
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            cmdPue.Parameters.AddWithValue("@Cve", PreparaPar(strCvePue))
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        strNomPue = darPue.GetString(1).Trim
                    Catch ex As Exception
                        strNomPue = ""
                    End Try
                    Try
                        decSueDia = darPue.GetDecimal(2)
                    Catch ex As Exception
                        decSueDia = 0
                    End Try

                    bolExistePue = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Leer_Dep, using strCveGpo and NomGpo.
    ''' </summary>
    Private Sub Leer_Gpo()
        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = @Cve"
            cmdGpo = New SqlCommand(strGpo, cnnBDNomGpo)
            cmdGpo.Parameters.AddWithValue("@Cve", PreparaPar(strCveGpo))
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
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
            Exit Sub
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on cnnBDNomClaCon so it can be nested inside Leer_Emp's open reader. The key is built
    ''' into the SQL with PreparaStr instead of a parameter.
    ''' </summary>
    Private Sub Leer_ClaCon()
        strNomCla = ""
        bolExisteClaCon = False
        Try
            strClaCon = "SELECT * FROM NomCla WHERE NomCla_Cve = " & PreparaStr(strCveCla)
            cmdClaCon = New SqlCommand(strClaCon, cnnBDNomClaCon)
            dapClaCon.SelectCommand = New SqlCommand(strClaCon, cnnBDNomClaCon)
            darClaCon = cmdClaCon.ExecuteReader
            If darClaCon.HasRows Then
                If darClaCon.Read Then
                    Try
                        strNomCla = darClaCon.GetString(1).Trim
                    Catch ex As Exception
                        strNomCla = ""
                    End Try
                    bolExisteClaCon = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        Finally
            cmdClaCon.Dispose()
            dapClaCon.Dispose()
            darClaCon.Close()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds the filter from the text boxes, applies it to davEmp, publishes it in modStrFiltro,
    ''' rebinds, selects the first row and shows the row count.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        ' Asigna filtro y criterio sort
        davEmp.RowFilter = strFiltro
        modStrFiltro = strFiltro
        grdEmp.DataSource = davEmp
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
        lblReg.Text = davEmp.Count.ToString
    End Sub

    ''' <summary>
    ''' Each non-blank box adds a prefix LIKE term, joined with AND: name "JU" and department "002"
    ''' give (aNomc LIKE 'JU*') AND (aDep LIKE '002*'). The appended * keeps PreparaStr's argument
    ''' from being blank, so a term never turns into NULL. With every box blank the filter is empty
    ''' and all rows show.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFilNombre = "(aNomc LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilCla = "(aCla LIKE " & PreparaStr(EscapaLike(txtCla.Text) & "*") & ")"
        strFilDep = "(aDep LIKE " & PreparaStr(EscapaLike(txtDep.Text) & "*") & ")"
        strFilPue = "(aPue LIKE " & PreparaStr(EscapaLike(txtPue.Text) & "*") & ")"
        strFilGpo = "(aGpo LIKE " & PreparaStr(EscapaLike(txtGpo.Text) & "*") & ")"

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
    End Sub

    ''' <summary>
    ''' Locks the grid and the show-all and insert buttons.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdEmp.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    ''' <summary>
    ''' Throws when no row is current; the toolbar handler catches that.
    ''' </summary>
    Private Sub Asigna_campos()
        ' Asigna clave a la modClaveEmp 
        modClaveEmp = davEmp(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
    End Sub

    ''' <summary>
    ''' Tells the user that a double-click returns the row and a column click sorts.
    ''' </summary>
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdEmp, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

#Region " Funciones "

    ''' <summary>
    ''' Clears the old DataSet, re-reads vwEmpNom into a new one and binds its default view as
    ''' davEmp. lblReg then shows the row count.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT * FROM vwEmpNom "
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")

            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
                Me.grdEmp.DataSource = davEmp
                If grdEmp.CurrentRowIndex <> -1 Then
                    grdEmp.CurrentRowIndex = 0
                    grdEmp.Select(0)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        lblReg.Text = davEmp.Count.ToString
    End Sub

    ''' <summary>
    ''' Fills tblAcu from strAcu on cnnBDAcu, both of which the caller sets. Fill opens a closed
    ''' connection itself.
    ''' </summary>
    Private Sub Cargar_Acumulados()
        Try
            dapAcu.SelectCommand = New SqlCommand(strAcu, cnnBDAcu)
            dasAcu = New DataSet
            dapAcu.Fill(dasAcu, "tblAcu")
            datAcu = dasAcu.Tables("tblAcu")

            If Not dasAcu Is Nothing Then
                davAcu = New DataView
                davAcu = dasAcu.Tables("tblAcu").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            dapAcu.Dispose()
            dasAcu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos, which the caller prepares, on a newly opened cnnBDNom. A failure is reported,
    ''' and the connection is closed either way.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Points dr1 at each employee row in turn and lets Cargar_Imagen load its picture. A row whose
    ''' aImg can't be read as a string is skipped.
    ''' </summary>
    Private Sub Cargar_Imagenes()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        For intI = 0 To davEmp.Count - 1
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                strNomImg = dr1("aImg")
                Cargar_Imagen()
            Catch ex As Exception
                GoTo Sig
            End Try
Sig:        ' Continua
        Next
        cnnBDNom.Close()
        cnnBDNom.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the file named by modPathEmpleados plus strNomImg, or a fixed default image when that
    ''' file is absent, and stores its bytes in the aJpg column of dr1, which the caller sets. On an
    ''' error the column is left unchanged.
    ''' </summary>
    Private Sub Cargar_Imagen()
        Try
            If System.IO.File.Exists(modPathEmpleados & strNomImg) Then
                fs = New System.IO.FileStream(modPathEmpleados & strNomImg, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            Else
                fs = New System.IO.FileStream("C:\SybeDex\Imag\gartemex.png", IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            End If
            br = New System.IO.BinaryReader(fs)
            Dim arrImgEmp(fs.Length) As Byte
            arrImgEmp = br.ReadBytes(fs.Length)
            dr1("aJpg") = arrImgEmp

        Catch ex As Exception
            Exit Sub
        Finally
            br.Close()
            fs.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Clears the filter boxes and their error marks, then limits the dates to the year in modAno.
    ''' The start is January 1; the end is December 31 for another year, or today for the current
    ''' year. strFec1 and strFec2 take the yyyyMMdd form that is passed to sp_AcumEmp2.
    ''' </summary>
    Private Sub Inicializar_filtros()
        bolExisteFolNom = False
        txtNombre.Text = ""
        txtCla.Text = ""
        txtDep.Text = ""
        txtPue.Text = ""
        txtGpo.Text = ""
        ErrorProv.SetError(txtCla, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtGpo, "")

        ' MinDate is set before Value, so the new January 1 start is already inside the allowed
        ' range.
        dtpFechaIni.MinDate = New Date(CInt(modAno), 1, 1)
        dtpFechaFin.MaxDate = New Date(CInt(modAno), 12, 31)

        dtpFechaIni.Value = DateSerial(CInt(modAno), 1, 1)
        If modAno <> Today.Year.ToString Then
            dtpFechaFin.Value = DateSerial(CInt(modAno), 12, 31)
        Else
            dtpFechaFin.Value = Today.Date
        End If
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
    End Sub

#End Region

    ''' <summary>
    ''' Turns text into a SQL literal for queries and RowFilter expressions. Blank text becomes the
    ''' keyword NULL; otherwise quotes are doubled and the trimmed text is wrapped in quotes, so
    ''' it's becomes 'it''s'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Parameter value for the catalog lookups: Nothing or blank text becomes DBNull.Value,
    ''' otherwise the trimmed text is used.
    ''' </summary>
    Private Function PreparaPar(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' The three report checkboxes act as a set where only one is checked: checking one clears the
    ''' other two. Clearing them fires their handlers, but those act only when checked, so there is
    ''' no loop.
    ''' </summary>
    Private Sub chkRepCom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepCom.CheckedChanged
        If chkRepCom.Checked Then
            chkRepImg.Checked = False
            chkRepCla.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same exclusive rule for the image option.
    ''' </summary>
    Private Sub chkRepImg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepImg.CheckedChanged
        If chkRepImg.Checked Then
            chkRepCom.Checked = False
            chkRepCla.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same exclusive rule for the classification option.
    ''' </summary>
    Private Sub chkRepCla_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepCla.CheckedChanged
        If chkRepCla.Checked Then
            chkRepImg.Checked = False
            chkRepCom.Checked = False
        End If
    End Sub


#Region " Funciones de Control y Presentación "

    ''' <summary>
    ''' Sizes the bar to intMax with a step of 1, so one PerformStep per row fills it exactly.
    ''' Callers set intMax first and hide the bar when done.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

#End Region

End Class
