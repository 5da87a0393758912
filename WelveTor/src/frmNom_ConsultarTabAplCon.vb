' Maintains a mapping table that ties each payroll classification, department, income or deduction
' type and concept to an accounting account of up to four 4-digit groups. At load the grid is
' bound to the vwTac view, and every row's description columns are filled by looking up the
' payroll tables (NomCla, NomDep, NomCon) and the accounting catalogue. The entry boxes check
' their value against the database as soon as each one is full. Shared form fields, above all
' strCtaContab, carry the account key between handlers. Proceso_Grabar copies a complete entry
' into the bound DataView, either as a new row or over the row last clicked. Grabar_Tabla pushes
' the view's pending changes to NomTac through a DataAdapter, and toolbar button 2 sends the view
' to a report form.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Public Class frmNom_ConsultarTabAplCon

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each lookup has its own connection field. Leer_Cla, Leer_Dep and Leer_Con only run commands
    ''' on the Cla, Dep and Con connections and never open them. Every caller must therefore set
    ''' ConnectionString and Open before calling them, then Close and Dispose afterwards.
    ''' ConnectionString is assigned again before each Open, so a field can be reopened after an
    ''' earlier Dispose.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomCla As New SqlConnection
    Dim cnnBDNomDep As New SqlConnection
    Dim cnnBDNomCon As New SqlConnection
    Dim cnnBDNomCdx As New SqlConnection
    ''' <summary>
    ''' The Cnt connections use modstrcnnBDCnt, the accounting database, rather than the payroll
    ''' connection string. Leer_CtaContab, Leer_NivelInf and Leer_NomCta each open and close their
    ''' own one of these three fields.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCnt2 As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim claImpTxt As New claseImporteAtexto
    Private frmImp As New frmNom_ImpReportes
    Dim cmdNomCta As New SqlCommand
    Dim strNomCta As String
    ''' <summary>
    ''' Holds the single value returned by the last Leer_NomCta call. Nothing, or an empty string,
    ''' is treated as meaning that the account was not found.
    ''' </summary>
    Dim strCtaM123 As String
    Dim dapCla As New SqlDataAdapter
    Dim cmdCla As New SqlCommand
    Dim darCla As SqlDataReader
    Dim dasCla As New DataSet
    Dim strCla As String

    Dim dapDep As New SqlDataAdapter
    Dim cmdDep As New SqlCommand
    Dim darDep As SqlDataReader
    Dim dasDep As New DataSet
    Dim strDep As String


    Dim dapCon As New SqlDataAdapter
    Dim cmdCon As New SqlCommand
    Dim darCon As SqlDataReader
    Dim dasCon As New DataSet
    Dim strCon As String

    Dim dapTab As New SqlDataAdapter
    Dim cmdTab As New SqlCommand
    Dim darTab As SqlDataReader
    Dim dasTab As New DataSet
    Dim strTab As String

    ''' <summary>
    ''' This DataView is bound to grdCdx and is replaced by both Carga_FormatoCdx and Exhibe_Cdx.
    ''' CurrentRowIndex values taken from the grid are positions in this view.
    ''' </summary>
    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader

    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String

    Dim dapNivInf As New SqlDataAdapter
    Dim cmdNivInf As New SqlCommand
    Dim darNivInf As SqlDataReader
    Dim strNivInf As String

    Dim strIncFolio As String = "EXEC dbo.sp_FolioOco "
    Dim cmdFolio As New SqlCommand

    Dim strFolio As String
    Dim bolExisteDoc As Boolean
    ''' <summary>
    ''' When True, the next save appends a new row to davCdx. A grid click sets it to False, so that
    ''' the save overwrites the clicked row instead. Registra_EnGrid and btnBorrar set it back to
    ''' True.
    ''' </summary>
    Dim bolNuevoCdx As Boolean

    Dim bolExisteGpo As Boolean
    Dim bolExisteTab As Boolean
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean
    Dim bolExisteCla As Boolean
    ''' <summary>
    ''' While True, the classification, department, type and concept TextChanged handlers skip their
    ''' database lookups. This lets Load clear and fill the boxes without triggering validation.
    ''' </summary>
    Dim bLoad As Boolean = True   'Para cargar el formulario
    ''' <summary>
    ''' These two flags are declared as String. Leer_Dep and Leer_Con assign Boolean values to them,
    ''' which Option Strict Off stores as "True" or "False". The callers turn them back into
    ''' Booleans with CBool.
    ''' </summary>
    Dim bolExisteDep As String
    Dim bolExisteCon As String
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim intI As Integer
    Dim intReg As Integer
    Dim intDoc As Integer

    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String
    Dim strMon As String
    Dim strClave As String
    Dim strClaveTab As String

    Dim strCveTip As String

    Dim strMsg As String 'Mensaje de error 
    ''' <summary>
    ''' The array has 11 slots (0 to 10), and Msg_Error fills only slots 0 through 7.
    ''' </summary>
    Dim MsgErr(10) As String 'Matriz para mensajes de error

    Dim decLimInf As Decimal
    Dim decLimSup As Decimal
    Dim decFij As Decimal
    Dim decPorc As Decimal
    Dim strCtaAlm As String
    Dim strCtaIva As String
    Dim strCtaPrv As String
    Dim strCtaPrv2 As String
    Dim strTabIspt As String
    Dim strDesTip As String
    Dim strNomAlm As String
    Dim strNomIva As String
    Dim strNomPrv As String
    Dim strNomPrv2 As String
    Dim strPrm As String

    'Tablas para aplicación contable
    Dim strCveCon As String
    Dim strCta As String
    Dim strNom As String
    Dim strRef As String
    Dim strDesCla As String
    Dim strDesDep As String
    Dim strDesCon As String
    Dim strDesCnt As String


    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decDif As Decimal
    Dim decTipCam As Decimal
    ''' <summary>
    ''' Holds the account key currently being entered or shown, with single spaces between the
    ''' 4-digit groups: for example "1105 0001" has length 9, and four groups have length 19. Many
    ''' routines overwrite it, so callers that need its value afterwards save it first in
    ''' strCtaContabAnt or strCtaContabX.
    ''' </summary>
    Dim strCtaContab As String
    Dim strDesc As String
    Dim strDescX As String
    Dim strCtaContabAnt As String
    Dim strCtaContabX As String
    Dim strClavePol As String


    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean


    Dim bolExisteRegistro As Boolean
    Dim intFolio As Integer
    Dim intFolioCheque As Integer
    Dim intCRI As Integer         'Indice del DataGrid
    ''' <summary>
    ''' Autoriza_opcion reads the character at position intAut of modOpciones and sets the menu item
    ''' at ctrlMenu(intJ). Both indexes must be set before it is called, and ctrlMenu holds slots 0
    ''' to 6.
    ''' </summary>
    Dim intAut As Integer         'Indice para contro de opciones
    Dim intJ As Integer           'Variable para la instrucción loop
    Dim intMaxOpc As Integer = 6  'Máximo número de opciones a controlar
    Dim ctrlMenu(6) As MenuItem
    Dim dr1 As DataRow
    Dim dr2 As DataRow

    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Runs the startup sequence: show the logo, load the message texts, clear the entry fields,
    ''' bind the grid and then load every mapping row.
    ''' </summary>
    Private Sub frmNom_ConsultarTabAplCon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo()

        modClaveIns = ""
        Msg_Error()

        ' Set to True before the fields are cleared, so that emptying the boxes cannot start
        ' database lookups or focus changes.
        bLoad = True

        Inicializar_Campos()

        ' Carga_FormatoCdx first binds the grid to a view filtered on class "000", which gives it
        ' the view's columns. Exhibe_TablaAplCon then replaces that binding with the full ordered
        ' list and fills in the descriptions.
        Carga_FormatoCdx()
        Exhibe_TablaAplCon()

        ' From here on, typing a full value in a key box starts its lookup.
        bLoad = False

        lblNomMes.Text = modNomMes 'Asigna la descripción del mes en proceso.

        txtCla.Focus()

    End Sub

    Private Sub frmNom_ConsultarTabAplCon_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

