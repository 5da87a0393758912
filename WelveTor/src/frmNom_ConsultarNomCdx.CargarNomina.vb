Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.Security.Principal

Partial Public Class frmNom_ConsultarNomCdx
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The search dialog is modal, so modClaveEmp is read only after it closes. An empty key means
    ''' nothing was chosen, and the text box keeps its value.
    ''' </summary>
    Private Sub ConsultarEmpleadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarEmpleadosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor                         'Cambiar cursor a modo de espera.
        Dim frmB As New frmNom_ConsultarEmps()                      'Crear una instancia del formulario de béisqueda.
        frmB.ShowDialog()
        If modClaveEmp = "" Then                                    'Si no se selccionó un registro
            txtEmp.Focus()                                          'poner el foco en el primer campo
        Else
            txtEmp.Text = modClaveEmp
        End If                                                      'Fin de la selección de registro.
        Cursor.Current = Cursors.Default                            'Cambiar cursor a modo predeterminado.
    End Sub

    ''' <summary>
    ''' This handles both the click and the cell change, so the whole row is highlighted whether the
    ''' user moves with the mouse or the keyboard.
    ''' </summary>
    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.CurrentCellChanged, grdEmp.Click
        ' CurrentRowIndex is -1 when the grid has no rows.
        If grdEmp.CurrentRowIndex <> -1 Then         'Verificar que realmente existe un registro, y que no es un grid vacío.
            grdEmp.Select(grdEmp.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Only a real row fills the fields and closes the form. A double-click on an empty grid leaves
    ''' the form open.
    ''' </summary>
    Private Sub grdEmp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.DoubleClick
        If grdEmp.CurrentRowIndex <> -1 Then                     'Verificar que realmente existe un registro, y que no es un grid vacío.
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' When no payroll run is chosen, the toolbar is re-evaluated from the current folio state
    ''' before the focus returns.
    ''' </summary>
    Private Sub mnuConNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConNom.Click
        Cursor.Current = Cursors.WaitCursor                         'Cambiar cursor a modo de espera.
        modStaRep = 0
        Dim frmB As New frmNom_ConsultarNominas()                   'Crear una instancia del formulario de béisqueda.
        frmB.ShowDialog()
        If modClaveNom = "" Then                                    'Si no se selccionó un registro
            Verificar_Folio()
            txtCve.Focus()                                          'poner el foco en el primer campo
        Else
            txtCve.Text = modClaveNom
        End If                                                      'Fin de la selección de registro.
        Cursor.Current = Cursors.Default                            'Cambiar cursor a modo predeterminado.
    End Sub

    ''' <summary>
    ''' These search handlers follow the same pattern: open the modal dialog, then copy its shared
    ''' key into the text box only when a record was chosen.
    ''' </summary>
    Private Sub mnuConCla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
        Cursor.Current = Cursors.WaitCursor                             'Cambiar cursor a modo de espera.
        Dim frmB As New frmNom_ConsultarClasif()                        'Crear una instancia del formulario de béisqueda.
        frmB.ShowDialog()                                               'Llamar al formulario de béisqueda.
        If modClaveCla = "" Then                                        'Si no se selccionó un registro
            txtCla.Focus()                                              'poner el foco en el primer campo
        Else
            txtCla.Text = modClaveCla
        End If                                                          'Fin de la selección de registro.
        Cursor.Current = Cursors.Default                                'Cambiar cursor a modo predeterminado.
    End Sub

    Private Sub mnuConDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        Cursor.Current = Cursors.WaitCursor                             'Cambiar cursor a modo de espera.
        Dim frmB As New frmNom_ConsultarDeptos()                        'Crear una instancia del formulario de béisqueda.
        frmB.ShowDialog()                                               'Llamar al formulario de béisqueda.
        If modClaveDep = "" Then                                        'Si no se selccionó un registro
            txtDep.Focus()                                              'poner el foco en el primer campo
        Else
            txtDep.Text = modClaveDep
        End If                                                          'Fin de la selección de registro.
        Cursor.Current = Cursors.Default                                'Cambiar cursor a modo predeterminado.
    End Sub

    Private Sub mnuConPue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        Cursor.Current = Cursors.WaitCursor                             'Cambiar cursor a modo de espera.
        Dim frmB As New frmNom_ConsultarPuestos()                       'Crear una instancia del formulario de béisqueda.
        frmB.ShowDialog()                                               'Llamar al formulario de béisqueda.
        If modClavePue = "" Then                                        'Si no se selccionó un registro
            txtPue.Focus()                                              'poner el foco en el primer campo
        Else
            txtPue.Text = modClavePue
        End If                                                          'Fin de la selección de registro.
        Cursor.Current = Cursors.Default                                'Cambiar cursor a modo predeterminado.
    End Sub

    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Cursor.Current = Cursors.WaitCursor                             'Cambiar cursor a modo de espera.
        Dim frmB As New frmNom_ConsultarGrupos()                        'Crear una instancia del formulario de béisqueda.
        frmB.ShowDialog()                                               'Llamar al formulario de béisqueda.
        If modClaveGpo = "" Then                                        'Si no se selccionó un registro
            txtGpo.Focus()                                              'poner el foco en el primer campo
        Else
            txtGpo.Text = modClaveGpo
        End If                                                          'Fin de la selección de registro.
        Cursor.Current = Cursors.Default                                'Cambiar cursor a modo predeterminado.
    End Sub

    ''' <summary>
    ''' Adds up, over every employee row, how many of each bill and coin are needed to pay in cash,
    ''' and leaves the totals in the mod fields. The rows are walked by moving the grid's current
    ''' row, not by index.
    ''' </summary>
    Private Sub Calcular_TotalBill()
        intMax = davEmp.Count                                               'Total de registros
        Parametros_ProgressBar()                                            'Mostrar los parámetros de progreso.
        ' The connection is disposed at the end of each use, so its connection string is set again
        ' here before opening.
        cnnBDNom.ConnectionString = modstrcnnBDNom                          'Alimentar el parámetro de conexión.
        cnnBDNom.Open()                                                     'Abrimos la conexión.
        ' The totals are reset on every call so repeated runs do not accumulate. For example, two
        ' rows with a100 of 3 and 2 leave mod100 at 5.
        mod1000 = 0 : mod500 = 0 : mod200 = 0 : mod100 = 0 : mod50 = 0 : mod20 = 0 : mod10 = 0 : mod5 = 0 : mod2 = 0 : mod1 = 0
        modp50 = 0 : modp20 = 0 : modp10 = 0 : modp5 = 0 : modp1 = 0
        If davEmp.Count > 0 Then grdEmp.CurrentRowIndex = 0                'Al primer registro
        For intI = 0 To davEmp.Count - 1                                    'Recorre los registros para actualizarlos
            PBar1.PerformStep()
            'Actualizar el campo correspondiente (1,000).
            Try
                ' Each denomination is read from the row at the grid's current position, not by
                ' intI. The count stays right only while CurrentRowIndex moves forward one row per
                ' pass, as it does at the end of this loop.
                decSub = davEmp(grdEmp.CurrentRowIndex)("a1000")            'Asignar el valor a decSub.
            Catch ex As Exception
                ' A null or missing column cannot convert to Decimal and throws, so an absent
                ' count adds nothing to the total.
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            mod1000 += decSub                                                'Inc
            'Actualizar el campo correspondiente (500).
            Try
                decSub = davEmp(grdEmp.CurrentRowIndex)("a500")             'Asignar el valor a decSub.
            Catch ex As Exception
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            mod500 += decSub                                                'Inc
            'Actualizar el campo correspondiente (200).
            Try
                decSub = davEmp(grdEmp.CurrentRowIndex)("a200")             'Asignar el valor a decSub.
            Catch ex As Exception
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            mod200 += decSub                                                'Inc
            'Actualizar el campo correspondiente (100).
            Try
                decSub = davEmp(grdEmp.CurrentRowIndex)("a100")             'Asignar el valor a decSub.
            Catch ex As Exception
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            mod100 += decSub                                                'Inc
            'Actualizar el campo correspondiente (50).
            Try
                decSub = davEmp(grdEmp.CurrentRowIndex)("a50")             'Asignar el valor a decSub.
            Catch ex As Exception
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            mod50 += decSub                                                'Inc
            'Actualizar el campo correspondiente (20).
            Try
                decSub = davEmp(grdEmp.CurrentRowIndex)("a20")             'Asignar el valor a decSub.
            Catch ex As Exception
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            mod20 += decSub                                                'Inc
            'Actualizar el campo correspondiente (10).
            Try
                decSub = davEmp(grdEmp.CurrentRowIndex)("a10")             'Asignar el valor a decSub.
            Catch ex As Exception
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            mod10 += decSub                                                'Inc
            'Actualizar el campo correspondiente (5).
            Try
                decSub = davEmp(grdEmp.CurrentRowIndex)("a5")             'Asignar el valor a decSub.
            Catch ex As Exception
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            mod5 += decSub                                                'Inc
            'Actualizar el campo correspondiente (2).
            Try
                decSub = davEmp(grdEmp.CurrentRowIndex)("a2")             'Asignar el valor a decSub.
            Catch ex As Exception
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            mod2 += decSub                                                'Inc
            'Actualizar el campo correspondiente (1).
            Try
                decSub = davEmp(grdEmp.CurrentRowIndex)("a1")             'Asignar el valor a decSub.
            Catch ex As Exception
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            mod1 += decSub                                                'Inc
            'Actualizar el campo correspondiente (ap50).
            Try
                decSub = davEmp(grdEmp.CurrentRowIndex)("ap50")             'Asignar el valor a decSub.
            Catch ex As Exception
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            modp50 += decSub                                                'Inc
            'Actualizar el campo correspondiente (ap20).
            Try
                decSub = davEmp(grdEmp.CurrentRowIndex)("ap20")             'Asignar el valor a decSub.
            Catch ex As Exception
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            modp20 += decSub                                                'Inc
            'Actualizar el campo correspondiente (ap10).
            Try
                decSub = davEmp(grdEmp.CurrentRowIndex)("ap10")             'Asignar el valor a decSub.
            Catch ex As Exception
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            modp10 += decSub                                                'Inc
            'Actualizar el campo correspondiente (ap5).
            Try
                decSub = davEmp(grdEmp.CurrentRowIndex)("ap5")             'Asignar el valor a decSub.
            Catch ex As Exception
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            modp5 += decSub                                                'Inc
            'Actualizar el campo correspondiente (ap1).
            Try
                decSub = davEmp(grdEmp.CurrentRowIndex)("ap1")             'Asignar el valor a decSub.
            Catch ex As Exception
                decSub = 0                                                  'Si ya venía en cero, marcará un error, entonces ponerlo en cero.
            End Try
            modp1 += decSub                                                'Inc
            ' The current row moves to the next one after each pass. The reads above rely on this
            ' step to reach the next employee.
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)                         'Deseleccionar el renglón actual.
            grdEmp.CurrentRowIndex = intI + 1                               'Enfocar el siguiente renglón.
        Next
        cnnBDNom.Close()                                                    'Cerrar conexión con la BD de net.
        cnnBDNom.Dispose()                                                  'Liberar la conexión.
        PBar1.Visible = False
        ' Once the walk is done, the grid returns to the first row if it has any rows.
        If grdEmp.CurrentRowIndex <> -1 Then                                'Es un grid lleno
            grdEmp.CurrentRowIndex = 0                                      'llevar al primer registro
            grdEmp.Select(0)                                                'seleccionarlo
        End If
    End Sub
    ''' <summary>
    ''' Buttons are addressed by their position on the toolbar, so reordering tbaPrincipal changes
    ''' which buttons these lines affect.
    ''' </summary>
    Private Sub Verificar_Folio()
        If bolExisteFolNom Then                      'Si existe el folio de la nómina
            tbaPrincipal.Buttons(6).Enabled = True  'Habilitar Nuevo.
            ' Button 8 follows the folio state only when modTipNom is 2. For any other type it is
            ' left as it was.
            Select Case modTipNom
                Case 2
                    tbaPrincipal.Buttons(8).Enabled = True  'agregar
            End Select
        Else                                             'Si no existe el folio de la nómina
            tbaPrincipal.Buttons(6).Enabled = False  'Deshabilitar Nuevo.
            Select Case modTipNom
                Case 2
                    tbaPrincipal.Buttons(8).Enabled = False  'agregar
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Fills grdDep with every row of vwDep, ordered by aCve. Any error is shown in a message box,
    ''' and the connection is closed in every case.
    ''' </summary>
    Private Sub Carga_Dep()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom                    'Alimentar el parámetro de conexión.
            cnnBDNom.Open()                                             'Abrimos la conexión.

            ' strDep is shared. Here it holds SQL text, while Cargar_Nomina puts a department key
            ' in it, so each use overwrites the other.
            strDep = "SELECT * FROM vwDep ORDER BY aCve"
            dapDep.SelectCommand = New System.Data.SqlClient.SqlCommand(strDep, cnnBDNom)
            dasDep = New DataSet()
            dapDep.Fill(dasDep, "tabDep")
            datDep = dasDep.Tables("tabDep")

            If Not dasDep Is Nothing Then
                davDep = New DataView()                                         'Crear un aDapter de datos del tipo DataView.
                davDep = dasDep.Tables("tabDep").DefaultView                    'Alimentar el aDapter con la fuente de datos (datMod).
                grdDep.DataSource = davDep                                      'Alimentar el grid con la fuente de datos (datMod).
                If grdDep.CurrentRowIndex <> -1 Then                           'Es un grid lleno
                    grdDep.CurrentRowIndex = 0                                 'llevar al primer registro
                    grdDep.Select(0)                                           'seleccionarlo
                End If
            End If
        Catch XcpExcp As System.Exception
            System.Windows.Forms.MessageBox.Show(XcpExcp.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            ' This runs on success and on failure alike, so the connection is never left open
            ' after this method returns.
            dapDep.Dispose()                                 'Liberar Àdaptador
            dasDep.Dispose()                                 'Liberar Dataset
            cnnBDNom.Close()                                'Cerrar conexión con la BD de net.
            cnnBDNom.Dispose()                              'Liberar la conexión.
        End Try
    End Sub
    ''' <summary>
    ''' For each employee in davEmp, this loads that employee's earnings and deductions and writes
    ''' them to the grid as paired lines. The four connections stay open for the whole walk and are
    ''' closed only after the last row.
    ''' </summary>
    Private Sub Cargar_Nomina()
        Crear_davNom()
        ' Each connection is disposed at the end of the load, so its connection string is assigned
        ' again here before every Open.
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom                          'Alimentar el parámetro de conexión.
        cnnBDNomEmp.Open()                                                     'Abrimos la conexión.

        cnnBDNomPue.ConnectionString = modstrcnnBDNom                          'Alimentar el parámetro de conexión.
        cnnBDNomPue.Open()                                                     'Abrimos la conexión.

        cnnBDNomDep.ConnectionString = modstrcnnBDNom                          'Alimentar el parámetro de conexión.
        cnnBDNomDep.Open()                                                     'Abrimos la conexión.

        cnnBDNomCla.ConnectionString = modstrcnnBDNom                          'Alimentar el parámetro de conexión.
        cnnBDNomCla.Open()                                                     'Abrimos la conexión.

        ' The walk always starts from the first employee, whatever row was selected before.
        grdEmp.CurrentRowIndex = 0                                          'Al primer registro
        intMax = davEmp.Count                                               'Total de registros
        Parametros_ProgressBar()                                            'Mostrar los parámetros de progreso.
        For intI = 0 To davEmp.Count - 1                                      'Recorre los registros para actualizarlos
            PBar1.PerformStep()
            Try
                ' The employee row is read at the grid's current position, not by intI. The loop
                ' depends on CurrentRowIndex having been set to 0 above and moved forward by one
                ' at the end of every pass.
                strClave = davEmp(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
                strNomc = davEmp(grdEmp.CurrentRowIndex)("aNomc").ToString.Trim
                Leer_Emp()
                strCla = davEmp(grdEmp.CurrentRowIndex)("aCla").ToString.Trim
                strPue = davEmp(grdEmp.CurrentRowIndex)("aPue").ToString.Trim
                strDep = davEmp(grdEmp.CurrentRowIndex)("aDep").ToString.Trim

                Carga_davIngr()
                Carga_davEgre()

                If davIngr.Count > davEgre.Count Then
                    ' The loop bound comes from davIngr but rows are taken from the table by
                    ' position, so the view and the table must hold the same rows in the same
                    ' order.
                    For intIngr = 0 To davIngr.Count - 1
                        Try
                            dr1 = dasIngr.Tables("tabIngr").Rows(intIngr)
                            ' If any field fails to convert, for example a null in a column, the
                            ' inner catch skips Registrar_EnGrid and this pair never reaches the
                            ' grid. The error is shown in a message box.
                            Try
                                strConI = dr1("aPos")
                                strNconI = dr1("aNcon")
                                decCanI = dr1("aCan")
                                strUnidI = dr1("aUni")
                                decUniI = dr1("aUnit")
                                decExtI = dr1("aTot")
                                decExeI = dr1("aExe")

                                decExtIng = decExtI

                                ' There is no deduction at this index, so the deduction side is
                                ' blanked. Every field is assigned on both branches, so a value
                                ' from the previous pair never carries over.
                                If intIngr > davEgre.Count - 1 Then
                                    strConE = ""
                                    strNconE = ""
                                    decCanE = 0.0
                                    strUnidE = ""
                                    decUniE = 0.0
                                    decExtE = 0.0

                                    decExtEgr = decExtE
                                    decSubE = 0.0
                                Else
                                    dr2 = dasEgre.Tables("tabEgre").Rows(intIngr)
                                    strConE = dr2("aPos")
                                    strNconE = dr2("aNcon")
                                    decCanE = dr2("aCan")
                                    strUnidE = dr2("aUni")
                                    decUniE = dr2("aUnit")
                                    decExtE = dr2("aTot")

                                    decExtEgr = decExtE
                                    ' Only the deduction whose concept equals modCveIspt carries
                                    ' its aSub value. Every other deduction gets a zero.
                                    If modCveIspt = strConE Then
                                        decSubE = dr2("aSub")
                                    Else
                                        decSubE = 0
                                    End If
                                End If

                                Registrar_EnGrid()
                            Catch ex As Exception
                                System.Windows.Forms.MessageBox.Show(ex.Message)
                            End Try
                        Catch XcpExcp As System.Exception
                            System.Windows.Forms.MessageBox.Show(XcpExcp.Message)
                        End Try
                    Next
                Else
                    ' Equal counts also take this branch. When both lists are empty, no line is
                    ' written for the employee.
                    For intEgre = 0 To davEgre.Count - 1
                        Try
                            dr1 = dasEgre.Tables("tabEgre").Rows(intEgre)
                            Try
                                strConE = dr1("aPos")
                                strNconE = dr1("aNcon")
                                decCanE = dr1("aCan")
                                strUnidE = dr1("aUni")
                                decUniE = dr1("aUnit")
                                decExtE = dr1("aTot")

                                decExtEgr = decExtE

                                If modCveIspt = strConE Then
                                    decSubE = dr1("aSub")
                                Else
                                    decSubE = 0
                                End If

                                ' Past the end of the earnings list, the earning side is blanked
                                ' with empty strings and zeros.
                                If intEgre > davIngr.Count - 1 Then
                                    strConI = ""
                                    strNconI = ""
                                    decCanI = 0.0
                                    strUnidI = ""
                                    decUniI = 0.0
                                    decExtI = 0.0
                                    decExeI = 0.0

                                    decExtIng = decExtI
                                Else
                                    dr2 = dasIngr.Tables("tabIngr").Rows(intEgre)
                                    strConI = dr2("aPos")
                                    strNconI = dr2("aNcon")
                                    decCanI = dr2("aCan")
                                    strUnidI = dr2("aUni")
                                    decUniI = dr2("aUnit")
                                    decExtI = dr2("aTot")
                                    decExeI = dr2("aExe")

                                    decExtIng = decExtI
                                End If

                                Registrar_EnGrid()
                            Catch ex As Exception
                                System.Windows.Forms.MessageBox.Show(ex.Message)
                            End Try
                        Catch XcpExcp As System.Exception
                            System.Windows.Forms.MessageBox.Show(XcpExcp.Message)
                        End Try
                    Next
                End If
            Catch XcpExcp As System.Exception
                System.Windows.Forms.MessageBox.Show(XcpExcp.Message)
            End Try
            ' Moving the grid's current row is what advances the reads above to the next employee.
            ' On the last pass the index is set to one past the final row.
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)                         'Deseleccionar el renglón actual.
            grdEmp.CurrentRowIndex = intI + 1                               'Enfocar el siguiente renglón.
        Next
        cnnBDNomEmp.Close()                                                    'Cerrar conexión con la BD de net.
        cnnBDNomEmp.Dispose()                                                  'Liberar la conexión.

        cnnBDNomPue.Close()                                                     'Cerrar conexión con la BD de net.
        cnnBDNomPue.Dispose()                                                  'Liberar la conexión.

        cnnBDNomDep.Close()                                                     'Cerrar conexión con la BD de net.
        cnnBDNomDep.Dispose()                                                  'Liberar la conexión.

        cnnBDNomCla.Close()                                                     'Cerrar conexión con la BD de net.
        cnnBDNomCla.Dispose()                                                  'Liberar la conexión.

        PBar1.Visible = False

        If grdEmp.CurrentRowIndex <> -1 Then                                'Es un grid lleno
            grdEmp.CurrentRowIndex = 0                                      'llevar al primer registro
            grdEmp.Select(0)                                                'seleccionarlo
        End If

    End Sub
    ''' <summary>
    ''' Unlike Cargar_Nomina, earnings and deductions are loaded once for the whole run, not once
    ''' per employee, and grdEmp's current row is not walked. aNcon and aExe are not read here.
    ''' </summary>
    Private Sub Cargar_NominaRes()
        Crear_davNom()
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom                          'Alimentar el parámetro de conexión.
        cnnBDNomEmp.Open()                                                     'Abrimos la conexión.

        cnnBDNomPue.ConnectionString = modstrcnnBDNom                          'Alimentar el parámetro de conexión.
        cnnBDNomPue.Open()                                                     'Abrimos la conexión.

        cnnBDNomCon.ConnectionString = modstrcnnBDNom                          'Alimentar el parámetro de conexión.
        cnnBDNomCon.Open()                                                     'Abrimos la conexión.

        grdEmp.CurrentRowIndex = 0                                          'Al primer registro
        intMax = davEmp.Count                                               'Total de registros
        Parametros_ProgressBar()                                            'Mostrar los parámetros de progreso.

        ' These two loads happen once, outside any per-employee loop.
        Carga_davIngr()
        Carga_davEgre()

        If davIngr.Count > davEgre.Count Then
            For intIngr = 0 To davIngr.Count - 1
                Try
                    dr1 = dasIngr.Tables("tabIngr").Rows(intIngr)
                    Try
                        ' Only aPos, aCan, aUni, aUnit and aTot are read here. strNconI and
                        ' decExeI keep whatever value they held unless this is the blank side of a
                        ' pair.
                        strConI = dr1("aPos")
                        decCanI = dr1("aCan")
                        strUnidI = dr1("aUni")
                        decUniI = dr1("aUnit")
                        decExtI = dr1("aTot")

                        decExtIng = decExtI

                        If intIngr > davEgre.Count - 1 Then
                            strConE = ""
                            strNconE = ""
                            decCanE = 0.0
                            strUnidE = ""
                            decUniE = 0.0
                            decExtE = 0.0

                            decExtEgr = decExtE
                            decSubE = 0.0
                        Else
                            dr2 = dasEgre.Tables("tabEgre").Rows(intIngr)
                            strConE = dr2("aPos")
                            decCanE = dr2("aCan")
                            strUnidE = dr2("aUni")
                            decUniE = dr2("aUnit")
                            decExtE = dr2("aTot")

                            decExtEgr = decExtE
                            If modCveIspt = strConE Then
                                decSubE = dr2("aSub")
                            Else
                                decSubE = 0
                            End If
                        End If

                        Registrar_EnGrid()
                    Catch ex As Exception
                        System.Windows.Forms.MessageBox.Show(ex.Message)
                    End Try
                Catch XcpExcp As System.Exception
                    System.Windows.Forms.MessageBox.Show(XcpExcp.Message)
                End Try
            Next
        Else
            For intEgre = 0 To davEgre.Count - 1
                Try
                    dr1 = dasEgre.Tables("tabEgre").Rows(intEgre)
                    Try
                        strConE = dr1("aPos")
                        decCanE = dr1("aCan")
                        strUnidE = dr1("aUni")
                        decUniE = dr1("aUnit")
                        decExtE = dr1("aTot")

                        decExtEgr = decExtE

                        ' As in the earnings branch, only the concept equal to modCveIspt keeps
                        ' its aSub value.
                        If modCveIspt = strConE Then
                            decSubE = dr1("aSub")
                        Else
                            decSubE = 0
                        End If

                        If intEgre > davIngr.Count - 1 Then
                            strConI = ""
                            strNconI = ""
                            decCanI = 0.0
                            strUnidI = ""
                            decUniI = 0.0
                            decExtI = 0.0
                            decExeI = 0.0

                            decExtIng = decExtI
                        Else
                            dr2 = dasIngr.Tables("tabIngr").Rows(intEgre)
                            strConI = dr2("aPos")
                            decCanI = dr2("aCan")
                            strUnidI = dr2("aUni")
                            decUniI = dr2("aUnit")
                            decExtI = dr2("aTot")

                            decExtIng = decExtI
                        End If

                        Registrar_EnGrid()
                    Catch ex As Exception
                        System.Windows.Forms.MessageBox.Show(ex.Message)
                    End Try
                Catch XcpExcp As System.Exception
                    System.Windows.Forms.MessageBox.Show(XcpExcp.Message)
                End Try
            Next
        End If

        cnnBDNomPue.Close()                                             'Cerrar conexión con la BD de net.
        cnnBDNomPue.Dispose()                                           'Liberar la conexión.

        cnnBDNomEmp.Close()                                             'Cerrar conexión con la BD de net.
        cnnBDNomEmp.Dispose()                                           'Liberar la conexión.

        cnnBDNomCon.Close()                                             'Cerrar conexión con la BD de net.
        cnnBDNomCon.Dispose()                                           'Liberar la conexión.

        PBar1.Visible = False

        If grdEmp.CurrentRowIndex <> -1 Then                            'Es un grid lleno
            grdEmp.CurrentRowIndex = 0                                  'llevar al primer registro
            grdEmp.Select(0)                                            'seleccionarlo
        End If
    End Sub

End Class
