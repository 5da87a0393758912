' Runs the payroll form's startup and its toolbar. Load reads the logo, combos, parameters,
' employer, accounting connection and bank. It then sets the caption and the visible toolbar
' buttons from modTipNom, and closes the form if the operating month is audited. The toolbar
' handler works by button index: refresh, exit, print, generate the payroll, open a stored file in
' Notepad, and stamp receipts. Generating checks the SAT keys, asks for confirmation and counts
' missing bank accounts before running Inicia_Proceso, Actualizar_Consecutivo and, if enabled,
' Proceso_Timbrado. Shared fields such as modVecNom, modFol, modTipNom, strFolNom and intRecTim
' carry state between these steps and the forms they open.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    'DECLARACION DE VARIABLES

    Private Sub frmNom_GenerarNomina_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'MUESTRA PANTALLA DE INGRESO
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' The department key is cleared on every load, so no earlier selection carries over into
        ' the filters built below.
        modClaveDep = ""

        'CARGA COMBOS
        Carga_Combos()
        ' Parameters are read before the employer, the accounting connection and the bank, since
        ' later steps use the flag strings such as modVecNom and modVecAud.
        Leer_Parametros()

        'LEE PATRON
        Leer_Patron()

        'CONECTA CONTABILIDAD
        Conexion_a_Contabilidad()
        ' bLoad is True only while Inicializar_filtros runs during load and goes back to False
        ' before the grid is filled.
        bLoad = True

        'INICIALIZA FILTROS, LIMPIA GRID
        Inicializar_filtros()
        bLoad = False

        'CARGA GRID
        Exhibe_grid()

        'CARGA TOOLTIPS
        Tool_tips()

        'CARGA ESTILO DE GRID
        grdCdx2.CaptionBackColor = Color.Orange

        'LIMPIA BANDERA DE IMPRESION
        modStrSort = ""

        ' modStaRep is shared with the report path below: button 6 sets it to 1 before opening
        ' frmNom_ConsultarNomCdx, and a later load of this form then disables button 4.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If

        ' modTipNom picks the mode. Values 0 and 1 preselect cmbNom index 0 or 1 and hide buttons
        ' 8 and 14. Value 2 shows both buttons, so payroll generation and scheduled stamping exist
        ' only in that mode.
        Select Case modTipNom
            Case 0  '0=PreNóminas
                Me.Text = "Sistema de Nómina - Consultar PreNómina"
                GroupBox5.Enabled = False
                cmbNom.SelectedIndex = 0
                tbaPrincipal.Buttons(8).Visible = False
                tbaPrincipal.Buttons(14).Visible = False

            Case 1  '1=Nóminas
                Me.Text = "Sistema de Nómina - Consultar Nómina"
                GroupBox5.Enabled = False
                cmbNom.SelectedIndex = 1
                tbaPrincipal.Buttons(8).Visible = False
                tbaPrincipal.Buttons(14).Visible = False

            Case 2  '2=Recibos de Nómina
                Me.Text = "Sistema de Nómina - Generar Nómina"
                GroupBox5.Enabled = False
                cmbNom.SelectedIndex = 0
                tbaPrincipal.Buttons(8).Visible = True
                tbaPrincipal.Buttons(14).Visible = True

        End Select

        lblNomMes.Text = modNomMes

        'LEE BANCO 
        Leer_Banco()
        ' These labels depend on Leer_Banco having just filled modCveBan, strCveSat and modNomBan.
        ' mCveBan keeps the bank's SAT key apart from the internal bank number.
        lblBan.Text = modCveBan

        'Guarda clave del banco del SAT
        mCveBan = strCveSat

        lblNomBan.Text = modNomBan

        'GENERANDO NOMBRE DEL ARCHIVO
        Nombre_Arch()
        ' Nombre_Arch fills strArch, which becomes the default transfer file name the user may
        ' still edit before generating.
        txtArch.Text = strArch


        'BUSCAPATH DE DIRECTORIO DE PROGRAMAS  
        strPf = System.Environment.GetEnvironmentVariable("processor_architecture")
        ' On a 64-bit processor the Program Files (x86) folder is used instead of Program Files.
        ' The resulting strPf is the base for the Notepad path that button 10 builds.
        If strPf = "AMD64" Then
            strPf = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = System.Environment.GetEnvironmentVariable("programfiles")
        End If


        'VERIFICA MES AUDITADO
        If mIntCnt = 1 Then
            ' The audit vector holds one character per month, read at the position of the
            ' operating month. For example, with modMesOpe = 3 the third character is read, and
            ' "1" means month 3 is audited. The check runs only when mIntCnt is 1.
            If Mid(modVecAud, Val(modMesOpe), 1) = "1" Then
                Beep()
                MessageBox.Show("El mes " & modMesOpe.ToString & " está auditado." & Chr(13) & _
                            "Si hay conexión a la Base de Datos, " & Chr(13) & "pero no se permite registrar la nómina porque" & Chr(13) & _
                            "el mes contable está auditado.", "Movimiento no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
        End If


        ' When staCnx is "0", GroupBox3 is hidden. The posting checkboxes are reset in any case,
        ' and the summarized option stays disabled until the detail option enables it elsewhere.
        If staCnx = "0" Then
            GroupBox3.Visible = False
        Else
            GroupBox3.Visible = True
        End If

        chkPol.Checked = False
        chkPolRes.Checked = False
        chkPolRes.Enabled = False

        'BUSCA SI ESTÁ EN DEMO
        If Mid(modVecNom, 22, 1) = "1" Then
            'PREGUNTA SI QUIERE GENERAR NOMINA EN DEMO 
            Beep()
            ' Answering No ends Load at this point, so mStaDemo, lblDemo and bolStatus are left
            ' unset and the focus is not moved to the folio box.
            Respuesta = MessageBox.Show("Está activada la opción DEMO." & Chr(13) & _
                          "Confirmar si desea generar CFDIs en DEMO. " & Chr(13), "Confirmar...", _
                              MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            If Respuesta = MsgBoxResult.No Then
                Exit Sub
            End If

            ' mStaDemo is 0 when demo mode is active and 1 otherwise.
            mStaDemo = 0

            lblDemo.Visible = True
        Else
            mStaDemo = 1
            lblDemo.Visible = False
        End If

        bolStatus = False

        'PONE EL FOCO EN LA CVE DE LA NOMINA
        txtCve.Focus()

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' The cases match the toolbar's button indexes, not sequential numbers. Indexes not
        ' listed, such as separators, do nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2
                Cursor.Current = Cursors.WaitCursor

                'INICIALIZA FILTROS
                Inicializar_filtros()

                'EXHIBE GRID
                Exhibe_grid()


                chkPol.Checked = False
                chkPolRes.Checked = False
                chkPolRes.Enabled = False

                Cursor.Current = Cursors.Default

            Case 4  '4=Salir
                Try
                    ' Any exception from Asigna_campos or Close is shown, so a failure there
                    ' leaves the form open with that message.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try


            Case 6  '6=Imprimir

                Cursor.Current = Cursors.WaitCursor


                ' With chkPol checked, report 69 is printed from davCdx2 through frmImp. mTipRep
                ' chooses detail (0) or a summary at the total (1), and mMensaje, mFec and mFolNom
                ' carry the heading and folio to that report.
                If chkPol.Checked = True Then
                    'REPORTE DE PRENOMINA A SUBCUENTAS
                    modRep = 69


                    mMensaje = "Folio " & txtCve.Text & " " & lblDescNom.Text.Trim & "  " & dtpFec.Value.ToShortDateString
                    mFec = dtpFec.Value.ToShortDateString
                    mFolNom = "FOL" & txtCve.Text

                    If chkPolRes.Checked = False Then
                        'DETALLE
                        mTipRep = 0
                        modDataView = davCdx2
                        frmImp.ShowDialog()
                    Else
                        'RESUMIDO AL TOTAL
                        mTipRep = 1
                        modDataView = davCdx2
                        frmImp.ShowDialog()
                    End If

                Else
                    'REPORTE NORMAL

                    modFol = ""

                    ' The normal report opens frmNom_ConsultarNomCdx with the folio in modFol and
                    ' modTipNom taken from strTipNom. modFol is cleared after the dialog closes,
                    ' so later screens do not inherit the folio.
                    Dim frmCdx As New frmNom_ConsultarNomCdx
                    modStaRep = 1

                    modTipNom = CType(strTipNom, Int32)

                    'Codigo para Imprimir recibos
                    modTipRep = 0

                    modFol = txtCve.Text
                    frmCdx.ShowDialog()

                    modFol = ""
                End If

                Cursor.Current = Cursors.Default

            Case 8  '8= GENERA PROCESO
                ' The folio is saved before generation because the refresh that follows replaces
                ' the form's contents. It is written back to txtCve before stamping.
                strFolNom = txtCve.Text
                Beep()

                ' Position 20 of modVecNom enables stamping during generation. In that case the
                ' bank must have an SAT key and every income and deduction concept must have one.
                ' Either check returning 0 stops the process before any question is asked.
                If Mid(modVecNom, 20, 1) = "1" Then     'AUTORIZADO PARA TIMBRAR RECIBOS AL GENERAR NOMINA

                    If ValidaBancoSat() = 0 Then
                        Beep()
                        MessageBox.Show("Tiene activada la opción de timbrar recibos al generar recibos.Debe asignar clave del SAT al Banco, para poder timbrar.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    If ValidaConceptosSat() = 0 Then
                        Beep()
                        MessageBox.Show("Tiene activada la opción de timbrar recibos al generar recibos.Debe asignar clave del SAT a todos los conceptos de ingresos y deducciones, para poder timbrar.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    'PREGUNTA SI QUIERE GENERAR NOMINA
                    Respuesta = MessageBox.Show("Desea Generar la Nómina:  " & txtCve.Text.Trim & "     " & _
                                davEmp.Count.ToString & " empleados" & Chr(13) & lblDescNom.Text.Trim & Chr(13) & Chr(13) & _
                                "Este Proceso:" & Chr(13) & _
                                "1.- Crea la Nómina, de la PreNómina Seleccionada," & Chr(13) & _
                                "2.- Registra la Aplicación de Préstamos, " & Chr(13) & _
                                "3.- Registra la Aplicación de Ahorros, " & Chr(13) & _
                                "4.- Genera la Aplicación Contable, " & Chr(13) & _
                                "5.- Crea el Archivo de Transferencia al Banco, y" & Chr(13) & _
                                "6.- Timbra cada recibo de nómina.", "Confirmar!", _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                Else
                    'PREGUNTA SI QUIERE GENERAR NOMINA
                    Respuesta = MessageBox.Show("Desea Generar la Nómina:  " & txtCve.Text.Trim & "     " & _
                                davEmp.Count.ToString & " empleados" & Chr(13) & lblDescNom.Text.Trim & Chr(13) & Chr(13) & _
                                "Este Proceso:" & Chr(13) & _
                                "1.- Crea la Nómina, de la PreNómina Seleccionada," & Chr(13) & _
                                "2.- Registra la Aplicación de Préstamos, " & Chr(13) & _
                                "3.- Registra la Aplicación de Ahorros, " & Chr(13) & _
                                "4.- Genera la Aplicación Contable, y" & Chr(13) & _
                                "5.- Crea el Archivo de Transferencia al Banco.", "Confirmar!", _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                End If

                If Respuesta = MsgBoxResult.Yes Then

                    'VALIDAR QUE EXISTA LA CARPETA DEL BANCO
                    Validar_CarpetaTrfBan()

                    'BUSCA QUE EXISTA EL NOMBRE DEL ARCHIVO DE TRANSFERENCIA
                    If Len(txtArch.Text) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtArch, "Debe indicar un nombre de archivo")
                        txtArch.Focus()
                        Exit Sub
                    End If

                    'OBTIENE LOS EMPLEADOS QUE NO TIENEN CUENTA BANCARIA
                    intKont = 0
                    ' Counts employees with no bank account. A missing or unreadable aCtaBan
                    ' column is treated as empty and counted, while any other error on a row is
                    ' swallowed and that row is not counted. The count is reset to 0 right after
                    ' this loop.
                    If davEmp.Count > 0 Then

                        intMax = davPag.Count

                        '-->>INICIO PROGRESS BAR
                        Parametros_ProgressBar()

                        For intI = 0 To davEmp.Count - 1
                            PBar1.PerformStep()

                            Try

                                dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                                Try
                                    strNumEmp = dr1.Item("aCve")
                                Catch ex As Exception
                                    strNumEmp = ""
                                End Try

                                Try
                                    strCtaBan = dr1.Item("aCtaBan")
                                Catch ex As Exception
                                    strCtaBan = ""
                                End Try

                                If Len(strCtaBan.Trim) = 0 Then
                                    intKont += 1
                                End If

                            Catch ex As Exception

                            End Try

                        Next
                    End If

                    intKont = 0
                    ' This count decides whether generation may run, and it runs only when
                    ' position 12 of modVecNom is not "1". If that position is "1", intKont stays
                    ' 0 and generation goes ahead even for employees without an account.
                    If Mid(modVecNom, 12, 1) <> "1" Then
                        If davEmp.Count > 0 Then

                            intMax = davPag.Count

                            '-->>INICIO PROGRESS BAR
                            Parametros_ProgressBar()

                            For intI = 0 To davEmp.Count - 1
                                PBar1.PerformStep()
                                Try
                                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                                    Try
                                        strNumEmp = dr1.Item("aCve")
                                    Catch ex As Exception
                                        strNumEmp = ""
                                    End Try

                                    Try
                                        strCtaBan = dr1.Item("aCtaBan")
                                    Catch ex As Exception
                                        strCtaBan = ""
                                    End Try

                                    If Len(strCtaBan.Trim) = 0 Then
                                        intKont += 1
                                    End If
                                Catch ex As Exception

                                End Try

                            Next
                        End If
                    End If

                    ' Example: with 40 employees, 3 of them without an account, the message reads
                    ' "Se encontraron 3 de 40" and nothing is generated.
                    If intKont = 0 Then


                        Cursor.Current = Cursors.WaitCursor

                        'GENERA EL ARCHIVO DE TRANFERENCIA
                        Inicia_Proceso()


                        'INDICA QUE ES ARCHIVO CREATO
                        MessageBox.Show("Archivo creado en: " & Chr(13) & strArch, "Archivo de transferencia creado...", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        'INCREMENTA FOLIO DE LA NOMINA
                        Actualizar_Consecutivo()

                        'INICIALIZA FILTROS
                        Inicializar_filtros()

                        'EXHIBE GRID
                        Exhibe_grid()

                        If Mid(modVecNom, 20, 1) = "1" Then     'AUTORIZADO PARA TIMBRAR RECIBOS AL GENERAR NOMINA

                            ' The saved folio is written back because Inicializar_filtros has just
                            ' reset the form, and Proceso_Timbrado works on that folio's grid.
                            txtCve.Text = strFolNom
                            ' The folio is generated now, so TextChanged no longer loads the grid that
                            ' Proceso_Timbrado walks.
                            Exhibe_grid()
                            'INICIA PROCESO DE TIMBRADO
                            Proceso_Timbrado()

                            'INICIALIZA FILTROS
                            Inicializar_filtros()

                            'EXHIBE GRID
                            Exhibe_grid()
                        End If


                        Cursor.Current = Cursors.Default
                    Else
                        MessageBox.Show("Se encontraron " & intKont.ToString & _
                                        " de " & davEmp.Count.ToString & " empleados," & Chr(13) & "que no tienen asignada cuenta bancaria, " & Chr(13) & "para el depósito en su nómina." & Chr(13) & Chr(13) & _
                                        "No se autoriza a generar la nómina...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If


            ' Opens a file picked from the bank transfer folder in Notepad. The stream from
            ' OpenFile is only used to confirm the file can be opened, and it is closed before
            ' Notepad starts. WaitForExit blocks the form until Notepad is closed.
            Case 10  '10=EXPLORAR HISTORICO DEL TIMBRADO

                Cursor.Current = Cursors.WaitCursor
                opfExplorador.Reset()
                opfExplorador.InitialDirectory = modPathBan
                opfExplorador.Filter = "key files (*.*)|*.*"
                opfExplorador.FilterIndex = 2
                'HACE QUE INSPECTOR CONSERVE EL DIRECTORIO DE TRABAJO ACTUAL, ANTES DE ELEGIR UN ARCHIVO
                opfExplorador.RestoreDirectory = True

                If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    stmRuta = opfExplorador.OpenFile()

                    If Not (stmRuta Is Nothing) Then

                        strTxt = opfExplorador.FileName.Trim

                        stmRuta.Close()

                        Try
                            proProc = New Process()
                            proProc.StartInfo.FileName = strPf & strDirUti & "\" & "notepad.exe"
                            proProc.StartInfo.Arguments = strTxt
                            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal

                            proProc.Start()
                            proProc.WaitForExit()
                            proProc.Close()
                        Catch ex As Exception
                            'MUESTRA MENSAJE CUANDO HAY ERROR
                            MessageBox.Show(ex.Message)
                        End Try
                    End If
                End If
                Cursor.Current = Cursors.Default

            Case 14     'TIMBRADO PROGRAMADO
                Cursor.Current = Cursors.WaitCursor


                ' Stamping needs a folio. The wait cursor is already set when this check or the
                ' SAT checks below leave the sub.
                If txtCve.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtCve, "Debe seleccionar la nómina a timbrar")
                    txtCve.Focus()
                    Exit Sub
                End If

                ErrorProv.SetError(txtCve, "")

                strCveFol = txtCve.Text.Trim

                ' Fills intRecTim before the question, so the message can show how many receipts
                ' are already stamped. For example, it might read 12 of 40 requested.
                Calcular_RecibosTimbrados()

                'PREGUNTA SI QUIERE TIMBRAR NOMINA
                Respuesta = MessageBox.Show("Desea Timbrar la Nómina:  " & txtCve.Text.Trim & "     " & _
                             davEmp.Count.ToString & " empleados" & Chr(13) & lblDescNom.Text.Trim & Chr(13) & _
                             "*** Tiene " & intRecTim.ToString() & " recibos timbrados, de " & _
                             davEmp.Count.ToString & " solicitados ***" & Chr(13) & Chr(13) & _
                             "Este Proceso:" & Chr(13) & _
                             "Timbra cada recibo de nómina" & Chr(13) & Chr(13), "Confirmar!", _
                             MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                If Respuesta = MsgBoxResult.Yes Then

                    'Aqui inicia el proceso de timbrado

                    If ValidaBancoSat() = 0 Then
                        Beep()
                        MessageBox.Show("Debe asignar clave del SAT al Banco para poder timbrar.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    If ValidaConceptosSat() = 0 Then
                        Beep()
                        MessageBox.Show("Debe asignar clave del SAT a todos los conceptos de ingreso y deducción, para poder timbrar.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    'INICIA PROCESO DE TIMBRADO
                    Proceso_Timbrado()

                End If

                'INICIALIZA FILTROS
                Inicializar_filtros()

                'EXHIBE GRID
                Exhibe_grid()


                Cursor.Current = Cursors.Default
        End Select

    End Sub

    ''' <summary>
    ''' Counts the stamped receipts for strCveFol in vwTim, using a parameter rather than string
    ''' concatenation. The connection string is assigned again before every Open, and the connection
    ''' is closed and disposed at the end.
    ''' </summary>
    Private Sub Calcular_RecibosTimbrados()

        'INICIALIZA SqlConnection
        cnnBDNomSum.ConnectionString = modstrcnnBDNom

        cnnBDNomSum.Open()

        'CUENTA LOS RECIBOS TIMBRADOS DEL FOLIO
        strSum = "SELECT COUNT(aEmp) FROM vwTim WHERE aFol = @aFol"

        cmdSum = New SqlCommand(strSum, cnnBDNomSum)
        cmdSum.Parameters.AddWithValue("@aFol", strCveFol)

        Try
            ' Any query or conversion error leaves the count at 0, so the confirmation then
            ' reports no stamped receipts.
            intRecTim = CInt(cmdSum.ExecuteScalar)

        Catch ex As Exception
            intRecTim = 0
        End Try

        cnnBDNomSum.Close()
        cnnBDNomSum.Dispose()

    End Sub

    ''' <summary>
    ''' Saves intConsec as the bank's new consecutive number in NomBan. It runs after Inicia_Proceso
    ''' has created the transfer file, so the counter moves forward only when generation has
    ''' completed.
    ''' </summary>
    Private Sub Actualizar_Consecutivo()

        strBan = "UPDATE NomBan " & _
                 "SET NomBan_Consec = " & PreparaStr(CStr(intConsec)) & " WHERE NomBan_Num = " & PreparaStr(modCveBan)

        'ACTUALIZA PRENOMINA
        dapBan.UpdateCommand = New SqlCommand(strBan, cnnBDNom)
        ' The same statement text is placed in strDatos before Actualiza_datos is called, along
        ' with the UpdateCommand set on dapBan.
        strDatos = strBan
        Actualiza_datos()

    End Sub

End Class