#Region "Botones en la toolbar"

    ''' <summary>
    ''' Only the button at index 2 is handled here. That same button is enabled or disabled by
    ''' Botones_ImprimeModifica and ActivarInactivar_Grabar.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case Me.tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2

                Cursor.Current = Cursors.WaitCursor

                modStaRei = ""
                modRep = 14
                ' The report dialog receives the current grid view and report number 14 through
                ' the module fields modRep and modDataView. It is then shown modally, so the code
                ' below runs only after it closes.
                modDataView = davCdx
                frmImp.ShowDialog()

                txtCla.Focus()
                Cursor.Current = Cursors.Default
                ' Records the report activity through Registra_seguridad, using the module fields
                ' strTipo and strActividad.
                strTipo = "R"
                strActividad = "Reporte: Tabla Para Aplicación Contable "
                Registra_seguridad()

        End Select

    End Sub

#End Region

#Region "Tecleo de Clasificacion"

    ''' <summary>
    ''' Validates the classification once the box is full. It opens the classification connection
    ''' only around Leer_Cla, shows the description, and moves focus to the department if the key
    ''' exists or keeps it on the box with an error otherwise.
    ''' </summary>
    Private Sub txtCla_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If bLoad = False Then

            ' The double negative means the lookup runs only when the text length equals the box's
            ' MaxLength, so partial keys are never queried.
            If Not Len(txtCla.Text) <> txtCla.MaxLength Then

                strCveCla = txtCla.Text

                cnnBDNomCla.ConnectionString = modstrcnnBDNom
                cnnBDNomCla.Open()

                Leer_Cla()

                cnnBDNomCla.Close()
                cnnBDNomCla.Dispose()

                ' The label is refreshed even when the key does not exist, because Leer_Cla has
                ' already reset strDesCla to an empty string.
                lblDesCla.Text = strDesCla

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

        End If

    End Sub

    ''' <summary>
    ''' Pads a short key with leading zeros when Enter or Down is pressed. For example, "7" becomes
    ''' StrDup(2,"0") &amp; "7" = "007", and "123" stays the same because StrDup(0) returns an empty
    ''' string. The padded text can then fill the box and start the TextChanged lookup.
    ''' </summary>
    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then

            If Len(txtCla.Text) <> 0 Then
                Me.txtCla.Text = StrDup(3 - Len(Me.txtCla.Text), "0") & txtCla.Text
            Else
                txtCla.Focus()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Accepts only digits and control characters such as Backspace. Enter, Tab and Escape are
    ''' marked as handled so they add nothing to the text, and their navigation is done in KeyDown
    ''' and KeyUp. The department, type, concept and account boxes use this same filter.
    ''' </summary>
    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then

            e.Handled = True

        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            'No modificar

        Else

            e.Handled = True

        End If

    End Sub

#End Region
#Region "Tecleo de Departamento"

    ''' <summary>
    ''' Works like the classification check, but uses Leer_Dep on the department connection and
    ''' moves on to the type box when the department exists.
    ''' </summary>
    Private Sub txtDep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If bLoad = False Then

            If Not Len(txtDep.Text) <> txtDep.MaxLength Then

                strCveDep = txtDep.Text

                cnnBDNomDep.ConnectionString = modstrcnnBDNom
                cnnBDNomDep.Open()

                Leer_Dep()

                cnnBDNomDep.Close()
                cnnBDNomDep.Dispose()

                lblDesDep.Text = strDesDep.Trim

                ' bolExisteDep holds "True" or "False" as text, and CBool converts it back to a
                ' Boolean before the test.
                If Not CBool(bolExisteDep) Then

                    Beep()
                    ErrorProv.SetError(txtDep, "No existe el departamento")
                    txtDep.Focus()
                    Exit Sub

                Else

                    ErrorProv.SetError(txtDep, "")
                    txtTip.Focus()

                End If

            End If

        End If

    End Sub

    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then

            If Len(txtDep.Text) <> 0 Then
                Me.txtDep.Text = StrDup(3 - Len(Me.txtDep.Text), "0") & txtDep.Text
            Else
                txtDep.Focus()
            End If

        End If

    End Sub

    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then

            e.Handled = True

        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            'No modificar

        Else

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Escape or Up returns focus to the previous field, the classification box. The type and
    ''' concept boxes step back the same way.
    ''' </summary>
    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCla.Focus()
        End If

    End Sub

#End Region
#Region "Tecleo de Tip"

    ''' <summary>
    ''' Accepts only "0" (income, shown as "Ingreso") and "1" (deduction, "Deducción"). strDesTip
    ''' keeps the text that Registra_EnGrid later writes to the aDtip column, and an invalid type
    ''' blanks it.
    ''' </summary>
    Private Sub txtTip_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If bLoad = False Then

            If Not Len(txtTip.Text) <> txtTip.MaxLength Then

                strCveTip = txtTip.Text

                Select Case strCveTip

                    Case "0" 'Percepciones

                        ErrorProv.SetError(txtTip, "")
                        strDesTip = "Ingreso"
                        txtCon.Focus()

                    Case "1"  'Deducciones

                        ErrorProv.SetError(txtTip, "")
                        strDesTip = "Deducción"
                        txtCon.Focus()

                    Case Else

                        Beep()
                        ErrorProv.SetError(txtTip, "No existe el tipo. 0=Percepciones  1=Deducciones")
                        strDesTip = ""
                        txtTip.Focus()
                        Exit Sub

                End Select

            End If

        End If

    End Sub

    Private Sub txtTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then

            If Len(txtTip.Text) <> 0 Then
                ' The type key has a single character, so StrDup(1 - 1) adds nothing: a one-digit
                ' entry is left unchanged.
                Me.txtTip.Text = StrDup(1 - Len(Me.txtTip.Text), "0") & txtTip.Text
            Else
                txtTip.Focus()
            End If

        End If

    End Sub

    Private Sub txtTip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then

            e.Handled = True

        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            'No modificar

        Else

            e.Handled = True

        End If

    End Sub

    Private Sub txtTip_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtDep.Focus()
        End If


    End Sub

#End Region
#Region "Tecleo de Concepto"

    ''' <summary>
    ''' Concept validation is moved into Proceso_LeerCon so that the concept menu can run it
    ''' directly after a selection.
    ''' </summary>
    Private Sub txtCon_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If bLoad = False Then

            If Not Len(txtCon.Text) <> txtCon.MaxLength Then

                Proceso_LeerCon()

            End If

        End If

    End Sub

    ''' <summary>
    ''' A concept is identified by its type together with its position, so the lookup is refused
    ''' until the type box holds "0" or "1". Only then does it open the concept connection, call
    ''' Leer_Con and move focus to the first account group.
    ''' </summary>
    Private Sub Proceso_LeerCon()

        Select Case Me.txtTip.Text

            Case "0", "1"

                ErrorProv.SetError(txtTip, "")

                strCveTip = txtTip.Text
                strCveCon = txtCon.Text

                cnnBDNomCon.ConnectionString = modstrcnnBDNom
                cnnBDNomCon.Open()

                Leer_Con()

                cnnBDNomCon.Close()
                cnnBDNomCon.Dispose()

                lblDesCon.Text = strDesCon.Trim

                If Not CBool(bolExisteCon) Then

                    Beep()
                    ErrorProv.SetError(txtCon, "No existe el concepto")
                    txtCon.Focus()
                    Exit Sub

                Else

                    ErrorProv.SetError(txtCon, "")
                    txtCc1.Focus()

                End If

            Case Else

                Beep()
                ErrorProv.SetError(txtTip, "Debe asignar un tipo. 0=Percepciones, 1=Deducciones")
                txtTip.Focus()
                Exit Sub

        End Select

    End Sub

    Private Sub txtCon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then

            If Len(txtCon.Text) <> 0 Then
                ' Pads the concept to two digits: "5" becomes "05".
                Me.txtCon.Text = StrDup(2 - Len(Me.txtCon.Text), "0") & txtCon.Text
            Else
                txtCon.Focus()
            End If

        End If

    End Sub

    Private Sub txtCon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then

            e.Handled = True

        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            'No modificar

        Else

            e.Handled = True

        End If

    End Sub

    Private Sub txtCon_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtTip.Focus()
        End If

    End Sub

