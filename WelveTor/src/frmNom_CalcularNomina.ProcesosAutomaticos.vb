Option Strict Off
Option Explicit On

Imports System.IO.StringWriter

Imports System.Data
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

    Private Sub Nomina_Ptu()
        ' The wait cursor is set before Exhibe_grid so it shows during the employee query as well.
        Cursor.Current = Cursors.WaitCursor             'Cursor en forma de caracturas
        Exhibe_grid()
        Respuesta = MessageBox.Show("Desea Generar la PreNómina " & txtCve.Text.Trim & " " & strDesc.Trim & " ?" & Chr(13) _
                    & Chr(13) & "Este proceso calcula la Nómina de PTU  de " & davEmp.Count.ToString & " empleados. " & Chr(13) & "Crea y Calcula la PreNómina de cada empleado." & Chr(13) & Chr(13) _
                    & "NOTA: Primero debe ejecutar proceso de cálculo de PTU." & Chr(13) & Chr(13) _
                    & "PARAMETROS PARA PTU:" & Chr(13) _
                    & "Importe a repartir de PTU:  " & Format(modDecPtuImp, "#,##0.00") & Chr(13) _
                    & "Tope de ingreso:  " & Format(modDecPtuTop, "#,##0.00") & Chr(13) _
                    & "Porcentaje adicional al tope:  " & Format(modDecPtuPorTop, "##0.0") & "%" & Chr(13) _
                    & "Tope máximo ingreso:  " & Format(modDecPtuTopMax, "#,##0.00") & Chr(13) _
                    & "Porcentaje aplicable a días trabajados:  " & Format(modDecPorcDia, "##0.0") & "%" & Chr(13) _
                    & "Porcentaje aplicable a percepciones:  " & Format(modDecPorcImp, "##0.0") & "%" & Chr(13) _
                    & "Días mínimo trabajados para pago de PTU:  " & Format(modDecDiasPptu, "##0") & Chr(13) _
                    & "Días mínimo como pago de PTU (compensación):  " & Format(modDecDiasCPtu, "##0") & Chr(13) _
                    & Chr(13) & "ISR:  Cálculo de acuerdo al artículo 174 del reglamento de la              ley de ISR." _
                    & Chr(13) & Chr(13) _
                    & "NOTA: No se registran empleados que ya existen en esta " & Chr(13) _
                    & "            PreNómina, ni empleados con menos de " & Format(modDecDiasPptu, "##0") & " días" & Chr(13) & "            trabajados." _
                    & Chr(13) & Chr(13), "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If Respuesta = MsgBoxResult.Yes Then
            ' staPre is 1 only while the draft is created and logged, and it returns to 0 before
            ' the form is reset.
            staPre = 1                              'cambia estatus a proceso de PreNomina
            Crear_PreNominaPtu()                     'Crear PreNomina
            Leer_Nemp()                             'Leer los empleados Capturados
            lblNumEmp.Text = (intEmp).ToString      'Numero de empleados capturados
            strTipo = "P"                           'que es fiscal
            'Registrar el evento en la bitacora de seguridad
            strActividad = "Proceso automático: PreNómina " & txtCve.Text & " para PTU, de " & (intKemp).ToString & " empleados"
            Registra_seguridad()
            staPre = 0
            Inicializa_RegEmp()                     'Inicializar variables y controles
            Inicializa_RegPago()
            Inicializa_Totales()
            Carga_FormatoCdx()
            MessageBox.Show("Fueron registrados " & (intKemp).ToString & " de " & davEmp.Count.ToString & " empleados.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtEmp.Enabled = True
            txtEmp.Focus()
        End If
        Cursor.Current = Cursors.Default            'Cursor reversible de windows
    End Sub

    ''' <summary>
    ''' Creates the PTU draft for every employee in davEmp: an income line with the payout, a
    ''' deduction line with its ISR, then the saved payroll. Employees with bolPre True or a payout
    ''' that is not positive get no lines.
    ''' </summary>
    Private Sub Crear_PreNominaPtu()
        Dim Graba As Boolean = True                 'Controla que se registre el empleado

        intMax = davEmp.Count                       'dataview para actualizar el dataset para lectura
        ' The employee key is read from the grid's current row, not from intNom. The cursor
        ' therefore starts at the first row and is moved forward at the end of each pass.
        grdEmp.CurrentRowIndex = 0

        Parametros_ProgressBar()                        'Barra de progreso
        intKemp = 0                                     'inicializa en cero el contador de empleados
        'Selecciona la base
        cnnBDNomPtu.ConnectionString = modstrcnnBDNom
        'Abre la Base
        cnnBDNomPtu.Open()
        ' Loads the table for the combo's current selection before the loop. Calcular_IsrPtu later
        ' switches to the monthly table for each employee.
        Leer_tablaIspt()
        staPre = "1"                                    'Determina que hay un proceso de PreNomna
        For intNom = 0 To davEmp.Count - 1
            PBar1.PerformStep()                         'Barra de progreso
            txtEmp.Text = davEmp.Item(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
            Leer_Ptu()
            If bolPre = False Then
                bolPtu = False
                If decPtu > 0 Then
                    '******************************************************************************
                    'Registrar Percepcion de Sueldo por dias trabajados
                    '------------------------------------------------------------------------------
                    strCmbTip = "0"                     'Cambiar temporalmente el combo a ingreso
                    strCveTip = "0"
                    txtCon.Text = modCvePtu
                    decFac = 1
                    ' Quantity stays 0 and the amount goes straight into decUnit and decExt, since
                    ' the payout has no days to multiply.
                    decCan = 0                          'Cantidad de dias trabajados
                    decUnit = decPtu
                    decExt = decPtu                     'Calcular el monto, cantidad * unitario
                    lblUni.Text = ""
                    ' decExe is reset before Calcular_IngresoExento so no exempt amount from the
                    ' previous employee carries into Calcular_IsrPtu.
                    decExe = 0
                    Calcular_IngresoExento()            'Calcular el total de ingresos nominales
                    Registra_EnGrid()                   'Registra en grid el movimiento
                    bolPtu = True                       'Identifica que es repartición de ptu
                    '-------------------------------------------------------------------------------

                    decTotIng = decPtu

                    'Calcular el I.S.P.T. de acuerdo al art 174 del reglamento de la ley del ISR
                    If decTotIng > 0 Then
                        Calcular_IsrPtu()
                    Else
                        decUni = 0
                    End If

                    '******************************************************************************
                    'Registrar Deduccion Relacionada
                    '-------------------------------------------------------------------------------
                    strCmbTip = "1"                     'Cambiar temporalmente el combo a egreso
                    strCveTip = "1"
                    ' decUnit now holds the ISR from Calcular_IsrPtu, which becomes the amount of
                    ' the deduction line.
                    decUnitAnt = decUnit                'Asignacion del valor de la cantidad
                    txtCon.Text = modCveIspt            'Obtener el concepto directamente
                    decFac = 1                          'Factor siempre es uno
                    decCan = 0                          'La cantidad siempre va en cero
                    Select Case bolStaPtu
                        Case False
                            decUnit = decUnit
                            decExt = decUnit            'Extra = Cantidad * Unitario
                        Case True
                            decUnit = decUnitAnt
                            decExt = decUnitAnt         'Extra = Cantidad * Unitario
                    End Select
                    lblUni.Text = ""
                    Registra_EnGrid()                   'Registrar en grid el movimiento
                    '-------------------------------------------------------------------------------
                    Grabar_Nomina()                         'llama procedimiento para grabar Nomina
                    Inicializa_RegEmp()                     'Inicializar variables y controles
                    Inicializa_RegPago()
                    Inicializa_Totales()
                    Carga_FormatoCdx()
                    bolNuevoCdx = True
                    bolNvo = True
                    txtEmp.Enabled = True
                    txtEmp.Focus()
                End If
            End If
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
            grdEmp.CurrentRowIndex = intNom + 1
        Next intNom
        cnnBDNomPtu.Close()
        cnnBDNomPtu.Dispose()
        staPre = "0"                            'Determina que no hay proceso de PreNomna
        PBar1.Visible = False               'Barra de progreso
    End Sub

    Private Sub Calcular_IsrPtu()
        ' Forces the monthly table. The combo stays on it after this method, so later table loads
        ' on this screen also use the monthly table until the selection changes.
        cmbTab.SelectedIndex = 3                                'Tabla mensual
        Leer_tablaIspt()
        ' When chkNoIngMes is checked the whole payout is taxed. Otherwise the exempt part in
        ' decExe is subtracted first.
        Select Case chkNoIngMes.Checked
            Case True
                decTotIngGra = decTotIng
            Case Else
                decTotIngGra = decTotIng - decExe
        End Select
        ' Spreads the taxable PTU over a year and back to a month. For example, 10,000.00 / 365 =
        ' 27.3973 a day, and times 30.4 that is 832.8779 a month.
        decParUtiPrm = Round(decTotIngGra / 365, 4)
        decParUtiPrmMes = Round(decParUtiPrm * 30.4, 4)
        ' The ordinary monthly income uses 31 days of decSueDia. A daily wage of 300.00 gives
        ' 9,300.00, and adding the monthly PTU share gives 10,132.8779 for the first tax lookup.
        decIngMesOrd = decSueDia * 31
        decIngMesPrm = decParUtiPrmMes + decIngMesOrd
        ' decTotIng is overwritten here and ends as the ordinary monthly income, so it no longer
        ' holds the PTU total after this method.
        decTotIng = decIngMesPrm                                'Cambiar el total de Ingresos para calcular
        Leer_Ispt()                                             'Obtener el impuesto de la tabla de la Hacienda
        ' Leer_Ispt fills decLimInf, decPorc and decFij, which are used right after it. That is
        ' why decTotIng is set to the amount being taxed before each of the two lookups.
        decIsrPrm = ((decTotIng - decLimInf) * (decPorc / 100)) + decFij
        decIsrPrm = Round(decIsrPrm, 2)
        decTotIng = decIngMesOrd                                'Cambiar el total de Ingresos para calcular
        Leer_Ispt()                                             'Obtener el impuesto de la tabla de la Hacienda
        decIsrOrd = ((decTotIng - decLimInf) * (decPorc / 100)) + decFij
        decIsrOrd = Round(decIsrOrd, 2)
        ' This is the extra tax caused by the monthly PTU share alone. Dividing it by that share
        ' gives the rate applied to the whole taxable PTU.
        decDifImp = decIsrPrm - decIsrOrd
        ' If the division throws, as with a zero monthly share, the factor becomes 0 and no ISR is
        ' withheld on the payout.
        Try
            decFactor = Round(decDifImp / decParUtiPrmMes, 4)
        Catch ex As Exception
            decFactor = 0
        End Try
        ' Example: a difference of 150.00 over 832.8779 gives a factor of 0.1801, so 10,000.00 of
        ' taxable PTU withholds 1,801.00.
        decUnit = decTotIngGra * decFactor
        decUnit = Round(decUnit, 2)
    End Sub

    ''' <summary>
    ''' A SelectedIndex outside 0 to 4 leaves strTabIspt and decSalMinDed at their previous values,
    ''' and Carga_TablaIspt still runs with them.
    ''' </summary>
    Private Sub Leer_tablaIspt()
        'Tabla de la Hacienda para I.S.P.T.
        'Seleccionar la tabla correspondiente para el calculo de el ISPT
        Select Case cmbTab.SelectedIndex
            Case 0                                  'Tabla 7 días
                strTabIspt = "07"
                decSalMinDed = 7 * mdecUma
            Case 1                                  'Tabla 10 días
                strTabIspt = "10"
                decSalMinDed = 10 * mdecUma
            Case 2                                  'Tabla 15 días
                strTabIspt = "15"
                decSalMinDed = 15 * mdecUma
            Case 3                                  'Tabla mensual
                strTabIspt = "30"
                decSalMinDed = mdecFacDiaMes * mdecUma
            Case 4                                  'Tabla de anual
                strTabIspt = "12"
                decSalMinDed = 365 * mdecUma
        End Select
        Carga_TablaIspt()
    End Sub

    ''' <summary>
    ''' Reads the payout of the employee in txtEmp into decPtu on cnnBDNomPtu, which the caller must
    ''' have open.
    ''' </summary>
    Private Sub Leer_Ptu()
        'Buscar si existe el Empleado
        Try
            strPtu = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(txtEmp.Text)
            cmdPtu = New SqlClient.SqlCommand(strPtu, cnnBDNomPtu) 'comando
            'Instrucciones Sql
            dapPtu.SelectCommand = New SqlClient.SqlCommand(strPtu, cnnBDNomPtu)
            darPtu = cmdPtu.ExecuteReader                                   'lector
            If darPtu.HasRows Then
                If darPtu.Read Then
                    Try
                        ' Ordinal 58 depends on the column order of NomEmp under SELECT *. A null
                        ' or non-decimal value there throws, and the payout is taken as 0.
                        decPtu = darPtu.GetDecimal(58)            'importe a repartir 
                    Catch ex As Exception
                        decPtu = 0                          'importe a repartir 
                    End Try
                End If
            End If
            ' Exit Sub inside Try still runs the Finally block, which closes the reader and
            ' disposes the commands.
            Exit Sub
        Catch exc As Exception
            MessageBox.Show(exc.Message)
            Exit Sub
        Finally
            cmdPtu.Dispose()
            dapPtu.Dispose()
            darPtu.Close()
        End Try
    End Sub

    Private Sub Exhibe_grid()
        ' Only employees with a positive PTU total are listed, so the count in the confirmation
        ' excludes everyone else.
        strFiltro = "(aTotPtu > " & PreparaStr(0) & ")"
        Try
            dasEmp.Clear()
            'Seleccionar la base
            cnnBDNom.ConnectionString = modstrcnnBDNom
            'Abrir la Base
            cnnBDNom.Open()
            strEmp = "SELECT * FROM vwEmpNomPtuRep WHERE " & strFiltro
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If dasEmp IsNot Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
                grdEmp.DataSource = davEmp
                If grdEmp.CurrentRowIndex <> -1 Then
                    grdEmp.CurrentRowIndex = 0
                    grdEmp.Select(0)
                End If
            End If
            Exit Sub
        Catch err As Exception
            MessageBox.Show(err.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Carga_ConIng()
        'Verificar si el concepto que se teclea esta registrado en la base de datos
        Try
            dasConIng.Clear()
            'Seleccionar la base
            cnnBDConIng.ConnectionString = modstrcnnBDNom
            'Abrir la Base
            cnnBDConIng.Open()
            strConIng = "SELECT * FROM vwCon WHERE aCve = " & PreparaStr("0")
            dapConIng.SelectCommand = New SqlClient.SqlCommand(strConIng, cnnBDConIng)
            dasConIng = New DataSet
            dapConIng.Fill(dasConIng, "tabConIng")
            datConIng = dasConIng.Tables("tabConIng")
            If dasConIng IsNot Nothing Then
                davConIng = New DataView
                davConIng = dasConIng.Tables("tabConIng").DefaultView
            End If
            Exit Sub
        Catch err As Exception
            MessageBox.Show(err.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            dapConIng.Dispose()
            dasConIng.Dispose()
            cnnBDConIng.Close()
            cnnBDConIng.Dispose()
        End Try
    End Sub

    Private Sub Nomina_RelojChecador()
        opfExplorador.Reset()                       'Inicializa el dialog de windows
        opfExplorador.InitialDirectory = mPathReloj 'prepara la ruta donde se buscaran las nominas de reloj checador
        opfExplorador.Filter = "key files (*.csv)|*.csv"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog() = DialogResult.OK Then
            ' The file is opened only to confirm it can be read. It is closed at once, and only
            ' its name is kept in strTxt.
            stmRuta = opfExplorador.OpenFile()
            If stmRuta IsNot Nothing Then
                strTxt = (opfExplorador.FileName).Trim          'Archivo seleccionado  
                stmRuta.Close()
                'Calcular el numero de registros
                Calcular_Registros()
                Respuesta = MessageBox.Show("Desea Generar la PreNómina " & txtCve.Text.Trim & " " & strDesc.Trim & " ?" & Chr(13) _
                            & Chr(13) & (intReg - 1).ToString & "  Empleados" & Chr(13) & Chr(13) _
                            & "Este proceso lee la Nómina del archivo creado por el reloj checador " & strTxt & Chr(13) _
                            & "Crea y Calcula la PreNómina de cada empleado." & Chr(13) & Chr(13) _
                            & "NOTA: No se registran empleados que ya existen en esta PreNómina." & Chr(13) _
                            , "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If Respuesta = MsgBoxResult.Yes Then
                    Validar_ArchivoReloj()
                    ' Any bad record found by Validar_ArchivoReloj stops the run. Only the errors
                    ' are shown and nothing is created.
                    If intKont = 0 Then
                        Cursor.Current = Cursors.WaitCursor             'Cursor en forma de caracturas
                        staPre = 1                                      'cambia estatus a proceso de PreNomina
                        ' While bolMul is True, Leer_Nomina reuses the already open cnnBDNomFol
                        ' instead of opening and closing it itself.
                        bolMul = True
                        Crear_PreNominaReloj()
                        bolMul = False
                        Leer_Nemp()                                     'Leer los empleados Capturados
                        lblNumEmp.Text = intEmp.ToString                'Numero de empleados capturados
                        strTipo = "P"                                   'que es fiscal
                        'Registrar el evento en la bitacora de seguridad
                        strActividad = "Proceso automático: PreNómina " & txtCve.Text & " " & strDesc.Trim & ", de Nómina reloj checador " & strTxt & ", " & modDataView.Count.ToString & " empleados"
                        ' Keeps at most the first 200 characters of the log text. Shorter text
                        ' passes unchanged.
                        strActividad = Mid(strActividad, 1, 200)
                        Registra_seguridad()
                        staPre = 0
                        Inicializa_RegEmp()                             'Inicializar variables y controles
                        Inicializa_RegPago()
                        Inicializa_Totales()
                        Carga_FormatoCdx()
                        MessageBox.Show("Fueron registrados " & (intKemp).ToString & " de " & davNomPro2.Count.ToString & " empleados.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtEmp.Enabled = True
                        txtEmp.Focus()
                        Cursor.Current = Cursors.Default
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Validar_ArchivoReloj()
        intKont = 0
        Validar_Archivo()
        If intKont > 0 Then
            Beep()
            MessageBox.Show("Se detectaron " & intKont.ToString & " registros incorrectos. " & Chr(13), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exhibe_Errores()
        End If
    End Sub

    Private Sub Nomina_Vales()
        Cursor.Current = Cursors.WaitCursor                 'Cursor en forma de caracturas
        modStaRep = 0                                       'no exhibir reporte
        modTipNom = 1                                       'Estatus de nomina
        ' modClaveNom is saved here and restored after the dialog, so the current payroll key
        ' survives whatever the catalog form leaves in it.
        strCveNom = modClaveNom
        ' Cleared so that an empty value after the dialog means no payroll was chosen, and the run
        ' is skipped.
        modClaveNomVales = ""                               'Limpiar la variable de Nomina Prototipo

        'Llamar a la forma del catalogo de nominas
        Dim frmConsultar As New frmNom_ConsultarNominas
        frmConsultar.ShowDialog()                           'Seleccionar la nomina
        modClaveNom = strCveNom
        If modClaveNomVales = "" Then
            txtEmp.Focus()
        Else
            ' Sets intKont to the number of distinct employees in the chosen payroll, which the
            ' confirmation shows. A failed count leaves it 0.
            Verifica_Registros()
            Respuesta = MessageBox.Show("Desea Generar la PreNómina " & txtCve.Text.Trim & " " & strDesc.Trim & " ?" & Chr(13) _
                        & Chr(13) & "Este proceso lee la Nómina " & modClaveNomVales & " " & modFec.Trim & " de " & intKont.ToString & " empleados. " & Chr(13) & "Crea y Calcula la PreNómina de Vales de despensa de cada empleado." & Chr(13) _
                        & Chr(13) & "NOTA: No se registran empleados que ya existen en esta PreNómina." & Chr(13) _
                        , "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If Respuesta = MsgBoxResult.Yes Then
                staPre = 1                              'cambia estatus a proceso de PreNomina
                bolMul = True
                Crear_PreNominaVales()
                bolMul = False
                Leer_Nemp()                             'Leer los empleados Capturados
                lblNumEmp.Text = (intEmp).ToString      'Numero de empleados capturados
                strTipo = "P"                           'que es fiscal
                'Registrar el evento en la bitacora de seguridad
                strActividad = "Proceso automático: PreNómina Vales de Despensa " & txtCve.Text & " " & strDesc.Trim & ", de Nómina " & modClaveNom & " " & modFec & ", " & intKont.ToString & " empleados"
                strActividad = Mid(strActividad, 1, 200)
                Registra_seguridad()
                staPre = 0
                Inicializa_RegEmp()                     'Inicializar variables y controles
                Inicializa_RegPago()
                Inicializa_Totales()
                Carga_FormatoCdx()

                MessageBox.Show("Fueron registrados " & (intKemp).ToString & " de " & davNomPro.Count.ToString & " empleados.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtEmp.Enabled = True
                txtEmp.Focus()
            End If
        End If
        Cursor.Current = Cursors.Default                    'Cursor reversible de windows
    End Sub

    Private Sub Verifica_Registros()
        'Buscar si existe un resgitro con el concepto
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strNom = "SELECT Count (DISTINCT NomNom_Emp) FROM NomNom WHERE NomNom_FolNom = " & PreparaStr(modClaveNomVales)
            cmdNom = New SqlClient.SqlCommand(strNom, cnnBDNom)
            Try
                ' ExecuteScalar returns an Object that Option Strict Off converts to the integer.
                ' COUNT gives 0, not null, when the payroll has no rows.
                intKont = cmdNom.ExecuteScalar
            Catch err As Exception
                intKont = 0
                ' Exit Sub here still runs the outer Finally, so the command and connection are
                ' released.
                Exit Sub
            End Try
        Catch exc As Exception
            MessageBox.Show(exc.Message)
            Exit Sub
        Finally
            cmdNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Nomina_Prototipo()
        Cursor.Current = Cursors.WaitCursor                 'Cursor en forma de caracturas
        modStaRep = 0                                       'no exhibir reporte
        'Llamar a la forma del catalogo de nominas
        Dim frmConsultar As New frmNom_ConsultarFolNomProt
        frmConsultar.ShowDialog()                           'Seleccionar la nomina

        ' modSta of 0 after the dialog means there is no template payroll to copy, so nothing is
        ' generated.
        If modSta = 0 Then
            txtEmp.Focus()
        Else
            Respuesta = MessageBox.Show("Desea Generar la PreNómina " & txtCve.Text.Trim & " " & strDesc.Trim & " ?" & Chr(13) _
                        & Chr(13) & "Este proceso lee la Nómina Prototipo " & modClavePro & " " & modDescPro.Trim & " de " & modDataView.Count.ToString & " empleados. " & Chr(13) & "Crea y Calcula la PreNómina de cada empleado." & Chr(13) _
                        & Chr(13) & "NOTA: No se registran empleados que ya existen en esta PreNómina." & Chr(13) _
                        , "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If Respuesta = MsgBoxResult.Yes Then
                staPre = 1                              'cambia estatus a proceso de PreNomina
                bolMul = True
                Crear_PreNomina()
                bolMul = False
                Leer_Nemp()                             'Leer los empleados Capturados
                lblNumEmp.Text = (intEmp).ToString      'Numero de empleados capturados

                strTipo = "P"                           'que es fiscal
                'Registrar el evento en la bitacora de seguridad
                strActividad = "Proceso automático: PreNómina " & txtCve.Text & " " & strDesc.Trim & ", de Nómina Prototipo " & modClavePro & " " & modDescPro.Trim & ", " & modDataView.Count.ToString & " empleados"
                strActividad = Mid(strActividad, 1, 200)
                Registra_seguridad()
                staPre = 0
                Inicializa_RegEmp()                     'Inicializar variables y controles
                Inicializa_RegPago()
                Inicializa_Totales()
                Carga_FormatoCdx()

                MessageBox.Show("Fueron registrados " & (intKemp).ToString & " de " & davNomPro.Count.ToString & " empleados.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtEmp.Enabled = True
                txtEmp.Focus()
            End If
        End If
        Cursor.Current = Cursors.Default                'Cursor reversible de windows
    End Sub

    Private Sub Registrar_PreNomina()
        Iniciar_Registrar()

        Inicializa_RegPago()
        cmbTip.Enabled = True
        txtCon.Enabled = True
        Habilitar_Campos()
        Inicializar_ErrorProv()
        ' bolNuevoCdx and bolNvo mark the next entry as a new employee record.
        bolNuevoCdx = True                              'Que se requiere llenar de nuevo la pila de movimientos
        bolNvo = True
    End Sub

    Private Sub Leer_Nomina()
        'Leer los datos de la nomina
        mintFolNom = 0                                          'Leer solo el Folio de la Nomina
        Try
            bolExisteFol = False
            ' In bulk runs, with bolMul True, the caller keeps cnnBDNomFol open. This method opens
            ' and closes it only when bolMul is False.
            If bolMul = False Then
                cnnBDNomFol.ConnectionString = modstrcnnBDNom   'Selecciona la base
                cnnBDNomFol.Open()                              'Abre la Base
            End If
            'Parcialidad y monto
            strFol = "SELECT * FROM NomPno WHERE NomPno_Fol = " & PreparaStr(modClaveNom)
            cmdFol = New SqlClient.SqlCommand(strFol, cnnBDNomFol)     'comando
            dapFol.SelectCommand = New SqlClient.SqlCommand(strFol, cnnBDNomFol) 'Instrucciones Sql
            darFol = cmdFol.ExecuteReader                          'lector
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        ' A null date makes GetDateTime throw, so the picker shows today instead.
                        dtpFec1.Value = darFol.GetDateTime(1)
                    Catch ex As Exception
                        dtpFec1.Value = Today
                    End Try
                    Try
                        dtpFec2.Value = darFol.GetDateTime(2)
                    Catch ex As Exception
                        dtpFec2.Value = Today
                    End Try

                    Try
                        ' Column 3 is text, converted to the index under Option Strict Off. A
                        ' non-numeric or out-of-range value falls back to index 2, the 15-day
                        ' table.
                        cmbTab.SelectedIndex = darFol.GetString(3)          'Tabla
                    Catch ex As Exception
                        cmbTab.SelectedIndex = 2          'Tabla
                    End Try
                    Try
                        strTabNom = darFol.GetString(3)          'Tabla
                    Catch ex As Exception
                        strTabNom = "2"          'Tabla
                    End Try

                    Try
                        strStaNom = darFol.GetString(5)          'estatus de la nomina
                    Catch ex As Exception
                        strStaNom = "0"          'estatus de la nomina
                    End Try

                    Try
                        strDesc = darFol.GetString(6)          'descripcion de la nomina
                    Catch ex As Exception
                        strDesc = ""          'descripcion de la nomina
                    End Try

                    Try
                        mMes = darFol.GetString(8)          'Mes del pago
                        ' Left-pads the month to two digits, so "3" becomes "03". A value longer
                        ' than two characters makes StrDup throw, and the month falls back to
                        ' "01".
                        mMes = StrDup((2 - Len(mMes)), "0") & mMes.Trim
                    Catch ex As Exception
                        mMes = "01"          'Mes del pago
                    End Try
                    ' Set only after the row is read, so it stays False when the folio is missing
                    ' or the query fails.
                    bolExisteFol = True                     'Indica que Si existe
                End If
            End If
            Exit Sub
        Catch exc As Exception
            MessageBox.Show(exc.Message)
            Exit Sub
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            darFol.Close()
            If bolMul = False Then
                cnnBDNomFol.Close()
                cnnBDNomFol.Dispose()
            End If
        End Try
    End Sub

End Class
