' Sets up a payroll receipt query screen whose mode comes from modTipRep (payroll receipts,
' signature list, settlement receipt or envelope labels), dispatches its toolbar actions, and
' emails receipts one employee at a time. Load initialises filters, fills the grid and then
' adjusts frames and checkboxes for the mode. Enviar_Correo walks davEmp by moving grdEmp's
' current row, reads worked days from NomNom and shows frmImp modally with the employee-filtered
' davNom. It then calls Enviar_Email for employees with an address. It counts successes in
' intKont, which the toolbar handler writes to the security log afterwards.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO

Partial Public Class frmNom_ConsultarRecibosNomina
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the MessageBox result so it can be compared with vbYes.
    ''' </summary>
    Private Respuesta As Object

#Region "Generales del sistema"

    ''' <summary>
    ''' bLoad is True only while Cargar_VecRegFis and Inicializar_filtros run, and goes back to
    ''' False before Exhibe_grid fills the grid.
    ''' </summary>
    Private Sub frmNom_ConsultarRecibosNomina_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveDep = ""

        bLoad = True

        Cargar_VecRegFis()

        Inicializar_filtros()

        bLoad = False

        Exhibe_grid()

        intCri = 0

        Tool_tips()

        modStrSort = ""
        ' When modStaRep is 1, button 4 (Asigna_campos then close) is disabled.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If

        ' Only mode 1 sets intRep to 1. Modes 2 and 3 check and lock chkForLiq or chkEti so the
        ' user cannot clear them. Modes 1 to 3 leave fraPdf and fraEma as the designer set them,
        ' and any other value leaves every control untouched.
        Select Case modTipRep
            Case 0
                intRep = 0
                Me.Text = "Sistema de Nómina - Recibos de Nómina"
                chkForLiq.Checked = False
                fraLiq.Visible = False
                chkEti.Checked = False
                fraEti.Visible = False
                chkImp.Checked = False
                fraImp.Visible = True
                chk2.Checked = False
                fra2.Visible = True
                fraFecImp.Visible = True
                chkPdf.Checked = False
                fraPdf.Visible = True
                chkEma.Checked = False
                fraEma.Visible = True

            Case 1
                intRep = 1
                Me.Text = "Sistema de Nómina - Listado de Firmas"
                chkForLiq.Checked = False
                fraLiq.Visible = False
                chkEti.Checked = False
                fraEti.Visible = False
                chkImp.Checked = False
                fraImp.Visible = False
                chk2.Checked = False
                fra2.Visible = False
                fraFecImp.Visible = False

            Case 2
                intRep = 0
                Me.Text = "Sistema de Nómina - Recibo de Liquidación"
                chkForLiq.Checked = True
                fraLiq.Visible = False
                chkForLiq.Enabled = False
                chkEti.Checked = False
                fraEti.Visible = False
                chkImp.Checked = False
                fraImp.Visible = True
                chk2.Checked = False
                fra2.Visible = False
                fraFecImp.Visible = True

            Case 3
                intRep = 0
                Me.Text = "Sistema de Nómina - Etiquetas para sobres de nómina"
                chkForLiq.Checked = False
                fraLiq.Visible = False
                chkEti.Checked = True
                fraEti.Visible = False
                chkEti.Enabled = False

                chkImp.Checked = False
                fraImp.Visible = True
                chk2.Checked = False
                fra2.Visible = False
                fraFecImp.Visible = False

        End Select

        Leer_Patron()
        GroupBox5.Enabled = False
        ' Selects the second entry, so cmbNom must already hold at least two items or an
        ' ArgumentOutOfRangeException is raised.
        cmbNom.SelectedIndex = 1

        ' Button 8 is hidden, and its Case in the click handler does nothing.
        tbaPrincipal.Buttons(8).Visible = False

        dtpFecImp.Text = Today.ToShortDateString

        txtCve.Focus()


    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Actions are chosen by the button's position in the Buttons collection, so inserting or
        ' reordering toolbar buttons changes which action runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Resets the filters and reloads the grid.
            Case 2
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Exhibe_grid()
                Cursor.Current = Cursors.Default
            Case 4
                ' If Asigna_campos throws, Me.Close is skipped and the form stays open showing the
                ' error message.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Case 6
                Cursor.Current = Cursors.WaitCursor
                Proceso_Imprimir()
                Cursor.Current = Cursors.Default
            Case 8
            Case 10
                Cursor.Current = Cursors.WaitCursor
                ' The count offered is every row in davEmp, including employees without an email
                ' address; those are skipped, so intKont can end lower than this number.
                Respuesta = MessageBox.Show("Está solicitando enviar " & davEmp.Count.ToString & " recibos de nómina," & Chr(13) & _
                                              "por correo electrónico.", "Confirmar!", _
                                              MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If Respuesta = vbYes Then
                    Enviar_Correo()
                    strTipo = "P"
                    strActividad = "Proceso automático: Fueron enviados " & intKont.ToString & " de " & davEmp.Count.ToString & " recibos por correo electrónico."
                    ' Mid keeps at most the first 200 characters of the log text.
                    strActividad = Mid(strActividad, 1, 200)
                    Registra_seguridad()
                    Cursor.Current = Cursors.Default
                End If
                Cursor.Current = Cursors.Default
            ' Lets the user pick a PDF under mPathPdf and opens it with the program associated
            ' with PDF files.
            Case 12
                opfExplorador.Reset()
                opfExplorador.InitialDirectory = mPathPdf
                opfExplorador.Filter = "key files (*.pdf)|*.pdf"
                opfExplorador.FilterIndex = 2
                opfExplorador.RestoreDirectory = True
                If opfExplorador.ShowDialog() = DialogResult.OK Then
                    ' The stream only confirms the file can be opened; it is closed at once and
                    ' only FileName is used.
                    stmRuta = opfExplorador.OpenFile()
                    If Not stmRuta Is Nothing Then
                        strPdf = opfExplorador.FileName.Trim
                        stmRuta.Close()
                        Try
                            proProc = New Process()
                            proProc.StartInfo.FileName = strPdf
                            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                            proProc.Start()
                            ' Close releases this Process object without ending the viewer that
                            ' was started.
                            proProc.Close()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    End If
                End If
        End Select

    End Sub

#End Region

#Region "Exp_Email"

    Private Sub Enviar_Correo()
        strMsg = ""
        modFiltros = ""

        ' Builds a text summary of the folio and any class, department or position filters; modMsg
        ' keeps at most 200 characters of it.
        modFiltros = "Folio: " & Me.txtCve.Text.Trim & " " & Me.lblDescNom.Text.Trim
        If txtCla.Text <> "" Then modFiltros = modFiltros & ",  CLA " & txtCla.Text
        If txtDep.Text <> "" Then modFiltros = modFiltros & ",  DEP " & txtDep.Text
        If txtPue.Text <> "" Then modFiltros = modFiltros & ",  PUE " & txtPue.Text

        modMsg = Mid(modFiltros, 1, 200)
        modCiu2 = modCiu & "    Cp " & modCp
        Dim fecha As DateTime = dtpFecImp.Value
        modFecImp = fecha.ToShortDateString()
        Cursor.Current = Cursors.WaitCursor
        Cargar_Nomina()
        modImp = "0"
        modRep = 33
        ' The loop reads davEmp through grdEmp.CurrentRowIndex rather than intI, so the grid and
        ' davEmp must list rows in the same order.
        grdEmp.CurrentRowIndex = 0
        intMax = davEmp.Count
        Parametros_ProgressBar()

        frmEnviando.Show("Enviando Email...")
        intKont = 0
        Try
        ' All three connections use the same connection string. The Finally block closes and
        ' disposes them even if the loop throws.
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()
        cnnBDNomIngr.ConnectionString = modstrcnnBDNom
        cnnBDNomIngr.Open()
        For intI = 0 To davEmp.Count - 1
            PBar1.PerformStep()
            mdecDiasTrab = 0
            ' Any error for one employee abandons that employee silently; the grid still advances
            ' and the loop moves on.
            Try
                strClave = davEmp(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
                strNomc = davEmp(grdEmp.CurrentRowIndex)("aNomc").ToString.Trim
                mCveEmp = Me.strClave
                mEmp = strNomc
                Leer_Emp3()
                ' Restricts davNom to the current employee; modDataView points at this filtered
                ' view for frmImp.
                strFiltro = "(aCve = " & PreparaStr(strClave) & ")"
                davNom.RowFilter = strFiltro
                mMetPagDes = mMetPag

                Try
                    ' For example, employee "123" with folio "45" in txtCve matches rows with
                    ' NomNom_Emp = "123", NomNom_FolNom = "45", NomNom_Tip = "0" and NomNom_Pos =
                    ' "01"; only the first row read is used.
                    strNom = "SELECT * FROM NomNom WHERE NomNom_Emp = @Emp AND NomNom_FolNom = @FolNom AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr("01")
                    cmdNom = New SqlCommand(strNom, cnnBDNom)
                    cmdNom.Parameters.AddWithValue("@Emp", strClave)
                    cmdNom.Parameters.AddWithValue("@FolNom", Me.txtCve.Text)
                    dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
                    dapNom.SelectCommand.Parameters.AddWithValue("@Emp", strClave)
                    dapNom.SelectCommand.Parameters.AddWithValue("@FolNom", Me.txtCve.Text)

                    darNom = cmdNom.ExecuteReader()
                    If darNom.HasRows Then
                        If darNom.Read() Then
                            Try
                                ' Reads the eleventh column of SELECT *, so this depends on the
                                ' table's column order. A NULL or non-decimal value throws and
                                ' leaves worked days at 0.
                                mdecDiasTrab = CDec(darNom.GetDecimal(10))
                            Catch ex As Exception
                                mdecDiasTrab = 0
                            End Try
                        End If
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                Finally
                    cmdNom.Dispose()
                    dapNom.Dispose()
                    darNom.Close()
                End Try

                modDataView = davNom
                strCveSat = mRegFis
                ' Runs modally once per employee, so the loop waits here until frmImp closes.
                frmImp.ShowDialog()
                Try
                    ' A missing aEma value or column gives an empty address, so no email is sent
                    ' and the employee is not counted.
                    strEmail1 = davEmp(grdEmp.CurrentRowIndex)("aEma").ToString.Trim
                Catch ex As Exception
                    strEmail1 = ""
                End Try
                If strEmail1 <> "" Then
                    Enviar_Email()
                    mMsgEmi = mMsgEmi.Trim
                    ' intKont rises only when bolInter is True after Enviar_Email.
                    If bolInter = False Then
                        strMensaje = "No se envió correo.  Error en internet - Fac."
                    Else
                        strMensaje = "Recibo de Nómina enviado - " & mCveEmp & " " & mFec & " " & mEmp
                        intKont = intKont + 1
                    End If
                End If
            Catch ex As Exception
            End Try
            ' Moves the grid to the next row; after the last employee the index is set to Count.
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
            grdEmp.CurrentRowIndex = intI + 1
        Next
        Finally
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomIngr.Close()
            cnnBDNomIngr.Dispose()
            frmEnviando.Hide()
        End Try
        PBar1.Visible = False
        Beep()

        ' Reports successful sends against all rows, matching the figure the toolbar handler logs.
        MessageBox.Show("Fueron enviados " & intKont.ToString & " de " & davEmp.Count.ToString & " recibos de nómina.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Cursor.Current = Cursors.Default

    End Sub

#End Region

End Class