#End Region

#Region "Menús"

    '-----------------------------------------------------------

    Private Sub mnuConCla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCla.Click

        ' Opens the classification lookup dialog, which returns its choice in modClaveCla. An
        ' empty value means nothing was chosen. Otherwise the key goes into txtCla, and its
        ' TextChanged handler validates it.
        Cursor.Current = Cursors.WaitCursor

        Dim frmClasif As New frmNom_ConsultarClasif

        frmClasif.ShowDialog()

        If modClaveCla = "" Then

            txtCla.Focus()

        Else

            txtCla.Text = modClaveCla

        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' After the add-classification dialog closes, focus returns to the classification box, so a
    ''' newly added key can be typed at once.
    ''' </summary>
    Private Sub mnuAltCla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCla.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmClasif As New frmNom_AltaClasif

        frmClasif.ShowDialog()

        txtCla.Focus()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuConDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDep.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmDepto As New frmNom_ConsultarDeptos

        frmDepto.ShowDialog()

        If modClaveDep = "" Then

            txtDep.Focus()

        Else

            txtDep.Text = modClaveDep

        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuAltDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltDep.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmDepto As New frmNom_AltaDeptos

        frmDepto.ShowDialog()

        txtDep.Focus()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' The concept list depends on the type, so a valid type is required first. modSort passes the
    ''' type (0 or 1) to the dialog, and modStaRep is reset to 0 beforehand.
    ''' </summary>
    Private Sub mnuConCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCon.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmCon As frmNom_ConsultarConIngDed


        modStaRep = 0


        Select Case Me.txtTip.Text

            Case "0", "1"

                Try
                    ' Val converts "0" or "1" to a number. If an exception occurs, the value falls
                    ' back to 0.
                    modSort = Val(txtTip.Text)
                Catch excepcion As Exception
                    modSort = 0
                End Try

                ErrorProv.SetError(txtTip, "")

                frmCon = New frmNom_ConsultarConIngDed
                frmCon.ShowDialog()

                If modCvePos = "" Then

                    txtCon.Focus()

                Else

                    txtCon.Text = modCvePos

                    ' Calls Proceso_LeerCon directly, so the chosen concept is validated and its
                    ' description shown without waiting for a keystroke in the box.
                    Call Proceso_LeerCon()

                End If

            Case Else

                Beep()
                ErrorProv.SetError(txtTip, "Debe asignar un tipo. 0=Percepciones, 1=Deducciones")
                txtTip.Focus()
                Exit Sub

        End Select


        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuAltCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCon.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmCon As frmNom_AltaConceptos


        frmCon = New frmNom_AltaConceptos
        frmCon.ShowDialog()

        txtCon.Focus()


        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens the account catalogue dialog, which returns a formatted key in modClaveCnt. The key is
    ''' split into the four group boxes and validated, and its description is shown. Any exception
    ''' from this sequence is ignored and the cursor is reset.
    ''' </summary>
    Private Sub mniConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniConCatCta.Click

        Cursor.Current = Cursors.WaitCursor

        Try

            Dim frmCat As New frmNom_CatCtaDesMay

            frmCat.ShowDialog()

            If modClaveCnt = "" Then

                txtCc1.Focus()

            Else

                ' The groups sit at positions 1, 6, 11 and 16 because single spaces separate them.
                ' For example, "1105 0001 0002 0003" gives "1105", "0001", "0002" and "0003". A
                ' shorter key simply leaves the later boxes empty.
                txtCc1.Text = Mid(modClaveCnt, 1, 4)
                txtCc2.Text = Mid(modClaveCnt, 6, 4)
                txtCc3.Text = Mid(modClaveCnt, 11, 4)
                txtCc4.Text = Mid(modClaveCnt, 16, 4)

                Call Inicializa_MensajeCuenta()

                ' Verifica_Cc rebuilds strCtaContab from the boxes, so the chosen key is saved in
                ' strCtaContabX and restored after the check.
                strCtaContab = modClaveCnt
                strCtaContabX = strCtaContab

                Call Verifica_Cc()

                strCtaContab = strCtaContabX

                Call Exhibe_DesCnt()

            End If

        Catch excepcion As Exception

        End Try

        Cursor.Current = Cursors.Default

    End Sub

#End Region

    ''' <summary>
    ''' Deleting through the DataView removes a row added in this session outright. A row that came
    ''' from the database is instead marked Deleted, so that Grabar_Tabla's DeleteCommand later
    ''' removes it from NomTac. Afterwards the next save adds a new row.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Me.grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(Me.grdCdx.CurrentRowIndex)
            Call Finalizar_ProcesoRegistrar()
        End If
        bolNuevoCdx = True

    End Sub
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Proceso_Grabar()

    End Sub

    Private Sub btnGrabar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Proceso_Grabar()
        End If

    End Sub
    ''' <summary>
    ''' Checks the required fields in screen order: classification, department, type, concept, then
    ''' account. The first empty one gets the error and the focus. Only a complete entry reaches
    ''' Proceso_Registrar.
    ''' </summary>
    Private Sub Proceso_Grabar()

        If Len(txtCla.Text) <> 0 Then

            If Len(txtDep.Text) <> 0 Then

                If Len(txtTip.Text) <> 0 Then

                    If Len(txtCon.Text) <> 0 Then

                        ' strCtaContab is the account key built by the account boxes or loaded
                        ' from a grid row. An empty value means no account has been chosen.
                        If Len(strCtaContab) <> 0 Then

                            Call Proceso_Registrar()
                            ' Clearing the key means the next entry needs an account chosen again.
                            strCtaContab = ""

                            ErrorProv.SetError(txtCla, "")
                            ErrorProv.SetError(txtDep, "")
                            ErrorProv.SetError(txtTip, "")
                            ErrorProv.SetError(txtCon, "")
                            ErrorProv.SetError(txtCc1, "")

                        Else

                            Beep()
                            ErrorProv.SetError(txtCc1, "Debe asignar una cuenta contable")
                            txtCc1.Focus()
                            Exit Sub

                        End If

                    Else

                        Beep()
                        ErrorProv.SetError(txtCon, "Debe asignar un concepto de Ingreso/Egreso")
                        txtCon.Focus()
                        Exit Sub

                    End If

                Else

                    Beep()
                    ErrorProv.SetError(txtTip, "Debe asignar un tipo de Ingreso/Egreso")
                    txtTip.Focus()
                    Exit Sub

                End If

            Else

                Beep()
                ErrorProv.SetError(txtDep, "Debe asignar un Departamento")
                txtDep.Focus()
                Exit Sub

            End If

        Else

            Beep()
            ErrorProv.SetError(txtCla, "Debe asignar una Clasificación contable")
            txtCla.Focus()
            Exit Sub

        End If

    End Sub

#Region "Exhibe descripciónd de cuentas contables"
    ''' <summary>
    ''' Chooses how many levels to describe from the key length: 4, 9, 14 or 19 characters mean one
    ''' to four groups. Each Exhibe_* call overwrites lblDesCnt, so the label ends up with the
    ''' deepest level's name, or empty if that lookup fails. Any other length leaves the label as it
    ''' is.
    ''' </summary>
    Private Sub Exhibe_DesCnt()

        Select Case Len(strCtaContab)

            Case 4
                Call Exhibe_Mayor()

            Case 9
                Call Exhibe_Mayor()
                Call Exhibe_Sub1()

            Case 14
                Call Exhibe_Mayor()
                Call Exhibe_Sub1()
                Call Exhibe_Sub2()

            Case 19
                Call Exhibe_Mayor()
                Call Exhibe_Sub1()
                Call Exhibe_Sub2()
                Call Exhibe_Sub3()

            Case Else
                Exit Sub

        End Select

    End Sub

