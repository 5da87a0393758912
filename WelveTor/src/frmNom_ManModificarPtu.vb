' Lets a user review and adjust, one employee at a time, the worked days and yearly income kept in
' NomEmp for the Ptu calculation, and can also recompute those two values for every employee or
' print them. Typing a full employee key in txtEmp runs Leer_Emp, which fills the labels from
' NomEmp, NomPue and NomDep and keeps a copy of the current values. The toolbar then saves
' (Proceso_grabar), cancels, recalculates in bulk (Carga_Emps then Calcular_DiasIngreso) or prints
' (Carga_Emps, carga_Vista, then frmImp). Methods pass data through module-level fields such as
' strClave, decDias, decIngr, davEmp and the shared cnnBDNom rather than through parameters, so
' the order of calls matters.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Public Class frmNom_ManModificarPtu

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    'Variables a nivel de módulo
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each lookup has its own connection object so that a second query can run while another
    ''' connection still has an open reader. Leer_Emp, for example, reads from cnnBDNomEmp while
    ''' Leer_Pue and Leer_Dep use cnnBDNomPue and cnnBDNomDep.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection            'Conexión a la base de datos de Nomina
    Dim cnnBDNomClaCon As New SqlConnection    'Conexión a la base de datos de Nomina
    Dim cnnBDNomGpo As New SqlConnection 'Conexión a la base de datos de Nomina
    Dim cnnBDNomCiu As New SqlConnection        'Conexión a la base de datos de Nomina
    Dim cnnBDNomEmp As New SqlConnection        'Conexión a la base de datos de Nomina
    Dim cnnBDNomFol As New SqlConnection        'Conexión a la base de datos de Nomina
    Dim cnnBDNomDep As New SqlConnection        'Conexión a la base de datos de Nomina
    Dim cnnBDCntfolio As New SqlConnection        'Conexión a la base de datos de Nomina
    Dim cnnBDNomCxc As New SqlConnection        'Conexión a la base de datos de Nomina
    Dim cnnBDNomCon As New SqlConnection        'Conexión a la base de datos de Nomina
    Dim cnnBDNomPue As New SqlConnection        'Conexión a la base de datos de Nomina
    Dim cnnBDCnt As New SqlConnection           'Conexión a la base de datos contpaq (datos)
    Dim cnnBDCnt2 As New SqlConnection          'Conexión a la base de datos contpaq 
    Dim cnnBDCntNomCta As New SqlConnection     'Conexión a la base de datos contpaq 
    Dim frmImp As New frmNom_ImpReportes

    Dim strCdx As String                        'Datos
    ''' <summary>
    ''' The adapters, readers, datasets and SQL strings below are reused by every query of the same
    ''' table, so each call overwrites what the previous call left there.
    ''' </summary>
    Dim dapCdx As New SqlDataAdapter            'para el adaptador del commando
    Dim dapEmp As New SqlDataAdapter            'para el adaptador del commando
    Dim darEmp As SqlDataReader
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    ''' <summary>
    ''' Points at the DefaultView of the "tabEmp" table filled by Carga_Emps, so row edits made in
    ''' carga_Vista show up in the view handed to the report.
    ''' </summary>
    Dim davEmp As New DataView                  'Para el filtro de registros
    Dim datEmp As New DataTable               'Para la definición de columnas
    Dim dapDep As New SqlDataAdapter            'para el adaptador del commando
    Dim cmdDep As New SqlCommand
    Dim darDep As SqlDataReader
    Dim dasDep As New DataSet
    Dim strDep As String
    Dim dapCxc As New SqlDataAdapter            'para el adaptador del commando
    Dim cmdCxc As New SqlCommand
    Dim darCxc As SqlDataReader
    Dim dasCxc As New DataSet
    Dim strCxc As String
    Dim dapCon As New SqlDataAdapter            'para el adaptador del commando
    Dim cmdCon As New SqlCommand
    Dim darCon As SqlDataReader
    Dim dasCon As New DataSet
    Dim strCon As String
    Dim dapFol As New SqlDataAdapter            'para el adaptador del commando
    Dim cmdFol As New SqlCommand
    Dim darFol As SqlDataReader
    Dim dasFol As New DataSet
    Dim strFol As String
    Dim dapPue As New SqlDataAdapter            'para el adaptador del commando
    Dim cmdPue As New SqlCommand
    Dim darPue As SqlDataReader
    Dim dasPue As New DataSet
    Dim strPue As String
    Dim dapCuenta As New SqlDataAdapter            'para el adaptador del commando cnt
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String
    Dim dapNivInf As New SqlDataAdapter            'para el adaptador del commando NivInf
    Dim cmdNivInf As New SqlCommand
    Dim darNivInf As SqlDataReader
    Dim strNivInf As String
    'Variables para nomina
    Dim cmdNomCta As New SqlCommand
    Dim cmdSum As New SqlCommand
    Dim strSum As String
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim intAut As Integer
    Dim intMaxOpc As Integer = 1
    ''' <summary>
    ''' A VB array declared with upper bound intMaxOpc (1) has two elements, indexes 0 and 1.
    ''' </summary>
    Dim ctrlMenu(intMaxOpc) As MenuItem         '1 opción y una barra separadora
    Dim strIncFolio As String
    '----------------- Para Folios
    Dim cmdFolio As New SqlCommand
    Dim strFolio As String
    Dim bolExisteDep As Boolean
    Dim bolExisteCec As Boolean
    '-----------------
    Dim intMensaje As Integer
    ''' <summary>
    ''' Holds the DialogResult of the last confirmation box; it is declared as Object so it can be
    ''' compared against MsgBoxResult.Yes under Option Strict Off.
    ''' </summary>
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim bolExisteFol As Boolean
    Dim bolExisteCxc As Boolean
    Dim strTemporal As String
    Dim strCenCto As String
    ''' <summary>
    ''' Message texts filled by Msg_Error at load; only indexes 0 to 7 are set.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strClaveFol As String = "0001"
    Dim intI As Integer
    Dim intJ As Integer
    Dim strClaveIns As String = ""
    Dim decCan As Decimal = 0
    Dim strCtaContab As String
    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim strDesc As String
    Dim strCtaContabX As String
    Dim strClave As String
    Dim strCtaContabAnt As String
    Dim strCveCxc As String
    Dim strCveFol As String
    Dim strMsg As String
    Dim strNomCom, strPat, strMat, strNom As String
    Dim strFiltro As String
    Dim strNomC As String
    Dim staCnx As String
    Dim strDescX As String
    Dim strEmpImg As String
    Dim strCvePue As String
    Dim strCmbBas As String
    Dim strFechaG As String
    Dim strFolio1 As String
    Dim strFolio2 As String
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteEmp As Boolean
    Dim bolExistePue As Boolean
    Dim bolExisteCon As Boolean
    Dim decDiasBas As Decimal
    Dim decSuePer As Decimal
    Dim decSueDia As Decimal
    Dim decSueInt As Decimal
    Dim decImp As Decimal
    Dim decPag As Decimal
    Dim decDias As Decimal
    Dim decIngr As Decimal
    ''' <summary>
    ''' Values read by Leer_Emp before any edit, compared after saving to build the change
    ''' description that gets logged.
    ''' </summary>
    Dim decDiasAnt As Decimal
    Dim decIngrAnt As Decimal
    Dim intFolio As Integer
    Dim intCveFol As Integer
    Dim intMax As Integer
    ''' <summary>
    ''' Per-employee accumulators for Calcular_DiasIngreso, overwritten on every pass of its loop.
    ''' </summary>
    Dim decTotDia As Decimal
    Dim decToIng As Decimal
    Dim decTotIng As Decimal
    Dim decTotDed As Decimal
    Dim decNeto As Decimal
    Dim decSubEmp As Decimal
    Dim decTope As Decimal
    ''' <summary>
    ''' Stays True until Load has cleared the fields, so the TextChanged handlers ignore the text
    ''' changes made during start-up.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim imgImagen As Image
    Dim dr1, dr2, dr3 As DataRow
    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Clears the fields while bLoad is still True, then leaves only txtEmp enabled, because days
    ''' and income can be edited only after a valid employee has been found.
    ''' </summary>
    Private Sub frmNom_ManModificarPtu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-----Exhibe el logo de la compañía seleccionada
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveDep = ""
        strDep = ""
        Msg_Error()
        Inicializar_camposTxt()
        bLoad = False
        ActivarInactivar_campos(False)
        txtEmp.Enabled = True
        txtEmp.Focus()
    End Sub

    ''' <summary>
    ''' Releases the employee photo so its file is no longer held open once the form closes.
    ''' </summary>
    Private Sub frmNom_ManModificarPtu_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call Dispose_Imagen()
    End Sub

    ''' <summary>
    ''' The button is identified by its index in the toolbar: 2 saves, 4 cancels, 6 recalculates all
    ''' employees, and 8 prints.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim ExError As Exception
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                '-----Grabar
                Try
                    ' Proceso_grabar restores decDias and decIngr after clearing the form, so the
                    ' comparison below sees the newly saved values. For example, days changed from
                    ' 250 to 260 produce "Dias: de 250 a 260".
                    Proceso_grabar()
                    strMsg = ""
                    If decDiasAnt <> decDias Then
                        strMsg = strMsg & "Dias: de " & Format(decDiasAnt, "##0") & " a " & Format(decDias, "##0") & "     "
                    End If
                    If decIngrAnt <> decIngr Then
                        strMsg = strMsg & "Percepciones: de " & Format(decIngrAnt, "#,##0.00") & " a " & Format(decIngr, "#,##0.00")
                    End If
                    ' Logs only when something actually changed and validation passed; with more
                    ' than 366 days Proceso_grabar sets bolError and writes nothing.
                    If strMsg <> "" And Not bolError Then
                        strTipo = "M"
                        strActividad = "Modificación: PTU, " & strMsg
                        Call Registra_seguridad()
                        Beep()
                    End If
                Catch ExError
                End Try
            Case 4
                '-----Cancelar
                Try
                    Proceso_cancelar()
                Catch ExError
                End Try
            ' The confirmation shows the module-level parameters. The maximum income is the cap
            ' raised by its percentage: a cap of 100,000.00 with 10.0% gives 110,000.00, the same
            ' decTope that Calcular_DiasIngreso applies.
            Case 6
                '-----Calcular los Dias y Percepciones
                Respuesta = MessageBox.Show("Este proceso:" & Chr(13) & Chr(13) & "1.- Calcula los Dias trabajados de cada empleado." _
                    & Chr(13) & "2.- Calcula las Percepciones de cada empleado." _
                    & Chr(13) & "3.- Registra en la Base de Datos, para cálculo de Ptu." _
                    & Chr(13) & Chr(13) _
                    & "PARAMETROS PARA PTU:" _
                    & Chr(13) & "Importe a repartir de Ptu:  " & Format(modDecPtuImp, "#,##0.00") _
                    & Chr(13) & "Tope de ingreso:  " & Format(modDecPtuTop, "#,##0.00") _
                    & Chr(13) & "Porcentaje adicional al tope:  " & Format(modDecPtuPorTop, "##0.0") & "%" _
                    & Chr(13) & "Tope máximo ingreso:  " & Format(modDecPtuTop * (1 + modDecPtuPorTop / 100), "#,##0.00") _
                    & Chr(13) & "Porcentaje aplicable a días trabajados:  " & Format(modDecPorcDia, "##0.0") & "%" _
                    & Chr(13) & "Porcentaje aplicable a Percepciones:  " & Format(modDecPorcImp, "##0.0") & "%" _
                    & Chr(13) & "Días mínimo trabajados para pago de Ptu:  " & Format(modDecDiasPptu, "##0") _
                    & Chr(13) & "Días mínimo como pago de ptu (compensación):  " & Format(modDecDiasCPtu, "##0") _
                    & Chr(13), "Confirmar!", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                ' Loads every row of vwEmpNom, writes days and net income back to NomEmp for each
                ' one, then resets the form because the loop leaves employee data in the shared
                ' fields.
                If Respuesta = MsgBoxResult.Yes Then
                    Carga_Emps()
                    Calcular_DiasIngreso()
                    Proceso_cancelar()
                    MessageBox.Show("Se registró el cálculo de " & davEmp.Count.ToString & " empleados.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Case 8
                '-----Imprime los Dias y Percepciones

                Cursor.Current = Cursors.WaitCursor

                modMsg = ""
                modRep = 40

                ' carga_Vista needs the rows loaded by Carga_Emps and fills each one's aNomc
                ' column with the formatted name before the view is passed to frmImp through
                ' modDataView.
                Call Carga_Emps()
                Call carga_Vista()
                Call Proceso_cancelar()
                modDataView = davEmp
                frmImp.ShowDialog()
                strTipo = "R"
                strActividad = "Reporte: PTU: Dias y Percepciones "
                ' Keeps at most the first 200 characters of the activity text.
                strActividad = Mid(strActividad, 1, 200)
                Call Registra_seguridad()
                Cursor.Current = Cursors.Default

        End Select
    End Sub

    ''' <summary>
    ''' The lookup runs only once the key fills the box's MaxLength. A found employee locks the key
    ''' box and unlocks the edit fields; an unknown key leaves the form as it was.
    ''' </summary>
    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If Not bLoad Then
            If Len(txtEmp.Text) = txtEmp.MaxLength Then
                strClave = txtEmp.Text.Trim
                Leer_Emp()
                If bolExisteEmp Then
                    txtEmp.Enabled = False
                    ActivarInactivar_campos(True)
                    txtDias.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) = 0 Then
                txtEmp.Focus()
            Else
                ' Left-pads the key with zeros to five characters ("42" becomes "00042"). The
                ' change raises TextChanged, which runs the lookup when that length equals
                ' MaxLength.
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        ' Enter, Tab and Escape are swallowed here because navigation is handled in KeyDown and
        ' KeyUp. Any other key is allowed only if it is a digit or a control key such as
        ' Backspace.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtDias_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDias.TextChanged
        Dim ExError As Exception
        If Not bLoad Then
            ' Converts only when the box is full. Under Option Strict Off the text converts to
            ' Decimal implicitly, and text that cannot be converted gives 0.
            If Len(txtDias.Text) = txtDias.MaxLength Then
                Try
                    decDias = txtDias.Text
                Catch ExError
                    decDias = 0
                End Try
                If decDias > 366 Then
                    Beep()
                    ErrorProv.SetError(txtDias, "No debe ser mayor a 366 dias")
                    ' Writing the formatted value back raises TextChanged again. Trimmed text such
                    ' as "45" from " 45" is shorter than a full box, so the second pass does
                    ' nothing further.
                    txtDias.Text = Format(decDias, "##0")
                    txtDias.Focus()
                Else
                    ErrorProv.SetError(txtDias, "")
                    txtDias.Text = Format(decDias, "##0")
                    txtIngr.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtDias_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtDias.Text) = 0 Then
                txtDias.Focus()
            Else
                ' Left-pads with spaces to three characters ("45" becomes " 45") so the box
                ' reaches its full length and TextChanged validates it.
                txtDias.Text = StrDup(3 - Len(txtDias.Text), " ") & txtDias.Text
            End If
        End If
    End Sub

    Private Sub txtDias_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDias.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtDias_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtIngr.Focus()
        End If
    End Sub

    Private Sub txtIngr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIngr.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            ' Besides digits and control keys, the income box also accepts '.' (Chr 46) and '-'
            ' (Chr 45) for decimals and negative amounts.
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtIngr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIngr.KeyDown
        Dim ExError As Exception
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' Text that CDec cannot convert becomes 0. The value is shown again with thousands
                ' separators and two decimals, e.g. 12345.5 becomes "12,345.50".
                decIngr = CDec(txtIngr.Text)
            Catch ExError
                decIngr = 0
            End Try
            txtIngr.Text = Format(decIngr, "#,##0.00")
            txtDias.Focus()
        End If
    End Sub

    Private Sub txtIngr_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIngr.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtDias.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The lookup dialog leaves the chosen key in modClaveEmp. Assigning it to txtEmp raises
    ''' TextChanged, which loads the employee when the key is full length.
    ''' </summary>
    Private Sub mnuConEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConEmp.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmEmps As New frmNom_ConsultarEmps
        frmEmps.ShowDialog()
        If Len(modClaveEmp) = 0 Then
            txtEmp.Focus()
        Else
            txtEmp.Text = modClaveEmp
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub mnuAltEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltEmp.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmEmps As New frmNom_AltaEmpleados
        frmEmps.ShowDialog()
        txtEmp.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Also clears decDias and decIngr so values from a previous employee cannot be saved or logged
    ''' for the next one, and removes any ErrorProv marks.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtEmp.Text = ""
        lblEmp.Text = ""
        lblSue.Text = ""
        lblInt.Text = ""
        lblDep.Text = ""
        lblDesDep.Text = ""
        lblPue.Text = ""
        lblDesPue.Text = ""
        txtDias.Text = ""
        txtIngr.Text = ""
        decImp = 0
        decPag = 0
        decDias = 0
        decIngr = 0
        picEmp.Text = Nothing
        picEmp.Image = Nothing
        ErrorProv.SetError(txtEmp, "")
        ErrorProv.SetError(txtDias, "")
        ErrorProv.SetError(txtIngr, "")
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDias.Enabled = bolValor
        txtIngr.Enabled = bolValor
        ' Toolbar button 2 is the save button, so saving is possible only while an employee is
        ' loaded.
        tbaPrincipal.Buttons.Item(2).Enabled = bolValor
    End Sub

    Private Sub Carga_Emps()
        '    Lee y carga las claves en cuetión

        Try
            ' A fresh DataSet replaces the old one and davEmp becomes its table's DefaultView.
            ' Calcular_DiasIngreso and carga_Vista read rows from this same table by index, so
            ' both depend on this call happening first.
            dasEmp.Clear()
            ' The connection string is set again before every Open because each method disposes
            ' the connection after use.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT * FROM vwEmpNom "
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet()
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not dasEmp Is Nothing Then
                davEmp = New DataView()
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Calcular_DiasIngreso()
        'Calcula los Dias trabajados y el Ingreso total por empleado, y lo registra en la tabla nomemp
        Dim Ex As Exception
        Dim ExE As Exception
        Dim ExI As Exception
        Dim ExS As Exception
        Dim ExD As Exception
        ' Opens cnnBDNom once for the whole loop. Grabar_Ptu and Actualiza_datos2 rely on this
        ' connection already being open and never open or close it themselves.
        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Parametros_ProgressBar()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            decTope = modDecPtuTop * (1 + modDecPtuPorTop / 100)
            ' The loop counter intI is a module field that carga_Vista also uses; rows are taken
            ' from the table in the same order as davEmp.
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        strClave = dr1.Item("aCve")
                        ' Sums NomNom_Ext for this employee where NomNom_Tip is "0" and NomNom_Sta
                        ' is "1". The next two queries use Tip "1" for the deductions and for the
                        ' subsidy column NomNom_Sub.
                        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) _
                         & " AND NomNom_Tip = " & PreparaStr("0") _
                         & " AND NomNom_Sta = " & PreparaStr("1")
                        cmdSum = New SqlCommand(strSum, cnnBDNom)
                        'obtiene la suma de percepciones
                        Try
                            ' SUM returns DBNull when no rows match; converting that to Decimal
                            ' throws, and the Catch turns it into 0.
                            decTotIng = cmdSum.ExecuteScalar
                        Catch Ex
                            decTotIng = 0
                        End Try
                        'obtiene la suma de deducciones
                        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) _
                         & " AND NomNom_Tip = " & PreparaStr("1") _
                         & " AND NomNom_Sta = " & PreparaStr("1")
                        cmdSum = New SqlCommand(strSum, cnnBDNom)
                        Try
                            decTotDed = cmdSum.ExecuteScalar
                        Catch ExE
                            decTotDed = 0
                        End Try
                        'obtiene la suma de subsidios
                        strSum = "SELECT SUM(NomNom_Sub) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) _
                         & " AND NomNom_Tip = " & PreparaStr("1") _
                         & " AND NomNom_Sta = " & PreparaStr("1")
                        cmdSum = New SqlCommand(strSum, cnnBDNom)
                        Try
                            decSubEmp = cmdSum.ExecuteScalar
                        Catch ExS
                            decSubEmp = 0
                        End Try

                        '-----Obtiene la suma de dias
                        strFiltro = "(aPtu = " & PreparaStr("1") _
                         & " OR aPtu <= " & PreparaStr("3") _
                         & ")"
                        ' Adds aCan from vwPtu for this employee where aCve is "0" and aPtu meets
                        ' strFiltro.
                        strSum = "SELECT SUM(aCan) FROM vwPtu WHERE aEmp = " & PreparaStr(strClave.Trim) _
                         & " AND aCve = " & PreparaStr("0") _
                         & " AND " & strFiltro
                        cmdSum = New SqlCommand(strSum, cnnBDNom)
                        Try
                            decTotDia = cmdSum.ExecuteScalar
                        Catch ExD
                            decTotDia = 0
                        End Try
                        'obtiene el neto para ptu
                        decNeto = decTotIng + decSubEmp - decTotDed
                        'Ajusta dias
                        If decTotDia > 366 Then decTotDia = 366
                        ' When a minimum number of days is set, an employee below it has both days
                        ' and net set to 0. With a minimum of 60, for example, 45 days gives 0 and
                        ' 0. Otherwise, and whenever no minimum is set, only the positive income
                        ' cap applies.
                        If modDecDiasPptu > 0 Then
                            If decTotDia >= modDecDiasPptu Then
                                If decTope > 0 Then
                                    If decNeto > decTope Then
                                        decNeto = decTope
                                    End If
                                End If
                            Else
                                decTotDia = 0
                                decNeto = 0
                            End If
                        Else
                            If decTope > 0 Then
                                If decNeto > decTope Then
                                    decNeto = decTope
                                End If
                            End If
                        End If
                        ' Errors for one employee are caught by the inner Catch without a message,
                        ' so the loop moves on to the next employee.
                        Call Grabar_Ptu()
                    Catch Ex
                    End Try
                Catch ExI
                    MessageBox.Show(ExI.Message)
                End Try
            Next intI
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            PBar1.Visible = False
        End If
    End Sub

    Private Sub carga_Vista()
        'llena los nombres para efecto de reporte
        Dim Ex As Exception
        Dim ExI As Exception
        ' Opens cnnBDNomEmp once for all rows; Leer_Emp2 uses it without opening or closing it.
        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Call Parametros_ProgressBar()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        strClave = dr1.Item("aCve")
                        Call Leer_Emp2()
                        ' Leer_Emp2 resets strNomCom to "" first, so an employee it cannot read
                        ' gets a blank name instead of the previous employee's name.
                        dr1.Item("aNomc") = strNomCom.Trim
                    Catch Ex
                    End Try
                Catch ExI
                    MessageBox.Show(ExI.Message)
                End Try
            Next intI
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            PBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Writes decTotDia and decNeto for strClave through the already open cnnBDNom. The decimals
    ''' are converted to text implicitly, and PreparaStr quotes them, so 0 becomes '0', not NULL.
    ''' </summary>
    Private Sub Grabar_Ptu()
        strEmp = "UPDATE NomEmp SET NomEmp_DiasTrab = " & PreparaStr(decTotDia) _
         & " ,NomEmp_IngAnual = " & PreparaStr(decNeto) _
         & " WHERE NomEmp_Cve = " & PreparaStr(strClave)
        ' Only strDatos is executed, by Actualiza_datos2; the UpdateCommand set here is not run in
        ' this path.
        dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDNom)
        strDatos = strEmp
        Call Actualiza_datos2()
    End Sub

    Private Sub Proceso_grabar()
        '----- Valida datos
        Dim ExError As Exception
        Try
            ' Decimal conversions from the text boxes are implicit under Option Strict Off. Text
            ' that cannot be converted is treated as 0 rather than rejected.
            decDias = txtDias.Text
        Catch ExError
            decDias = 0
        End Try
        Try
            decIngr = txtIngr.Text
        Catch ExError
            decIngr = 0
        End Try
        ' The only rule enforced is 366 days at most; income is saved as entered.
        If decDias > 366 Then
            bolError = True
            Beep()
            ErrorProv.SetError(txtDias, "No debe ser mayor a 366 dias")
            txtDias.Text = Format(decDias, "##0")
            txtDias.Focus()
        Else
            bolError = False
            ErrorProv.SetError(txtDias, "")
            txtDias.Text = Format(decDias, "##0")
            txtIngr.Focus()
            '---------------------
            '----- Graba la modificación
            Try
                ' The row is chosen by the key still shown in txtEmp, because the form has not
                ' been cleared yet at this point.
                strEmp = "UPDATE NomEmp SET NomEmp_DiasTrab = " & PreparaStr(decDias) _
                 & " ,NomEmp_IngAnual = " & PreparaStr(decIngr) _
                 & " WHERE NomEmp_Cve = " & PreparaStr(txtEmp.Text.Trim)
                dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDNom)
                strDatos = strEmp
                Call Actualiza_datos()
            Catch Ex As Exception
                MessageBox.Show(Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapDep.Dispose()
            End Try
            ' Proceso_cancelar zeroes decDias and decIngr. They are copied here and restored
            ' afterwards so the toolbar handler can compare them with the values originally read.
            Dim decDiasG As Decimal = decDias
            Dim decIngrG As Decimal = decIngr
            Proceso_cancelar()
            decDias = decDiasG
            decIngr = decIngrG
        End If
    End Sub

    Private Sub Proceso_cancelar()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        txtEmp.Enabled = True
        txtEmp.Focus()
    End Sub

    ''' <summary>
    ''' Runs whatever SELECT the caller has put in strDep and only reports, through bolExisteDep,
    ''' whether it returned any rows.
    ''' </summary>
    Private Sub Existe_Depto()
        '  Lee y carga las claves en cuetión
        Try
            bolExisteDep = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDep = New SqlCommand(strDep, cnnBDNom)
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNom)
            darDep = cmdDep.ExecuteReader()

            If darDep.HasRows Then
                bolExisteDep = True
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the employee in strClave and sets bolExisteEmp True only when a row is read.
    ''' Columns are read by position, so changing the column order of NomEmp changes what every
    ''' label shows.
    ''' </summary>
    Private Sub Leer_Emp()

        Try
            bolExisteEmp = False
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()

            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        ' When the first character of modVecNom is "1", columns 4 and 5 come
                        ' before column 3; otherwise the order is 3, 4, 5.
                        If Mid(modVecNom, 1, 1) = "1" Then
                            lblEmp.Text = darEmp.GetString(4).Trim & " " & darEmp.GetString(5).Trim & " " & darEmp.GetString(3).Trim
                        Else
                            lblEmp.Text = darEmp.GetString(3).Trim & " " & darEmp.GetString(4).Trim & " " & darEmp.GetString(5).Trim
                        End If
                    Catch Ex As Exception
                        lblEmp.Text = ""
                    End Try
                    '----- Exhibe la imagen del empleado
                    Try
                        strEmpImg = darEmp.GetString(12).Trim
                        Call Exhibe_Imagen()
                    Catch Ex As Exception
                    End Try
                    ' Starts at 0, then takes the daily rate from the employee's position in
                    ' Leer_Pue. When column 33 holds "1", the employee's own amount in column 34
                    ' replaces it.
                    decSueDia = 0
                    Try
                        lblPue.Text = darEmp.GetString(17).Trim
                        strCvePue = lblPue.Text
                        ' Leer_Pue and Leer_Dep open their own connections because this one still
                        ' has an open reader, and a SqlConnection allows only one open reader at a
                        ' time.
                        Leer_Pue()
                    Catch Ex As Exception
                        lblPue.Text = ""
                        strCvePue = ""
                    End Try
                    Try
                        lblDep.Text = darEmp.GetString(18).Trim
                        strCveDep = lblDep.Text
                        '----- se obtienen los datos del depto
                        Leer_Dep()
                    Catch Ex As Exception
                        lblDep.Text = ""
                    End Try
                    Try
                        decDiasBas = darEmp.GetDecimal(32)
                    Catch Ex As Exception
                        decDiasBas = 0
                    End Try
                    Try
                        decSuePer = darEmp.GetDecimal(34)
                    Catch Ex As Exception
                        decSuePer = 0
                    End Try
                    '----- Revisa qué sueldo se va a pagar
                    Try
                        strCmbBas = darEmp.GetString(33).Trim
                    Catch Ex As Exception
                        strCmbBas = "0"
                    End Try
                    Try
                        decSuePer = darEmp.GetDecimal(34)
                    Catch Ex As Exception
                        decSuePer = 0
                    End Try
                    Select Case strCmbBas
                        Case "1"
                            decSueDia = decSuePer
                    End Select
                    lblSue.Text = Format(decSueDia, "#,##0.00")
                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch Ex As Exception
                        decSueInt = 0
                    End Try
                    lblInt.Text = Format(decSueInt, "#,##0.00")

                    '-----Exhibe los dias a considerar en Ptu para el empleado
                    Try
                        decDias = darEmp.GetDecimal(46)
                    Catch Ex As Exception
                        decDias = 0
                    End Try
                    ' Columns 46 and 47 hold the stored days and income. They are copied to
                    ' decDiasAnt and decIngrAnt so a later save can report what changed.
                    txtDias.Text = Format(decDias, "##0")
                    decDiasAnt = decDias

                    '-----Exhibe las Percepciones a considerar en Ptu para el empleado
                    Try
                        decIngr = darEmp.GetDecimal(47)
                    Catch Ex As Exception
                        decIngr = 0
                    End Try
                    txtIngr.Text = Format(decIngr, "#,##0.00")
                    decIngrAnt = decIngr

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

    ''' <summary>
    ''' Same name lookup as Leer_Emp, but it uses the already open cnnBDNomEmp and leaves it open
    ''' for carga_Vista's next row. It also stores the name in strNomCom and, as a side effect,
    ''' writes it into lblEmp.
    ''' </summary>
    Private Sub Leer_Emp2()
        '  Lee y carga las claves en cuetión
        Try
            bolExisteEmp = False
            strNomCom = ""
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()

            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        If Mid(modVecNom, 1, 1) = "1" Then
                            lblEmp.Text = darEmp.GetString(4).Trim & " " & darEmp.GetString(5).Trim & " " & darEmp.GetString(3).Trim
                        Else
                            lblEmp.Text = darEmp.GetString(3).Trim & " " & darEmp.GetString(4).Trim & " " & darEmp.GetString(5).Trim
                        End If
                        strNomCom = lblEmp.Text.Trim
                    Catch Ex As Exception
                        lblEmp.Text = ""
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
        End Try
    End Sub

    ''' <summary>
    ''' Disposes the previous image before loading the next one, because Image.FromFile keeps its
    ''' file open until the image is disposed. The path is modPathEmpleados and the file name joined
    ''' as they are, with no separator added. Load errors are swallowed, so the employee still loads
    ''' without a photo.
    ''' </summary>
    Private Sub Exhibe_Imagen()
        Dim Ex As Exception
        Try
            If Not IsNothing(imgImagen) Then
                'occulta el picture box
                'Descarga el archivo que le haya sido asignado previamente
                picEmp.Hide()
                imgImagen.Dispose()
            End If

            'carga la imagen de la carpeta publica hacia el objeto que se va a exhibir
            imgImagen = Image.FromFile(modPathEmpleados & strEmpImg)
            'Coloca la imagen como el objeto que se va a exhibir
            picEmp.Image = imgImagen
            'exhibe el contenido del objeto que exhibe la imagen
            picEmp.Show()
        Catch Ex
        End Try
    End Sub

    Private Sub Dispose_Imagen()
        Try
            If Not IsNothing(imgImagen) Then
                'occulta el picture box
                'Descarga el archivo que le haya sido asignado previamente
                picEmp.Hide()
                imgImagen.Dispose()
            End If
        Catch Ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills lblDesDep from column 1 of the department whose key is in strCveDep. bolExisteDep is
    ''' True only when that row is read.
    ''' </summary>
    Private Sub Leer_Dep()
        Try
            bolExisteDep = False
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & PreparaStr(strCveDep)
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader()

            If darDep.HasRows Then
                If darDep.Read Then
                    Try
                        lblDesDep.Text = darDep.GetString(1).Trim
                    Catch ex As Exception
                        lblDesDep.Text = ""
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
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills lblDesPue from column 1 and decSueDia from column 2 of the position in strCvePue. If
    ''' there is no row, decSueDia keeps the 0 set by Leer_Emp.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        '  Lee y carga las claves en cuetión
        Try
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " & PreparaStr(strCvePue)
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader()
            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        lblDesPue.Text = darPue.GetString(1).Trim
                    Catch ex As Exception
                        lblDesPue.Text = ""
                    End Try
                    Try
                        decSueDia = darPue.GetDecimal(2)
                    Catch ex As Exception
                        decSueDia = 0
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
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens and closes its own connection for a single statement. Errors are shown but not passed
    ''' on, so the caller continues as if the write worked.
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
    ''' Expects cnnBDNom to be open already, as Calcular_DiasIngreso leaves it. A failure is shown
    ''' in a message and the bulk loop carries on.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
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
    ''' Blank or all-space input becomes the SQL keyword NULL. Otherwise quotes are doubled before
    ''' trimming and the value is wrapped in single quotes, e.g. "O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Sustituye la comilla sencilla por doble comilla sencilla y encierra el valor entre comillas
        Dim strTemp As String
        If strValor.Trim = "" Then
            strTemp = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            strTemp = "'" & strValor.Trim & "'"
        End If
        PreparaStr = strTemp
    End Function

    ''' <summary>
    ''' Only case 1 sets Respuesta; case 2 simply shows a message.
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
    ''' Enables menu item intJ when the character at position intAut of modOpciones is "1". Both
    ''' positions come from fields the caller must set first.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The maximum is the row count and the step is 1, so one PerformStep per employee fills the
    ''' bar exactly.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

End Class
