' Calculates each employee's annual income-tax balance and writes it back to the employee table. A
' run first loads the accumulated employee rows and fills in their full names. It then loads the
' tax bracket table, the list of income concepts and the flag string that picks which concepts
' count. For each employee it sums gross and exempt income from the payroll detail, finds the
' bracket, computes the annual tax, compares it with the tax already withheld, stores the results
' in the row and runs an UPDATE. Methods pass values through shared fields (strClave, decTotIng,
' dr1, strPos2, intJ) instead of parameters, so the order of calls matters. One toolbar button
' runs the calculation; the other runs it if needed, then shows a report built from the employee
' view.
Partial Public Class frmNom_CalcularIspt
    Private claExhibeLogo As New claseExhibeLogo    'Se crea una instancia a la clase que exhibe el logo
    ''' <summary>
    ''' Holds the payroll connection that Carga_Emps opens and disposes on its own;
    ''' Calcular_IsptFavor keeps it open for the whole employee loop, and Actualiza_datos2 runs its
    ''' UPDATE on it without opening it.
    ''' </summary>
    Private cnnBDNom As New SqlClient.SqlConnection
    Private cnnBDConIng As New SqlClient.SqlConnection
    Private cnnBDNomTab As New SqlClient.SqlConnection
    Private cnnBDNomClaCon As New SqlClient.SqlConnection
    Private cnnBDNomGpo As New SqlClient.SqlConnection
    Private cnnBDNomCiu As New SqlClient.SqlConnection
    ''' <summary>
    ''' Leer_Emp2 reads through this connection but never opens it, so carga_Vista and
    ''' Calcular_IsptFavor open it before their loops and close it afterwards.
    ''' </summary>
    Private cnnBDNomEmp As New SqlClient.SqlConnection
    Private cnnBDNomFol As New SqlClient.SqlConnection
    Private cnnBDNomDep As New SqlClient.SqlConnection
    Private cnnBDCntfolio As New SqlClient.SqlConnection
    Private cnnBDNomCxc As New SqlClient.SqlConnection
    Private cnnBDNomCon As New SqlClient.SqlConnection
    Private cnnBDNomPue As New SqlClient.SqlConnection
    Private cnnBDCnt As New SqlClient.SqlConnection
    Private cnnBDCnt2 As New SqlClient.SqlConnection
    Private cnnBDCntNomCta As New SqlClient.SqlConnection
    ''' <summary>
    ''' Report dialog that the second toolbar case shows modally after handing it the employee view.
    ''' </summary>
    Private frmImp As New frmNom_ImpReportes
    Private strCdx As String
    Private dapCdx As New System.Data.SqlClient.SqlDataAdapter
    Private dapConIng As New System.Data.SqlClient.SqlDataAdapter
    Private darConIng As System.Data.SqlClient.SqlDataReader
    Private dasConIng As New System.Data.DataSet
    Private cmdConIng As New System.Data.SqlClient.SqlCommand
    Private strConIng As String
    ''' <summary>
    ''' Only this view's Count is used; rows are read by the same index from the table, which
    ''' matches only while the view has no sort or filter.
    ''' </summary>
    Private davConIng As New System.Data.DataView
    Private datConIng As New System.Data.DataTable
    Private dapTab As New System.Data.SqlClient.SqlDataAdapter
    Private cmdTab As New System.Data.SqlClient.SqlCommand
    Private darTab As System.Data.SqlClient.SqlDataReader
    Private dasTab As New System.Data.DataSet
    Private strTab As String
    ''' <summary>
    ''' Bracket rows arrive ordered by aInf, and Leer_Ispt relies on that order to stop at the first
    ''' matching bracket.
    ''' </summary>
    Private davTab As New System.Data.DataView
    Private datTab As New System.Data.DataTable
    Private dapEmp As New System.Data.SqlClient.SqlDataAdapter
    Private darEmp As System.Data.SqlClient.SqlDataReader
    Private dasEmp As New System.Data.DataSet
    Private cmdEmp As New System.Data.SqlClient.SqlCommand
    Private strEmp As String
    ''' <summary>
    ''' Sorted by aCve before the report. The loops read rows by index from the table in load order,
    ''' so the sort changes only what the report sees.
    ''' </summary>
    Private davEmp As New System.Data.DataView
    Private datEmp As New System.Data.DataTable
    Private dapDep As New System.Data.SqlClient.SqlDataAdapter
    Private cmdDep As New System.Data.SqlClient.SqlCommand
    Private darDep As System.Data.SqlClient.SqlDataReader
    Private dasDep As New System.Data.DataSet
    Private strDep As String
    Private dapCxc As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCxc As New System.Data.SqlClient.SqlCommand
    Private darCxc As System.Data.SqlClient.SqlDataReader
    Private dasCxc As New System.Data.DataSet
    Private strCxc As String
    Private dapCon As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCon As New System.Data.SqlClient.SqlCommand
    Private darCon As System.Data.SqlClient.SqlDataReader
    Private dasCon As New System.Data.DataSet
    Private strCon As String
    Private dapFol As New System.Data.SqlClient.SqlDataAdapter
    Private cmdFol As New System.Data.SqlClient.SqlCommand
    Private darFol As System.Data.SqlClient.SqlDataReader
    Private dasFol As New System.Data.DataSet
    Private strFol As String
    Private dapPue As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPue As New System.Data.SqlClient.SqlCommand
    Private darPue As System.Data.SqlClient.SqlDataReader
    Private dasPue As New System.Data.DataSet
    Private strPue As String
    Private dapCuenta As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCuenta As New System.Data.SqlClient.SqlCommand
    Private darCuenta As System.Data.SqlClient.SqlDataReader
    Private strCuenta As String
    Private dapNivInf As New System.Data.SqlClient.SqlDataAdapter
    Private cmdNivInf As New System.Data.SqlClient.SqlCommand
    Private darNivInf As System.Data.SqlClient.SqlDataReader
    Private strNivInf As String
    Private cmdNomCta As New System.Data.SqlClient.SqlCommand
    Private cmdSum As New System.Data.SqlClient.SqlCommand
    Private strSum As String
    ''' <summary>
    ''' Holds the statement text that Actualiza_datos2 or Actualiza_datos runs, so it must be set
    ''' before either call.
    ''' </summary>
    Private strDatos As String  'almacena las instrucciones a ejecutar para actualizar los datos
    Private cmdDatos As New System.Data.SqlClient.SqlCommand
    Private intAut As Integer
    Private intMaxOpc As Integer = 1 'Almacena la cantidad máxima de opciones en el menú
    'La siguiente variable almacena los controles que integrarán el menú de opciones
    Private ctrlMenu(1) As System.Windows.Forms.MenuItem
    Private strIncFolio As String    'Almacena la instrucción para actualizar la clave de la póliza
    Private cmdFolio As New SqlClient.SqlCommand
    Private strFolio As String      'Almacena la cadena de conexión para sqlClient
    Private bolExisteDep As Boolean  'Variable para validar la existencia del registro en la tabla
    Private bolExisteCec As Boolean  'Variable para validar la existencia de la Cenco en la tabla
    Private intMensaje As Integer    'Almacena el tipo de mensaje a mostrar
    Private Respuesta     'Almacena la respuesta a mostrar
    Private bolError As Boolean      'Almacena true o false (error o no error)
    Private bolExisteFol As Boolean
    Private bolExisteCxc As Boolean  'Parámetro que valida la existencia de un registro
    Private strTemporal As String    'Almacena cadena de caracteres
    Private strCenCto As String      'Controla el cambio de folio
    ''' <summary>
    ''' Eleven slots; Msg_Error fills only slots 0 to 7.
    ''' </summary>
    Private MsgErr(10) As String      'Almacena los mensajes de error de validación
    Private strClaveFol As String = "0001"   'Almacena la clave del folio
    Private intI As Integer
    Private intJ As Integer
    Private intPos As Integer
    Private strClaveIns As String = ""   'Almacena la clave del folio
    Private decCan As Decimal = 0        'Almacena el costo del importe
    Private strCtaContab As String    'Almacena la cuenta contable
    Private strNomCta As String       'Almacena el nombre de la cuenta
    Private strCtaM123 As String      'Almacena la cuenta M123
    Private strDesc As String         'Almacena la descripción de la clave
    Private strCtaContabX As String
    Private strClave As String
    Private strCtaContabAnt As String
    Private strCveCxc As String
    Private strCveFol As String
    Private strMsg As String 'Almacena mensajes de cadena de caracteres
    Private strNomCom As String
    Private strPat As String
    Private strMat As String
    Private strNom As String
    Private strFiltro As String
    Private strNomC As String
    Private staCnx As String
    Private strDescX As String
    Private strEmpImg As String
    Private strCvePue As String
    Private strCmbBas As String
    Private strFechaG As String
    Private strFolio1 As String
    Private strFolio2 As String
    Private bolExisteNivInf As Boolean
    Private bolExisteCnt As Boolean
    Private bolExisteEmp As Boolean
    Private bolExistePue As Boolean
    Private bolExisteCon As Boolean
    Private bolGrabar As Boolean
    Private decDiasBas As Decimal
    Private decSuePer As Decimal
    Private decSueDia As Decimal
    Private decSueInt As Decimal
    Private decImp As Decimal
    Private decPag As Decimal
    Private decDias As Decimal
    Private decIngr As Decimal
    Private decDiasAnt As Decimal
    Private decIngrAnt As Decimal
    Private intFolio As Integer
    Private intCveFol As Integer
    Private intMax As Integer
    Private decTotDia As Decimal
    Private decToIng As Decimal
    Private decTotIng As Decimal
    Private decTotDed As Decimal
    Private decNeto As Decimal
    Private decSubEmp As Decimal
    ''' <summary>
    ''' decIngExe collects the exempt income of one employee across every Calcular_Exento call and
    ''' is reset before each employee.
    ''' </summary>
    Private decTope As Decimal
    Private decIngExe As Decimal
    Private decTotIsptAno As Decimal
    Private decUnit As Decimal
    Private decTotIsptRet As Decimal
    ''' <summary>
    ''' decLimInf, decPorc and decFij hold the bracket that Leer_Ispt chose, and Calcular_Ispt reads
    ''' them right afterwards.
    ''' </summary>
    Private decLimInf As Decimal
    Private decPorc As Decimal
    Private decFij As Decimal
    Private decSubFij As Decimal
    Private decSubPag As Decimal
    Private decIngGra As Decimal
    Private decLimSup As Decimal
    Private decTotIngAnt As Decimal
    Private decIsptFav As Decimal
    Private decIsptSal As Decimal
    Private decIngGrav As Decimal
    Private decIngGravAnt As Decimal
    Private decIngTem As Decimal
    Private decIsptNeto As Decimal
    Private decIngTem2 As Decimal
    Private strTabIspt As String
    Private strPos As String
    ''' <summary>
    ''' A string of "0"/"1" flags, one character per concept position starting at 1, read by
    ''' Leer_Con; "1" means that position's amounts count as income.
    ''' </summary>
    Private strVecCon As String
    ''' <summary>
    ''' Termination status read by Leer_Emp2; "1" zeroes the employee's balance in
    ''' Calcular_IsptFavor.
    ''' </summary>
    Private strStaBaj As String
    Private strPos2 As String
    Private strTem2 As String
    Private bLoad As Boolean = True
    Private imgImagen As Image
    ''' <summary>
    ''' The employee row currently being calculated. Its changes are kept or rolled back around
    ''' AcceptChanges and RejectChanges in Calcular_IsptFavor.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private dr3 As DataRow
    Private datFecBaj As Date
    Private datFecIng As Date
    'Declarar una Instancia con NEW.
    Private claRegSeg As New claseRegistraSeguridad
    Private intErrIspt As Integer    'Almacena la cantidad de empleados con error en el cálculo

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Private Sub frmNom_CalcularIspt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The logo comes from the helper class and is copied into the picture box before the form
        ' is used.
        claExhibeLogo.clase_ExhibeLogo() 'Muestra el logotipo
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveDep = ""
        strDep = ""
        ' Fills the validation messages, then Inicializar_camposTxt enables both toolbar buttons
        ' for the first run.
        Msg_Error()
        Inicializar_camposTxt()
        bLoad = False
        ActivarInactivar_campos(False)
    End Sub

    Private Sub frmNom_CalcularIspt_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Cases are matched by position in the toolbar's button collection, so reordering the
        ' buttons changes which case runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2
                ' Respuesta is untyped. Comparing it with MsgBoxResult.Yes works because
                ' DialogResult.Yes and MsgBoxResult.Yes share the value 6.
                Respuesta = MessageBox.Show("Este proceso:" & Chr(13) & Chr(13) & "1.- Calcula el ISPT anual." & Chr(13) & "2.- Calcula el ISPT retenido." & Chr(13) & "3.- Registra el ISPT a favor, o en contra." & Chr(13), "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If Respuesta = MsgBoxResult.Yes Then
                    Calcular_EmpsIspt()
                    ' The count is the number of rows loaded, less any employee whose
                    ' calculation failed.
                    MessageBox.Show("Se registró el cálculo de " & (davEmp.Count - intErrIspt).ToString & " empleados.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Case 4
                Cursor.Current = Cursors.WaitCursor
                modMsg = ""
                modRep = 49
                ' Button 2 stays enabled until a calculation has run, so the report first runs the
                ' calculation (including its writes to NomEmp) when that has not happened yet.
                If tbaPrincipal.Buttons.Item(2).Enabled Then
                    Calcular_EmpsIspt()
                End If
                ' The report reads its data through this module variable, so it must be assigned
                ' before ShowDialog.
                modDataView = davEmp
                frmImp.ShowDialog()

                strTipo = "R"
                strActividad = "Reporte: Ispt a Favor "
                ' Mid keeps at most the first 200 characters of the activity text before
                ' Registra_seguridad records it.
                strActividad = Mid(strActividad, 1, 200)
                Registra_seguridad()
                Cursor.Current = Cursors.Default
                ' The form closes after the report whether or not a calculation was run here.
                Me.Close()
        End Select
    End Sub

    Private Sub Calcular_EmpsIspt()
        ' The order is fixed: rows are loaded, the view is sorted, carga_Vista fills the names,
        ' and only then are the tax values calculated into the same rows.
        Carga_Emps()
        davEmp.Sort = "aCve"
        carga_Vista()
        bolGrabar = False
        Calcular_IsptFavor()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        ' Inicializar_camposTxt has just enabled both buttons, so this must come after it; the end
        ' state is calculate disabled and report enabled.
        tbaPrincipal.Buttons.Item(2).Enabled = False
        tbaPrincipal.Buttons.Item(4).Enabled = True
    End Sub

    Private Sub Inicializar_camposTxt()
        ' Clears the per-run amounts and re-enables both toolbar buttons, which Calcular_EmpsIspt
        ' then overrides for button 2.
        decImp = 0 : decPag = 0 : decDias = 0 : decIngr = 0
        tbaPrincipal.Buttons.Item(2).Enabled = True
        tbaPrincipal.Buttons.Item(4).Enabled = True
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)

    End Sub

    Private Sub Carga_Emps()
        Try
            'Borra los datos del dataset
            dasEmp.Clear()
            'Asigna la cadena de conexión
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            'Carga los datos de la tabla 
            strEmp = "SELECT * FROM vwEmpNomAcum "
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet       'dataset que se leerá
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables.Item("tabEmp")
            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables.Item("tabEmp").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()   'libera espacio de memoria del Dataadapter
            dasEmp.Dispose()   'libera espacio de memoria del DataSet
            ' Because the connection is closed and disposed here, Calcular_IsptFavor assigns its
            ' connection string again before reopening it.
            cnnBDNom.Close() 'Cierra la conexión para sqlClient
            cnnBDNom.Dispose() 'Libera y elimina de memoria la cadena de conexión
        End Try
    End Sub

    Private Sub Calcular_IsptFavor()
        ' Reset on each run so that the count shown at the end covers only this run's failed
        ' employees.
        intErrIspt = 0
        ' With no employees loaded, nothing is opened or written.
        If davEmp.Count > 0 Then
            ' The bracket table, the concept list and the flag string are loaded once, before the
            ' loop, because every employee's calculation reads them.
            Carga_TablaIspt()
            intMax = davEmp.Count
            Parametros_ProgressBar()
            ' Both connections stay open for the whole loop: cnnBDNom for the SUM queries and the
            ' UPDATE, cnnBDNomEmp for Leer_Emp2's reader.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            Carga_ConIng()
            Leer_Con()
            decIngGravAnt = 0
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasEmp.Tables.Item("tabEmp").Rows(intI)
                    ' Sets the row's baseline so that RejectChanges in the catch below restores
                    ' the values from before this employee, including the name carga_Vista wrote.
                    dr1.AcceptChanges()
                    Try
                        ' strClave is a field that Leer_Emp2, Calcular_Exento and Grabar_IsptFav
                        ' read, so it must be set before those calls.
                        strClave = dr1.Item("aCve")
                        ' Refreshes datFecIng and strStaBaj, which decide further down whether the
                        ' balance is zeroed.
                        Leer_Emp2()
                        decIngGravAnt = 0
                        For intJ = 0 To davConIng.Count - 1
                            Try
                                dr3 = dasConIng.Tables.Item("tabConIng").Rows(intJ)
                                strPos = dr3.Item("aPos")
                                ' aPos is kept as text for the query and as a number for the flag
                                ' lookup, for example "02" gives intPos 2.
                                intPos = CInt(strPos)
                            Catch exc As Exception

                            End Try
                            decIngTem = 0
                            ' Picks the flag at intPos. With strVecCon "0101" and intPos 2, Mid
                            ' returns "1" and the concept is summed; with intPos 1 it returns "0"
                            ' and the concept adds nothing.
                            If Mid(strVecCon, intPos, 1) = "1" Then
                                strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & " AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr(strPos) & " AND NomNom_Sta = " & PreparaStr("1")
                                cmdSum = New System.Data.SqlClient.SqlCommand(strSum, cnnBDNom)
                                Try
                                    ' When no detail rows match, SUM returns DBNull, which cannot
                                    ' convert to Decimal; the catch turns that case into 0.
                                    decIngTem = cmdSum.ExecuteScalar
                                Catch exc As Exception
                                    decIngTem = 0
                                End Try
                            End If
                            decIngGravAnt += decIngTem
                        Next
                        decTotIng = decIngGravAnt

                        decIngExe = 0
                        ' Exempt amounts come from the fixed positions 03, 04, 11, 12, 13 and 15.
                        ' Calcular_Exento reads strPos2 and adds into decIngExe, so each
                        ' assignment must come just before its call.
                        strPos2 = "03"
                        Calcular_Exento()
                        strPos2 = "04"
                        Calcular_Exento()
                        strPos2 = "11"
                        Calcular_Exento()
                        strPos2 = "12"
                        Calcular_Exento()

                        strPos2 = "13"
                        Calcular_Exento()
                        strPos2 = "15"
                        Calcular_Exento()

                        ' Taxable income is gross less exempt. For example, 120000 gross with 5000
                        ' exempt at 03 and 3000 at 15 gives 112000.
                        decIngGra = decTotIng - decIngExe
                        decTotIngAnt = decTotIng
                        ' Leer_Ispt and Calcular_Ispt read decTotIng, so it briefly holds the
                        ' taxable amount and gets the gross amount back after the call.
                        decTotIng = decIngGra
                        Calcular_Ispt()
                        decTotIsptAno = decUnit
                        decTotIng = decTotIngAnt

                        ' Tax withheld is the sum of aExt for deduction type "1" at the position
                        ' modCveIspt, with DBNull again caught as 0.
                        strSum = "SELECT SUM(aExt) FROM vwNom2 WHERE aEmp = " & PreparaStr(strClave.Trim) & " AND aTip = " & PreparaStr("1") & " AND aPos = " & PreparaStr(modCveIspt) & " AND aSta = " & PreparaStr("1")
                        cmdSum = New System.Data.SqlClient.SqlCommand(strSum, cnnBDNom)
                        Try
                            decTotIsptRet = cmdSum.ExecuteScalar
                        Catch exc As Exception
                            decTotIsptRet = 0
                        End Try

                        ' decSubEmp is the sum of NomNom_Fij over every type "1" row of the
                        ' employee, regardless of position.
                        strSum = "SELECT SUM(NomNom_Fij) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & " AND NomNom_Tip = " & PreparaStr("1") & " AND NomNom_Sta = " & PreparaStr("1")
                        cmdSum = New System.Data.SqlClient.SqlCommand(strSum, cnnBDNom)
                        Try
                            decSubEmp = cmdSum.ExecuteScalar
                        Catch exc As Exception
                            decSubEmp = 0
                        End Try

                        dr1.Item("aIngGra") = decIngGra
                        dr1.Item("aIsptAnual") = decTotIsptAno

                        dr1.Item("aSubEmp") = decSubEmp
                        ' Net annual tax is the annual tax less decSubEmp; for example, 10000 with
                        ' 0 gives 10000.
                        decIsptNeto = decTotIsptAno - decSubEmp
                        dr1.Item("aNeto") = decIsptNeto

                        dr1.Item("aIsptRet") = decTotIsptRet

                        ' A positive value means more was withheld than owed. Withheld 11500
                        ' against net 10000 gives 1500, and withheld 9000 gives -1000.
                        decIsptFav = decTotIsptRet - decIsptNeto
                        ' The balance column gets the same value as the amount in favour, except
                        ' for terminated or recently hired employees, where both are zero.
                        decIsptSal = decIsptFav
                        If strStaBaj = "1" Then '1.- Baja
                            decIsptFav = 0 : decIsptSal = 0
                        Else
                            ' DateDiff by year counts calendar-year boundaries, not full years.
                            ' Hired on 31 December and run on 1 January gives 1, so the balance is
                            ' kept.
                            If DateDiff(DateInterval.Year, datFecIng, Today) < 1 Then
                                decIsptFav = 0 : decIsptSal = 0
                            End If
                        End If
                        dr1.Item("aIsptFav") = decIsptFav
                        dr1.Item("aIsptSal") = decIsptSal

                        ' Errors in this UPDATE are shown by Actualiza_datos2 and not raised
                        ' again, so they do not reach the catch below or the error count.
                        Grabar_IsptFav()

                    Catch exc As Exception
                        ' Restores the row to its baseline so that the report does not show
                        ' partial results for this employee.
                        dr1.RejectChanges()
                        intErrIspt += 1
                        MessageBox.Show(strClave & ": " & exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Catch exc As Exception
                    MessageBox.Show(exc.Message)
                End Try
            Next
            cnnBDNom.Close()
            cnnBDNom.Dispose()

            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()

            ' The progress bar shown by Parametros_ProgressBar is hidden only when there were
            ' employees to process.
            PBar1.Visible = False
        End If
    End Sub

    Private Sub Calcular_Exento()
        ' Uses the same NomNom filter as the gross sum but reads the exempt column NomNom_Exe for
        ' the position in strPos2.
        strSum = "SELECT SUM(NomNom_Exe) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & " AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr(strPos2) & " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New System.Data.SqlClient.SqlCommand(strSum, cnnBDNom)
        Try
            decIngTem2 = cmdSum.ExecuteScalar
        Catch exc As Exception
            decIngTem2 = 0
        End Try
        ' Adds to the caller's total rather than replacing it, so the caller must reset decIngExe
        ' once per employee.
        decIngExe += decIngTem2
    End Sub

    Private Sub Leer_Con()
        Try
            bolExisteCon = False
            'Asigna la cadena de conexión
            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            'Abre la conexión
            cnnBDNomCon.Open()
            'Carga la tabla
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("1") & " AND NomCon_Pos = " & PreparaStr(modCveIspt)
            cmdCon = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader() 'Obtiene los datos para sqlClient
            If darCon.HasRows Then  'Se pregunta por lo menos un registro
                If darCon.Read Then        'carga los datos en memoria
                    Try                    'carga el valor
                        strVecCon = darCon.GetString(9).Trim
                    Catch exc As Exception
                        ' A missing or unreadable value becomes 100 zeros, so no income concept is
                        ' summed.
                        strVecCon = StrDup(100, "0")
                    End Try
                    ' When no row exists, strVecCon keeps whatever value it had before this call.
                    bolExisteCon = True    'Valida la existencia del registro
                End If
            End If
        Catch exc As Exception              'Atrapa la excepción
            MessageBox.Show(exc.Message) 'Exhibe el mensaje de error
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()         'Cierra la conexión para sqlClient
            cnnBDNomCon.Close()
            cnnBDNomCon.Dispose()
        End Try
    End Sub

    Private Sub Carga_ConIng()
        Try
            'Borra los datos del dataset
            dasConIng.Clear()
            'Asigna la cadena de conexión
            cnnBDConIng.ConnectionString = modstrcnnBDNom
            cnnBDConIng.Open()
            'Carga los datos de la tabla 
            strConIng = "SELECT * FROM vwCon WHERE aCve = " & PreparaStr("0")
            dapConIng.SelectCommand = New SqlClient.SqlCommand(strConIng, cnnBDConIng)
            dasConIng = New DataSet       'dataset que se leerá
            dapConIng.Fill(dasConIng, "tabConIng")
            datConIng = dasConIng.Tables.Item("tabConIng")
            If Not dasConIng Is Nothing Then
                davConIng = New DataView
                davConIng = dasConIng.Tables.Item("tabConIng").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapConIng.Dispose()   'libera espacio de memoria del Dataadapter
            dasConIng.Dispose()   'libera espacio de memoria del DataSet
            cnnBDConIng.Close() 'Cierra la conexión para sqlClient
            cnnBDConIng.Dispose() 'Libera y elimina de memoria la cadena de conexión
        End Try
    End Sub

    Private Sub Carga_TablaIspt()
        ' Selects the table key "12" in vwTab; ORDER BY aInf makes the brackets ascending for
        ' Leer_Ispt.
        strTabIspt = "12"
        Try
            cnnBDNomTab.ConnectionString = modstrcnnBDNom
            cnnBDNomTab.Open()
            'Carga los datos
            strTab = "SELECT * FROM vwTab WHERE aTab = " & PreparaStr(strTabIspt) & " ORDER BY aInf"
            dapTab.SelectCommand = New SqlClient.SqlCommand(strTab, cnnBDNomTab)
            dasTab = New DataSet
            dapTab.Fill(dasTab, "tblTab")
            datTab = dasTab.Tables.Item("tblTab")
            If Not dasTab Is Nothing Then
                davTab = New DataView
                davTab = dasTab.Tables.Item("tblTab").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapTab.Dispose()  'libera espacio de memoria del Dataadapter
            dasTab.Dispose()  'libera espacio de memoria del DataSet
            cnnBDNomTab.Close()
            cnnBDNomTab.Dispose() 'Libera y elimina de memoria la cadena de conexión
        End Try
    End Sub

    ''' <summary>
    ''' Bracket tax is the excess over the lower limit times the rate plus the fixed amount. Income
    ''' 12000, limit 8000, rate 10 and fixed 500 give 400 + 500 = 900.
    ''' </summary>
    Private Sub Calcular_Ispt()
        Leer_Ispt()
        decUnit = ((decTotIng - decLimInf) * (decPorc / 100)) + decFij
        ' Math.Round with two digits rounds half to even by default, so 0.125 becomes 0.12 and
        ' 0.135 becomes 0.14.
        decUnit = Math.Round(decUnit, 2)
        ' When decSubFij exceeds the tax, the difference goes to decSubPag and the tax is 0. With
        ' tax 900 and decSubFij 1000, decSubPag is 100; with decSubFij 200, the tax becomes 700.
        If decUnit < decSubFij Then
            decSubPag = decSubFij - decUnit
            decSubPag = Math.Round(decSubPag, 2)
            decUnit = 0
        Else
            decSubPag = 0
            decUnit = decUnit - decSubFij
            decUnit = Math.Round(decUnit, 2)
        End If
    End Sub

    Private Sub Leer_Ispt()
        ' With an empty bracket table, none of the bracket fields are touched.
        If davTab.Count > 0 Then

            ' Rate and fixed amount are reset, but decLimInf and decLimSup are not. When no row's
            ' aSup reaches the income, the loop ends with no match and the rate and fixed amount
            ' stay zero.
            decFij = 0 : decPorc = 0
            ' intJ is the same field as the concept loop counter in Calcular_IsptFavor, so this
            ' must not be called from inside that loop.
            For intJ = 0 To davTab.Count - 1
                Try
                    dr2 = dasTab.Tables.Item("tblTab").Rows(intJ)

                    ' Takes the first ascending bracket whose upper limit covers the income. With
                    ' brackets up to 5000 and up to 20000, income 12000 selects the second.
                    If decTotIng <= CDec(dr2.Item("aSup")) Then
                        decLimInf = dr2.Item("aInf")
                        decLimSup = dr2.Item("aSup")
                        decFij = dr2.Item("aFij")
                        decPorc = dr2.Item("aPor")
                        Exit For
                    End If
                Catch exc As Exception
                End Try
            Next
        End If
    End Sub

    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Parametros_ProgressBar()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            ' Writes each employee's full name into column aNomc. A failure for one employee is
            ' ignored and that row keeps its loaded name.
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasEmp.Tables.Item("tabEmp").Rows(intI)

                    Try
                        strClave = dr1.Item("aCve")
                        Leer_Emp2()
                        dr1.Item("aNomc") = strNomCom.Trim
                    Catch exc As Exception
                    End Try
                Catch exc As Exception
                    MessageBox.Show(exc.Message)
                End Try
            Next
            ' The connection is closed and disposed here, so Calcular_IsptFavor has to set it up
            ' and open it again.
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()

            PBar1.Visible = False
        End If
    End Sub

    Private Sub Grabar_IsptFav()
        ' Stores the amount in favour and the balance for the current strClave. The amounts pass
        ' through PreparaStr, so they are sent as quoted text.
        strEmp = "UPDATE NomEmp SET NomEmp_IsptFavor = " & PreparaStr(CStr(decIsptFav)) & " ,NomEmp_IsptSaldo = " & PreparaStr(CStr(decIsptSal)) & " WHERE NomEmp_Cve = " & PreparaStr(strClave)
        dapEmp.UpdateCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
        ' The statement actually runs through strDatos in Actualiza_datos2, on the cnnBDNom
        ' connection the caller holds open.
        strDatos = strEmp
        Actualiza_datos2()
    End Sub

    Private Sub Leer_Emp2()
        Try
            bolExisteEmp = False
            'Instrucción para recuperar la descripción del registro a modificar
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()    'Piloto
            If darEmp.HasRows Then             'Si hay registros que mostrar
                If darEmp.Read Then            'Para cargar los datos del registro en los controles
                    Try
                        ' The first character of modVecNom sets the name order. With "1" the
                        ' columns are 4, 5, 3; otherwise they are 3, 4, 5.
                        If Mid(modVecNom, 1, 1) = "1" Then
                            strNomCom = darEmp.GetString(4).Trim & " " & darEmp.GetString(5).Trim & " " & darEmp.GetString(3).Trim
                        Else
                            strNomCom = darEmp.GetString(3).Trim & " " & darEmp.GetString(4).Trim & " " & darEmp.GetString(5).Trim
                        End If
                    Catch exc As Exception
                        strNomCom = ""
                    End Try
                    Try
                        ' Columns are read by ordinal, so 36, 37 and 38 depend on NomEmp's column
                        ' order. A missing hire date becomes today, which makes DateDiff 0 and
                        ' zeroes the balance.
                        datFecIng = darEmp.GetDateTime(36)      'Obtiene la fecha de ingreso del empleado
                    Catch exc As Exception
                        datFecIng = Today.Date
                    End Try
                    Try
                        strStaBaj = darEmp.GetString(37).Trim   'Obtiene el status de baja
                    Catch exc As Exception
                        ' An unreadable status counts as "0", meaning not terminated.
                        strStaBaj = "0"
                    End Try
                    Try
                        datFecBaj = darEmp.GetDateTime(38)      'Obtiene la fecha de baja del empleado
                    Catch exc As Exception
                        datFecBaj = Today.Date
                    End Try

                    bolExisteEmp = True            'Cambia el valor de la variable 
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdEmp.Dispose()    'Libera la memoria del objeto Command
            ' dapEmp is the same adapter Carga_Emps uses; each caller assigns a new command to it
            ' before use.
            dapEmp.Dispose()    'libera espacio de memoria del Dataadapter
            darEmp.Close()      'Cierra el datareader
        End Try
    End Sub

    Private Sub Actualiza_datos()
        Try
            'Asigna la cadena de conexión
            cnnBDNom.ConnectionString = modstrcnnBDNom
            'Abre la conexión
            cnnBDNom.Open()
            'Construye el objeto SqlClient.SqlCommand
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()   'Ejecuta la consulta sql
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose() 'Libera los recursos
            cnnBDNom.Close() 'Cierra la conexión para sqlClient
            cnnBDNom.Dispose() 'Libera y elimina de memoria la cadena de conexión
        End Try
    End Sub

    Private Sub Actualiza_datos2()
        Try
            'Construye el objeto SqlClient.SqlCommand
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()   'Ejecuta la consulta sql
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose() 'Libera los recursos
        End Try
    End Sub

    Private Sub Msg_Error() 'Asigna los mensajes de validación de datos
        ' Only slots 0 to 7 are filled; the remaining slots of MsgErr stay Nothing.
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
        '**************************************************************************************
        'Descripción: Función que prepara las cadenas de caracteres para ser guardados o
        '             actualizados 
        'Observación: Los apóstrofes provocarán un error. Para evitarlo se reemplazarán
        '             por dos apóstrofes
        '**************************************************************************************
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        ' Apostrophes are doubled before trimming and quoting, so "O'Hara " becomes 'O''Hara', and
        ' "0" becomes '0'.
        strValor = Replace(strValor, "'", "''") 'Se reemplazan las comillas
        Return "'" & strValor.Trim & "'"
    End Function

    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                ' Only this case stores the user's choice in Respuesta for the caller to test.
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    Private Sub Autoriza_opcion()
        ' intAut must be 1 or more, because Mid's start position is 1-based. intJ picks the menu
        ' item, and ctrlMenu has only slots 0 and 1.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        ' Callers set intMax to the row count first; each PerformStep adds 1, so the bar is full
        ' after the last employee.
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
End Class