#End Region

#Region "Leer clasificación"
    ''' <summary>
    ''' Looks up strCveCla in NomCla on cnnBDNomCla, which the caller must already have opened. It
    ''' sets bolExisteCla and takes column 1 of the first matching row as the description.
    ''' </summary>
    Private Sub Leer_Cla()

        Try

            bolExisteCla = False
            strDesCla = ""

            strCla = "SELECT * FROM NomCla " & _
                      "WHERE NomCla_Cve = @Cve"

            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            ' ValorParametro sends DBNull for a blank key. Such a parameter matches no row, so a
            ' blank key reports the classification as missing.
            cmdCla.Parameters.AddWithValue("@Cve", ValorParametro(strCveCla))
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader

            If darCla.HasRows() Then

                If darCla.Read() Then

                    Try
                        ' If column 1 cannot be read as a string, for example because it is null,
                        ' the classification still counts as existing, with an empty description.
                        strDesCla = darCla.GetString(1).Trim

                    Catch excepcion As Exception

                        strDesCla = ""

                    End Try

                    bolExisteCla = True

                End If

            Else

            End If

        Catch excepcion As Exception

            'Mensaje 3: Hubo un error al leer la Clasificación

            MessageBox.Show(excepcion.Message)

        Finally

            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()

        End Try

    End Sub
#End Region
#Region "Leer departamento"
    ''' <summary>
    ''' Works like Leer_Cla on NomDep through cnnBDNomDep, which the caller must already have
    ''' opened. It stores the result in the string flag bolExisteDep.
    ''' </summary>
    Private Sub Leer_Dep()

        Try

            bolExisteDep = False
            strDesDep = ""


            strDep = "SELECT * FROM NomDep " & _
                     "WHERE NomDep_Cve = @Cve"

            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            cmdDep.Parameters.AddWithValue("@Cve", ValorParametro(strCveDep))

            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader

            If darDep.HasRows() Then

                If darDep.Read() Then

                    Try
                        strDesDep = darDep.GetString(1).Trim

                    Catch excepcion As Exception

                        strDesDep = ""

                    End Try

                    bolExisteDep = True

                End If

            Else

            End If

        Catch excepcion As Exception

            MessageBox.Show(excepcion.Message)

        Finally

            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()

        End Try

    End Sub
#End Region
#Region "Leer concepto"
    ''' <summary>
    ''' Finds the concept by two keys: NomCon_Cve is matched against the type (0 or 1) and
    ''' NomCon_Pos against the concept number. The description comes from column 4, and cnnBDNomCon
    ''' must already be open.
    ''' </summary>
    Private Sub Leer_Con()

        Try

            bolExisteCon = False
            strDesCon = ""


            strCon = "SELECT * FROM NomCon " & _
                     "WHERE NomCon_Cve = @Cve AND NomCon_Pos = @Pos"

            cmdCon = New SqlCommand(strCon, cnnBDNomCon)
            cmdCon.Parameters.AddWithValue("@Cve", ValorParametro(strCveTip))
            cmdCon.Parameters.AddWithValue("@Pos", ValorParametro(strCveCon))

            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader

            If darCon.HasRows() Then

                If darCon.Read() Then

                    Try
                        strDesCon = darCon.GetString(4).Trim

                    Catch excepcion As Exception

                        strDesCon = ""

                    End Try

                    bolExisteCon = True

                End If

            Else

            End If

        Catch excepcion As Exception

            MessageBox.Show(excepcion.Message)

        Finally

            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()


        End Try

    End Sub
#End Region

#Region "DataGrid"
    ''' <summary>
    ''' Loads the clicked or double-clicked row back into the entry boxes for editing. Clearing
    ''' bolNuevoCdx makes the next save overwrite this row instead of adding a new one.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        '-------------------------------------------

        intCRI = Me.grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI

        If Me.davCdx.Count > 0 Then

            bolNuevoCdx = False

            ' Because bLoad is False, each of these assignments can start that box's TextChanged
            ' lookup and focus change, which refreshes the descriptions from the database.
            txtCla.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCla").ToString.Trim
            txtDep.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aDep").ToString.Trim
            txtTip.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTip").ToString.Trim
            txtCon.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos").ToString.Trim
            ' The stored account key is split into the group boxes and described by
            ' Exhibe_CtaContab.
            strCtaContab = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCnt").ToString.Trim
            Call Exhibe_CtaContab()

            grdCdx.Select(grdCdx.CurrentRowIndex)
            ' Disables toolbar button 2 while a row is being edited. Finalizar_ProcesoRegistrar
            ' enables it again after the save.
            Call ActivarInactivar_Grabar(False)
            txtCla.Focus()

        End If

    End Sub
#End Region



#Region "Exhibe_CtaContab"
    ''' <summary>
    ''' Splits a formatted account key into the group boxes according to its length, then shows its
    ''' description. For example, "1105 0001" (length 9) fills txtCc1 with "1105" and txtCc2 with
    ''' "0001". Lengths other than 4, 9, 14 or 19 change no box.
    ''' </summary>
    Private Sub Exhibe_CtaContab()

        modClaveCnt = strCtaContab.Trim

        Select Case Len(strCtaContab.Trim)
            Case 4
                txtCc1.Text = Mid(modClaveCnt, 1, 4)
            Case 9
                txtCc1.Text = Mid(modClaveCnt, 1, 4)
                txtCc2.Text = Mid(modClaveCnt, 6, 4)
            Case 14
                txtCc1.Text = Mid(modClaveCnt, 1, 4)
                txtCc2.Text = Mid(modClaveCnt, 6, 4)
                txtCc3.Text = Mid(modClaveCnt, 11, 4)
            Case 19
                txtCc1.Text = Mid(modClaveCnt, 1, 4)
                txtCc2.Text = Mid(modClaveCnt, 6, 4)
                txtCc3.Text = Mid(modClaveCnt, 11, 4)
                txtCc4.Text = Mid(modClaveCnt, 16, 4)
        End Select
        ' Exhibe_DesCnt measures strCtaContab, so the trimmed key is copied back into it first.
        strCtaContab = modClaveCnt
        Call Exhibe_DesCnt()
    End Sub
#End Region

    ''' <summary>
    ''' Resets the screen after a save: the grid is reloaded with the class "000" view and all
    ''' fields are cleared and enabled.
    ''' </summary>
    Private Sub Proceso_cancelar()

        txtCla.Enabled = True
        Call ActivarInactivar_Registro(True)

        Carga_FormatoCdx()
        Call Inicializar_Campos()

        txtCla.Focus()

    End Sub

    Private Sub Proceso_Registrar()

        Call Registra_EnGrid()

        Call Finalizar_ProcesoRegistrar()

    End Sub

    ''' <summary>
    ''' Clears and re-enables the entry fields, turns toolbar button 2 back on and returns to the
    ''' classification box, ready for the next entry.
    ''' </summary>
    Private Sub Finalizar_ProcesoRegistrar()

        Call Inicializar_Registro()
        Call ActivarInactivar_Grabar(True)

        txtCla.Focus()

    End Sub


    ''' <summary>
    ''' Loads every mapping row into the grid, then fills their descriptions. The three payroll
    ''' connections are opened around Carga_Cdx because the Leer_* routines it calls expect them to
    ''' be open already.
    ''' </summary>
    Private Sub Exhibe_TablaAplCon()

        Call Inicializar_Tabla()

        Call Exhibe_Cdx()

        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()

        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()

        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()

        Call Carga_Cdx()

        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()

        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()

        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()

        txtCla.Focus()

    End Sub
    ''' <summary>
    ''' Fills the description columns of every loaded row, one row at a time, by reusing the same
    ''' lookups as the entry boxes.
    ''' </summary>
    Private Sub Carga_Cdx()

        If Me.davCdx.Count > 0 Then

            For intI = 0 To davCdx.Count - 1


                Try
                    ' Reads the table row at the same index as the view position. This relies on
                    ' the unsorted default view listing rows in table order.
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                    strCveCla = dr1.Item("aCla")
                    Leer_Cla()
                    dr1.Item("aDcla") = strDesCla.Trim

                    strCveDep = dr1.Item("aDep")
                    Leer_Dep()
                    dr1.Item("aDdep") = strDesDep.Trim

                    strCveTip = dr1.Item("aTip")
                    strCveCon = dr1.Item("aPos")
                    Leer_Con()
                    dr1.Item("aDpos") = strDesCon.Trim

                    strCtaContab = dr1.Item("aCnt")
                    ' Exhibe_CtaContab writes the key into the group boxes and its name into
                    ' lblDesCnt. The name is copied from the label into aDcnt, and then the boxes
                    ' and label are cleared so nothing from this loop stays on screen.
                    Exhibe_CtaContab()
                    dr1.Item("aDcnt") = lblDesCnt.Text.Trim

                    Me.txtCc1.Text = "" : Me.txtCc2.Text = "" : Me.txtCc3.Text = "" : Me.txtCc4.Text = ""
                    Me.lblDesCnt.Text = ""

                Catch excepcion As Exception


                End Try

            Next

        End If

    End Sub

    ''' <summary>
    ''' Copies the on-screen entry into the bound view: a new row when bolNuevoCdx is True,
    ''' otherwise the grid's current row. Descriptions come from the labels, and the type text from
    ''' strDesTip.
    ''' </summary>
    Private Sub Registra_EnGrid()
        '-----------------------------------------------------------------------------------------------------------------
        ' Registra los datos de la tabla en el DataGrid
        '------------------------------------------------------------

        If bolNuevoCdx = True Then

            Try

                ' AddNew creates a pending DataRowView. EndEdit below commits it to the table as
                ' an Added row, which Grabar_Tabla later inserts.
                Dim dr As DataRowView = Me.davCdx.AddNew()

                dr.BeginEdit()


                dr.Item("aCla") = Me.txtCla.Text
                dr.Item("aDcla") = Me.lblDesCla.Text.Trim
                dr.Item("aDep") = Me.txtDep.Text
                dr.Item("aDdep") = Me.lblDesDep.Text.Trim
                dr.Item("aTip") = Me.txtTip.Text
                dr.Item("aDtip") = strDesTip.Trim
                dr.Item("aPos") = Me.txtCon.Text
                dr.Item("aDpos") = Me.lblDesCon.Text.Trim
                dr.Item("aCnt") = strCtaContab
                dr.Item("aDcnt") = Me.lblDesCnt.Text.Trim

                dr.EndEdit()

            Catch excepcion As Exception

                'Mensaje 4: Error al tratar de registrar elDataView

                MessageBox.Show(excepcion.Message)

            End Try

        Else

            Try

                ' Each assignment to a loaded row marks it Modified, so the UpdateCommand in
                ' Grabar_Tabla sends it back to NomTac.
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCla") = Me.txtCla.Text
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDcla") = Me.lblDesCla.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDep") = Me.txtDep.Text
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDdep") = Me.lblDesDep.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aTip") = Me.txtTip.Text
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDtip") = strDesTip.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos") = Me.txtCon.Text
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDpos") = Me.lblDesCon.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCnt") = strCtaContab
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDcnt") = Me.lblDesCnt.Text.Trim

            Catch excepcion As Exception

                'Mensaje 5: Error al tratar de registrar elDataView

                MessageBox.Show(excepcion.Message)

            End Try

        End If

        'Exhibe el número de registros que tiene el DataView
        lblReg.Text = davCdx.Count.ToString
        ' Whatever path ran, the next save adds a new row unless another grid row is clicked
        ' first.
        bolNuevoCdx = True

    End Sub

#Region "Grabar la Tabla de Ispt"

    ''' <summary>
    ''' Sends every pending change in tblCdx to NomTac in one DataAdapter.Update call, then resets
    ''' the screen. Added rows are inserted, Modified rows are updated and Deleted rows are removed.
    ''' </summary>
    Private Sub Grabar_Tabla()
        '-----------------------------------------------------------
        ' Graba la tabla para aplicación contable

        strClaveTab = strTabIspt & txtCla.Text


        Try

            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()

            ' Each parameter maps to a column of tblCdx through its source column name, so every
            ' row supplies its own values. The sizes 3, 3, 1, 2 and 19 match the padded keys and
            ' the full four-group account key.
            Dim cmdInsert As New SqlCommand("Insert NomTac " & _
            "(NomTac_Cla,NomTac_Dep,NomTac_Tip,NomTac_Pos," & _
            "NomTac_Cnt) " & _
            "values (@aCla,@aDep,@aTip,@aPos,@aCnt)")

            cmdInsert.Parameters.Add("@aCla", SqlDbType.Char, 3, "aCla")
            cmdInsert.Parameters.Add("@aDep", SqlDbType.Char, 3, "aDep")
            cmdInsert.Parameters.Add("@aTip", SqlDbType.Char, 1, "aTip")
            cmdInsert.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            cmdInsert.Parameters.Add("@aCnt", SqlDbType.Char, 19, "aCnt")
            cmdInsert.Connection = cnnBDNomCdx
            dapCdx.InsertCommand = cmdInsert

            ' Updates and deletes find their database row through the aCon column, which is the
            ' NomTac_Con key taken from vwTac.
            Dim cmdUpdate As New SqlCommand("Update NomTac " & _
             "Set NomTac_Cla = @aCla, " & _
             "NomTac_Dep = @aDep, " & _
             "NomTac_Tip = @aTip, " & _
             "NomTac_Pos = @aPos, " & _
             "NomTac_Cnt = @aCnt " & _
             "Where NomTac_Con=@aCon")

            cmdUpdate.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdUpdate.Parameters.Add("@aCla", SqlDbType.Char, 3, "aCla")
            cmdUpdate.Parameters.Add("@aDep", SqlDbType.Char, 3, "aDep")
            cmdUpdate.Parameters.Add("@aTip", SqlDbType.Char, 1, "aTip")
            cmdUpdate.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            cmdUpdate.Parameters.Add("@aCnt", SqlDbType.Char, 19, "aCnt")
            cmdUpdate.Connection = cnnBDNomCdx
            dapCdx.UpdateCommand = cmdUpdate

            Dim cmdDelete As New SqlCommand("Delete NomTac " & _
             "Where NomTac_Con=@aCon")
            cmdDelete.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdDelete.Connection = cnnBDNomCdx
            dapCdx.DeleteCommand = cmdDelete

            ' Runs the insert, update and delete commands as each row's state requires. Any error
            ' shows a message, and the connection is closed in Finally.
            dapCdx.Update(dasCdx, "tblCdx")

            Beep()

        Catch excepcion As Exception

            'Mensaje 7: Error al actualizar la tabla de percepcion/deducciones

            MessageBox.Show(excepcion.Message)

        Finally

            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()

        End Try

        ' Afterwards the form is reset and reloaded with the class "000" view.
        Call Proceso_cancelar()

        Call Inicializar_Tabla()

        txtCla.Focus()

    End Sub

#End Region


#Region "Exhibe las cuentas registradas"

    ''' <summary>
    ''' Fills a new DataSet from vwTac, sorted by class, department, type and concept, and binds its
    ''' default view to the grid. It then enables or disables toolbar button 2 according to whether
    ''' any rows were loaded.
    ''' </summary>
    Private Sub Exhibe_Cdx()

        '-------------------------------------------------------------------------------
        ' Exhibe las tablas para aplicacion contable que se han registrado
        '--------------------------------------------------------------- 

        Try

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strCdx = "SELECT * FROM vwTac  ORDER BY aCla, aDep, aTip, aPos"

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNom)
            dasCdx = New DataSet

            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")

            If Not dasCdx Is Nothing Then


                davCdx = New DataView
                ' The DataView created on the line above is replaced at once by the table's
                ' DefaultView. This is the view that the grid, Carga_Cdx and Registra_EnGrid all
                ' work on.
                davCdx = dasCdx.Tables("tblCdx").DefaultView

                grdCdx.DataSource = davCdx

                ' When the grid has a current row, the first row is made current and selected.
                If Me.grdCdx.CurrentRowIndex <> -1 Then
                    Me.grdCdx.CurrentRowIndex = 0
                    Me.grdCdx.Select(0)
                End If

            End If


        Catch excepcion As Exception

            MessageBox.Show(excepcion.Message)

        Finally

            dapCdx.Dispose()
            dasCdx.Dispose()

            cnnBDNom.Close()
            cnnBDNom.Dispose()

        End Try

        Call Botones_ImprimeModifica()

    End Sub
#End Region

#Region "Leer_Cdx"

    ''' <summary>
    ''' Checks whether vwTac has a row whose aCve matches strTabIspt and whose aPos matches the
    ''' classification text. The answer is stored in bolExisteTab. The routine opens and closes
    ''' cnnBDNom itself.
    ''' </summary>
    Private Sub Leer_Cdx()

        '--------------------------------------------------------------------
        'Lee la tabla para aplicación contable


        Try

            bolExisteTab = False

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()


            strTab = "SELECT * FROM vwTac " &
                     "WHERE aCve = @Cve AND aPos = @Pos"

            cmdTab = New SqlCommand(strTab, cnnBDNom)
            cmdTab.Parameters.AddWithValue("@Cve", ValorParametro(strTabIspt))
            cmdTab.Parameters.AddWithValue("@Pos", ValorParametro(txtCla.Text))

            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDNom)
            darTab = cmdTab.ExecuteReader

            If darTab.HasRows() Then

                If darTab.Read() Then

                    bolExisteTab = True

                End If

            Else

            End If

        Catch excepcion As Exception

            MessageBox.Show(excepcion.Message)

        Finally

            cmdTab.Dispose()
            dapTab.Dispose()
            darTab.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()

        End Try

    End Sub

#End Region

    '--------------------------------------------
    Private Sub Botones_ImprimeModifica()
        ' Toolbar button 2 is enabled only when the view has at least one row.
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(2).Enabled = True
        Else
            tbaPrincipal.Buttons(2).Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Clears dasCdx and refills it with the vwTac rows whose class is "000". The filter text is
    ''' built with PreparaStr, giving "WHERE aCla  = '000'". The grid is then bound to the resulting
    ''' view.
    ''' </summary>
    Private Sub Carga_FormatoCdx()

        strClave = StrDup(3, "0")

        Try
            dasCdx.Clear()

            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()

            strCdx = "SELECT * FROM vwTac WHERE aCla  = " & PreparaStr(strClave)

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNomCdx)
            dapCdx.Fill(dasCdx, "tblCdx")

            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView

            grdCdx.DataSource = davCdx


        Catch excepcion As Exception

            MessageBox.Show(excepcion.Message)

        Finally

            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()

        End Try

    End Sub
    '---------------------------------------------------

    Private Sub Inicializar_Registro()
        '-----------------------------
        ' Inicializa el registro de los datos a ingresar

        txtCla.Enabled = True
        ' Clearing txtCla while bLoad is False does not start a lookup, because the length check
        ' needs a full box.
        txtCla.Text = ""
        Call ActivarInactivar_Registro(True)

    End Sub
    ''' <summary>
    ''' Toggles toolbar button 2, the same button the toolbar handler uses for the report.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)

        '------------------------------------------------------------------------------------
        'Activa o inactiva el botón que controla la grabación o la modificación
        '-------------------------------------------------------------- 

        tbaPrincipal.Buttons(2).Enabled = bolValor

    End Sub

    '---------------------------------------------------------

    Private Sub Inicializar_Campos()
        '---------------------------------------------------------------------------------------------------------------------------------------
        ' Controla el estado de los campos no dependientes de la base de datos y deja preparado el formulario para el ingreso de datos nuevos.
        '----------------------------------

        Call Inicializar_camposTxt()
        ' Clears every text box and label and error, enables the entry fields, and enables button
        ' 2 only if the view already has rows.
        txtCla.Enabled = True
        Call ActivarInactivar_Registro(True)
        Call Inicializa_Registro()

    End Sub

    ''' <summary>
    ''' Re-enables and clears the entry fields and refreshes button 2 against the current view's row
    ''' count.
    ''' </summary>
    Private Sub Inicializar_Tabla()

        txtCla.Enabled = True
        Call ActivarInactivar_Registro(True)
        Call Inicializa_Registro()
        txtCla.Focus()

    End Sub

    ''' <summary>
    ''' Button 2 is enabled when the view has rows and disabled when it is empty.
    ''' </summary>
    Private Sub Inicializa_Registro()

        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If

    End Sub
    '----------------------------------------------------
    Private Sub Inicializar_camposTxt()
        '------------------------------------------------------------------------------------------------
        ' Inicializa los campos de texto, condiciones, etc ...
        '-----------------------------------------------------

        txtCla.Text = ""
        ' Limpiar_Registro clears every key box, description label and account group box.
        Call Limpiar_Registro()
        lblReg.Text = ""
        ErrorProv.SetError(txtCla, "")
        ' After a full reset the next save adds a new row.
        bolNuevoCdx = True

    End Sub
    ''' <summary>
    ''' Clears all entry fields before enabling or disabling them, so even a call that enables the
    ''' fields wipes what was typed.
    ''' </summary>
    Private Sub ActivarInactivar_Registro(ByVal bolValor As Boolean)
        '------------------------------------------------------------------------------
        'Activa o inactiva los TextBox
        '---------------------------------------- 
        Call Limpiar_Registro()
        txtCla.Enabled = bolValor
        txtDep.Enabled = bolValor
        txtTip.Enabled = bolValor
        txtCon.Enabled = bolValor
        fraCtaCnt.Enabled = bolValor

    End Sub
    Private Sub Limpiar_Registro()
        '---------------------------
        txtCla.Text = ""
        Me.lblDesCla.Text = ""
        Me.txtDep.Text = ""
        Me.lblDesDep.Text = ""
        Me.txtTip.Text = ""
        Me.txtCon.Text = ""
        Me.lblDesCon.Text = ""
        Me.txtCc1.Text = ""
        Me.txtCc2.Text = ""
        Me.txtCc3.Text = ""
        Me.txtCc4.Text = ""
        Me.lblDesCnt.Text = ""
    End Sub

    Private Sub Msg_Error()
        '----------------------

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
    ''' Builds a quoted SQL literal for text placed directly in a query. A blank value becomes the
    ''' unquoted word NULL. Otherwise single quotes are doubled and the trimmed value is wrapped in
    ''' quotes, so "a'b" becomes "'a''b'".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        '-----------------------------------------------------------------------------------------
        ' Prepara strings para agregarlos a la base de datos
        '-------------------------------------------------------

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If

    End Function

    ''' <summary>
    ''' Blank or Nothing input becomes DBNull.Value, which equals nothing in a WHERE comparison, so
    ''' a blank key finds no row. Any other value is passed trimmed.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        '-----------------------------------------------------------------------------------------
        ' Prepara valores para pasarlos como parámetros a la base de datos
        '-------------------------------------------------------

        If strValor Is Nothing OrElse strValor.Trim = "" Then
            ValorParametro = DBNull.Value
        Else
            ValorParametro = strValor.Trim
        End If

    End Function

    ''' <summary>
    ''' intMensaje selects the message. Code 1 asks for confirmation and keeps the answer in
    ''' Respuesta, code 2 only warns, and any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        '---------------------------
        Select Case intMensaje

            Case 1  ' Borrar tabla
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            Case 2  ' borrar asociado
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Select
    End Sub

    Private Sub Carga_controles()
        '---------------------------------------------------------------------------------------------------
        ' Carga los controles tipo combo, listbox, ....
        '-----------------------------------------------
    End Sub


    ''' <summary>
    ''' For example, with modOpciones = "101" and intAut = 2, the character read is "0", so
    ''' ctrlMenu(intJ) is disabled.
    ''' </summary>
    Private Sub Autoriza_opcion()
        '------------------------------
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If

    End Sub

    '-------------------------------------------------------------------------------
#Region "Tecleo de Cuenta Contable"

    ''' <summary>
    ''' When the first group is full, it is looked up as a major account through sp_NomMayor on the
    ''' accounting database. If the account exists, focus moves to the second group. Otherwise an
    ''' error is shown and the group is selected so it can be retyped.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If Len(txtCc1.Text) = txtCc1.MaxLength Then

            strCtaContab = txtCc1.Text
            strNomCta = "EXEC sp_NomMayor @Cta"

            Leer_NomCta()

            ' Comparing a string with Nothing in VB treats Nothing as an empty string, so both no
            ' result and an empty name count as a missing account.
            If strCtaM123 <> Nothing Then

                txtCc2.Focus()

            Else

                MessageBox.Show("No existe la cuenta de mayor " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)

                txtCc1.SelectAll()
                txtCc1.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Enter or Down moves to the second group only when four digits are present.
    ''' </summary>
    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then

            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If

        End If

    End Sub
    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then

            e.Handled = True

        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            'No modificar

        Else

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' When the second group is full, the two groups are joined as "NNNN NNNN" and checked with
    ''' sp_NomSub. An unknown subaccount clears the group and keeps focus there.
    ''' </summary>
    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If Len(txtCc2.Text) = txtCc2.MaxLength Then

            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            strNomCta = "EXEC sp_NomSub @Cta"

            Leer_NomCta()

            If strCtaM123 <> Nothing Then

                txtCc3.Focus()

            Else

                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)

                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()

            End If

        End If

    End Sub
    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Enter or Down with an empty second group looks up the major account and refuses it, because
    ''' postings cannot be made at major level. One to three digits are padded to four, for example
    ''' "12" becomes "0012". A full group moves on to the third box.
    ''' </summary>
    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then

            Select Case Len(txtCc2.Text)

                Case 0

                    strCtaContab = txtCc1.Text
                    Call Leer_CtaContab()

                    lblDesCnt.Text = strDesc

                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & Chr(13) & "La cuenta " & txtCc1.Text & " " & strDesc & Chr(13) & "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc2.Focus()


                Case 1, 2, 3

                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text



                ' Select Case in VB accepts a non-constant expression, so this case matches when
                ' the length equals the box's MaxLength.
                Case txtCc2.MaxLength

                    txtCc3.Focus()


            End Select
        End If

    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)


        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then

            e.Handled = True

        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            'No modificar

        Else

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Keeps the groups in order: the second box cannot be used until the first has text.
    ''' </summary>
    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
        End If

    End Sub


    ''' <summary>
    ''' When the third group is full, "NNNN NNNN NNNN" is checked with sp_NomSubSub. An unknown
    ''' account clears the group.
    ''' </summary>
    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If Len(txtCc3.Text) = txtCc3.MaxLength Then

            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub @Cta"

            Leer_NomCta()

            If strCtaM123 <> Nothing Then

                txtCc4.Focus()

            Else

                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)

                txtCc3.Text = ""
                txtCc3.SelectAll()
                txtCc3.Focus()

            End If

        End If

    End Sub
    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc2.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Enter or Down with the third group empty treats the two-group account as the final choice
    ''' and checks it with Verifica_Cc. It rejects the account if subaccounts exist under it or if
    ''' it is missing from CntCat. One to three digits are padded, and a full group moves on.
    ''' </summary>
    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then

            Select Case Len(txtCc3.Text)

                Case 0

                    ' For example, "1105" and "0001" give strClave "11050001" (8 characters).
                    ' Verifica_Cc then searches CntCat for keys of length 14 that begin with "1105
                    ' 0001". Any hit sets bolExisteNivInf.
                    Call Verifica_Cc()

                    If bolExisteNivInf = False Then

                        If bolExisteCnt = False Then

                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCc2.Text = ""
                            txtCc2.Focus()
                            Exit Sub

                        End If

                    Else

                        MessageBox.Show("Solo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc3.Focus()

                    End If

                Case 1, 2, 3

                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text

                Case txtCc3.MaxLength

                    txtCc4.Focus()

            End Select

        End If

    End Sub
    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then

            e.Handled = True

        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            'No modificar

        Else

            e.Handled = True

        End If

    End Sub
    ''' <summary>
    ''' Sends focus back to the first incomplete earlier group. A first group that is not exactly
    ''' four characters long clears the second group and returns there.
    ''' </summary>
    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        If Len(txtCc2.Text) = 0 Then

            If Len(txtCc1.Text) = 0 Then

                txtCc1.Focus()

            ElseIf Len(txtCc1.Text) = 4 Then

                txtCc2.Focus()

            Else

                txtCc2.Text = ""
                txtCc2.Focus()

            End If

        Else

            If Len(txtCc1.Text) = 4 Then

                txtCc3.Focus()

            Else

                txtCc2.Text = ""
                txtCc2.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' When the fourth group is full, the complete 19-character key is checked with
    ''' sp_NomSubSubSub. If it exists, its name is kept in strDesc; otherwise the group is cleared.
    ''' </summary>
    Private Sub txtCc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If Len(txtCc4.Text) = txtCc4.MaxLength Then

            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub @Cta"

            Leer_NomCta()

            If strCtaM123 <> Nothing Then

                strDesc = strCtaM123.Trim

            Else

                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)

                txtCc4.Text = ""
                txtCc4.SelectAll()
                txtCc4.Focus()

            End If

        End If

    End Sub
    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc3.Focus()
        End If

    End Sub
    ''' <summary>
    ''' An empty fourth group checks the three-group account as the final choice, just as the third
    ''' box does for two groups. One to three digits are padded. A full group runs Verifica_Cc on
    ''' the full four-level key, which needs no subaccount search.
    ''' </summary>
    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then

            Select Case Len(txtCc4.Text)

                Case 0

                    Call Verifica_Cc()

                    If bolExisteNivInf = False Then

                        If bolExisteCnt = False Then

                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCc4.Text = ""
                            txtCc4.Focus()
                            Exit Sub

                        End If

                    Else

                        MessageBox.Show("Solo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc4.Focus()

                    End If


                Case 1, 2, 3

                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text


                Case txtCc4.MaxLength

                    Call Verifica_Cc()

            End Select

        End If

    End Sub

    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then

            e.Handled = True

        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            ' Digits and control characters are passed to the form's own OnKeyPress, which raises
            ' the form-level KeyPress event; other keys are blocked as in the other boxes.
            MyBase.OnKeyPress(e)

        Else

            e.Handled = True

        End If

    End Sub
    ''' <summary>
    ''' If the third group is empty, focus goes back to the first empty earlier group. When the
    ''' third group has text, focus is left in this box.
    ''' </summary>
    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        If Len(txtCc3.Text) = 0 Then

            If Len(txtCc2.Text) = 0 Then

                If Len(txtCc1.Text) = 0 Then

                    txtCc1.Focus()

                Else

                    txtCc2.Focus()

                End If

            Else

                txtCc3.Focus()

            End If

        End If

    End Sub

    Private Sub Leer_NomCta()
        '-----------------------------------------------------------------
        strCtaM123 = Nothing

        ' strCtaM123 was reset first, so a failed call leaves Nothing, which callers read as a
        ' missing account.
        Try

            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()

            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            cmdNomCta.Parameters.AddWithValue("@Cta", ValorParametro(strCtaContab))

            ' ExecuteScalar returns the first column of the first row, or Nothing when the
            ' procedure returns no rows.
            strCtaM123 = cmdNomCta.ExecuteScalar

        Catch excepcion As Exception

            'Mensaje 21: Hubo un error al leer el nombre de la cuenta

            MessageBox.Show(excepcion.Message)

        Finally

            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Looks up strCtaContab as a full formatted key in CntCat. It sets bolExisteCnt and takes
    ''' column 1 as the description in strDesc, which stays empty when the account is missing.
    ''' </summary>
    Private Sub Leer_CtaContab()
        '------------------------------------------------------------------------------------------------------------------------------
        ' Lee el archivo de cuentas contables

        strDesc = ""

        Try

            bolExisteCnt = False

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT * FROM CntCat " & _
                   "WHERE CntCat_Clave = @Clave"

            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            cmdCuenta.Parameters.AddWithValue("@Clave", ValorParametro(strCtaContab))

            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader

            If darCuenta.HasRows() Then

                If darCuenta.Read() Then

                    strDesc = darCuenta.GetString(1).Trim
                    bolExisteCnt = True

                End If

            Else

            End If

        Catch excepcion As Exception

            MessageBox.Show(excepcion.Message)

        Finally

            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the formatted key from the group boxes, shows the name of each level above the
    ''' last, then tests the last level. Subaccounts under it leave bolExisteNivInf True. Finally it
    ''' reads the full key, which sets bolExisteCnt and strDesc.
    ''' </summary>
    Private Sub Verifica_Cc()
        '--------------------------------------------------------------------------------------------------------------
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim

        ' Len returns an integer, and any nonzero length counts as True. With every box empty,
        ' focus goes back to the first group.
        If Len(strClave) Then

            Call Agregar_espacios()

            Call Inicializa_MensajeCuenta()

            ' Starts as True, so a key length other than 8, 12 or 16 is treated as having
            ' subaccounts. Leer_NivelInf and the four-group case set the real value.
            bolExisteNivInf = True

            Select Case Len(strClave)

                ' Two groups: the major name is shown, then CntCat is searched for 14-character
                ' keys whose first 9 characters equal strCtaContab. strCtaContab is restored from
                ' strCtaContabAnt after each partial lookup.
                Case 8

                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Call Leer_CtaContab()

                    lblDesCnt.Text = strDesc
                    strCtaContab = strCtaContabAnt


                    strNivInf = "SELECT * FROM CntCat " & _
                                "WHERE LEFT(CntCat_Clave,9) = @Cta AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""

                    Call Leer_NivelInf()


                ' Three groups: the major and first subaccount names are shown in turn, then
                ' CntCat is searched for 19-character keys that begin with this 14-character key.
                Case 12

                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Call Leer_CtaContab()

                    lblDesCnt.Text = strDesc
                    strCtaContab = strCtaContabAnt


                    strCtaContabAnt = strCtaContab

                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Call Leer_CtaContab()

                    lblDesCnt.Text = strDesc
                    strCtaContab = strCtaContabAnt

                    strNivInf = "SELECT * FROM CntCat " & _
                                "WHERE LEFT(CntCat_Clave,14) = @Cta AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                    Call Leer_NivelInf()


                ' Four groups is the deepest level, so no search for lower levels is needed and
                ' bolExisteNivInf is cleared directly.
                Case 16

                    strCtaContabAnt = strCtaContab

                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Call Leer_CtaContab()

                    lblDesCnt.Text = strDesc
                    strCtaContab = strCtaContabAnt

                    strCtaContabAnt = strCtaContab

                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Call Leer_CtaContab()

                    lblDesCnt.Text = strDesc
                    strCtaContab = strCtaContabAnt

                    strCtaContabAnt = strCtaContab

                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " &
                                 Mid(strCtaContab, 11, 4)
                    Call Leer_CtaContab()

                    lblDesCnt.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    bolExisteNivInf = False

            End Select

            ' Reads the complete key itself, so bolExisteCnt tells whether the chosen account
            ' exists and the label ends on its own name.
            Call Leer_CtaContab()
            lblDesCnt.Text = strDesc


        Else

            txtCc1.Focus()

        End If


    End Sub
    ''' <summary>
    ''' Joins the trimmed groups and puts single spaces back between them. For example, 12 digits
    ''' "110500010002" become "1105 0001 0002". Lengths 1, 2 and 4 keep at most the first four
    ''' characters. Any other length, such as 3 or 5, leaves strCtaContab empty.
    ''' </summary>
    Private Sub Agregar_espacios()
        '----------------------------------------------------------------------------------------------------------------------------------------------------------
        'Agrega espacios a la cuenta contable
        '-------------------------------------------- 

        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim

        strCtaContab = ""

        Select Case Len(strClave)

            Case 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)
            Case 8
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4)
            Case 12
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4)
            Case 16
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4) & " " & Mid(strClave, 13, 4)

        End Select

    End Sub
    Private Sub Inicializa_MensajeCuenta()
        '-------------------------------------------------------------------------------------------------------------------------------------------------------
        ' Inicializa el mensaje de cuentas
        '------------------------------------------------------ 

    End Sub

    Private Sub Leer_NivelInf()

        'Verifica si la cuenta tiene niveles inferiores ó si existe, De existir no se permitiran
        ' movimientos a la cuenta.

        ' tabla a consultar:  Catálogo de cuentas contables "CntCat"

        Try

            bolExisteNivInf = False

            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()


            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            cmdNivInf.Parameters.AddWithValue("@Cta", ValorParametro(strCtaContab))

            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)

            darNivInf = cmdNivInf.ExecuteReader


            ' Only the presence of rows matters here, so nothing is read from the reader.
            If darNivInf.HasRows() Then
                bolExisteNivInf = True
            End If

        Catch excepcion As Exception

            ' Mensaje x: Hubo un error al leer el archivo de cuentas contables,(CNTCAT)

            MessageBox.Show(excepcion.Message)

        Finally

            cmdNivInf.Dispose()
            dapNivInf.Dispose()
            darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()

        End Try

    End Sub
#End Region
    ''' <summary>
    ''' Shows the major account's name from the first group box, or clears the label when it is not
    ''' found. This and the next three routines rebuild strCtaContab from the boxes, so its earlier
    ''' value is lost.
    ''' </summary>
    Private Sub Exhibe_Mayor()

        strCtaContab = txtCc1.Text

        strNomCta = "EXEC sp_NomMayor @Cta"

        Call Leer_NomCta()

        If strCtaM123 <> Nothing Then
            lblDesCnt.Text = strCtaM123.Trim
        Else
            lblDesCnt.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Shows the name of the first two groups, formatted as "NNNN NNNN", using sp_NomSub.
    ''' </summary>
    Private Sub Exhibe_Sub1()

        strCtaContab = txtCc1.Text & " " & txtCc2.Text

        strNomCta = "EXEC sp_NomSub @Cta"

        Call Leer_NomCta()

        If strCtaM123 <> Nothing Then

            lblDesCnt.Text = strCtaM123.Trim

        Else

            lblDesCnt.Text = ""

        End If

    End Sub

    ''' <summary>
    ''' Shows the name of the three-group key using sp_NomSubSub.
    ''' </summary>
    Private Sub Exhibe_Sub2()

        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
        strNomCta = "EXEC sp_NomSubSub @Cta"

        Call Leer_NomCta()

        If strCtaM123 <> Nothing Then

            lblDesCnt.Text = strCtaM123.Trim

        Else

            lblDesCnt.Text = ""

        End If

    End Sub

    ''' <summary>
    ''' Shows the name of the full four-group key using sp_NomSubSubSub.
    ''' </summary>
    Private Sub Exhibe_Sub3()

        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
        strNomCta = "EXEC sp_NomSubSubSub @Cta"

        Call Leer_NomCta()

        If strCtaM123 <> Nothing Then

            lblDesCnt.Text = strCtaM123.Trim

        Else

            lblDesCnt.Text = ""

        End If

    End Sub
    '----------------------------------------------------------------------------

End Class
