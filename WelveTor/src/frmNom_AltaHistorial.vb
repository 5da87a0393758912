' Lets the user browse employees in a filterable grid and, depending on the mode held in mBan,
' either open a per-employee document (history, curriculum vitae, work contract) in Word or
' WordPad, or print credentials, vacation requests, time cards, time-card labels or tarjetones
' through frmNom_ImpReportes. On load, Exhibe_grid pulls all employees joined to their class,
' department, position, group and city into davGpo. carga_Vista then fills in each row's full
' name, blood-type label and photo bytes, and Procesa_grid applies the name, status and hire-month
' filters that Ejecuta_Proceso builds. Reports get their data through module variables such as
' modRep, modDataView, modFolio and modDes, which are set just before frmImp.ShowDialog. Most
' methods share form fields (davGpo, strFiltro, intI, dr1, strClave, the pair buffers) instead of
' parameters, so the order in which they run matters.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Public Class frmNom_AltaHistorial

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' A single report form instance is reused for every print; each call sets the module report
    ''' variables again before ShowDialog.
    ''' </summary>
    Dim frmImp As New frmNom_ImpReportes
    ''' <summary>
    ''' Each connection is opened and closed by its own loader. Leer_Emp, Verificar_FolioNom and
    ''' Calcular_DiasVac do not open one themselves; they expect their caller to have opened
    ''' cnnBDNomEmp, cnnBDNomFol or cnnBDNom first.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomCdx As New SqlConnection
    Dim cnnBDNomFol As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDTabVac As New SqlConnection
    Dim dapTabVac As New SqlDataAdapter
    Dim dasTabVac As New DataSet
    Dim cmdTabVac As New SqlCommand
    Dim strTabVac As String
    ''' <summary>
    ''' Vacation-days table, filled by Cargar_TabVac and scanned row by row in Leer_Vac, which
    ''' matches on the two-digit seniority key.
    ''' </summary>
    Dim davTabVac As New DataView
    Dim datTabVac As New DataTable
    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim strGpo As String
    ''' <summary>
    ''' Main employee view and the grid's data source. Its RowFilter is rewritten by
    ''' Ejecuta_Proceso, by Filtrar_Prenomina and by the single-employee print paths, so whichever
    ''' runs last decides which rows are visible.
    ''' </summary>
    Dim davGpo As New DataView
    Dim datGpo As New DataTable
    Dim strCdx As String
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    ''' <summary>
    ''' View over vwTarTiem2 that receives one row per pair of employees when time cards are printed
    ''' two to a row.
    ''' </summary>
    Dim davCdx As New DataView
    Dim darCdx As SqlDataReader
    Dim datCdx As New DataTable
    Dim dapCdx As New SqlDataAdapter
    Dim dapFol As New SqlDataAdapter
    Dim cmdFol As New SqlCommand
    Dim darFol As SqlDataReader
    Dim dasFol As New DataSet
    Dim strFol As String
    Dim dapEmp As New SqlDataAdapter
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim darEmp As SqlDataReader
    Dim datEmp As New DataTable
    Dim cmdSum As New SqlCommand
    Dim strSum As String
    Dim proLoc As New Process
    Dim claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' Current table row shared between carga_Vista and Cargar_Imagen; Cargar_Imagen writes the
    ''' photo bytes into whatever row dr1 points to.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim bolExisteEmp As Boolean
    Dim bolExisteFol As Boolean
    ''' <summary>
    ''' While True, the filter-control change handlers return at once, so setting initial filter
    ''' values does not refresh a grid that has no data yet.
    ''' </summary>
    Dim bload As Boolean = True
    ''' <summary>
    ''' Both folders are appended to the Program Files path chosen in the Load handler, so each
    ''' starts with a backslash.
    ''' </summary>
    Dim strDirSie As String = "\Nortesoft"
    Dim strDirUti As String = "\Utilerias Nortesoft\Utilerias de Base de Datos SQL"
    Dim strRep As String
    Dim strPathDocNomDes As String
    Dim strPathDocNomFue As String
    Dim strNomImg As String
    Dim strTipSan As String
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strPF As String
    Dim strNomEmp As String
    Dim strClave As String
    Dim strNomCom As String
    Dim strPat As String
    Dim strMat As String
    Dim strNom As String
    Dim strRfc As String
    Dim strFilMes As String
    Dim strCveEmp As String
    Dim strFolNom As String
    Dim strDesc As String
    Dim strCveEmp1 As String
    Dim strCveEmp2 As String
    Dim strFilTipo As String
    ''' <summary>
    ''' Buffers for the left (1) and right (2) employee of one time-card pair. They are cleared at
    ''' each step of the pairing loop and read by Registrar_EnGrid.
    ''' </summary>
    Dim strEmp1 As String
    Dim strNomEmp1 As String
    Dim strPue1 As String
    Dim strNomPue1 As String
    Dim strDep1 As String
    Dim strNomDep1 As String
    Dim strEmp2 As String
    Dim strNomEmp2 As String
    Dim strPue2 As String
    Dim strNomPue2 As String
    Dim strDep2 As String
    Dim strNomDep2 As String
    Dim intMax As Integer
    ''' <summary>
    ''' Form-level loop index. Calcular_DiasVac reads it to know which davGpo row to update, so the
    ''' credential loop must use this field and not a local variable.
    ''' </summary>
    Dim intI As Integer
    Dim intJ As Integer
    Dim fs As System.IO.FileStream
    Dim br As System.IO.BinaryReader
    ''' <summary>
    ''' Working values of the vacation calculation for the employee currently being processed in the
    ''' credential loop.
    ''' </summary>
    Dim decAntig As Decimal
    Dim decAntigMes As Decimal
    Dim decDiaPag As Decimal
    Dim decImpPag As Decimal
    Dim decDiaVac As Decimal
    Dim decDiaAgu As Decimal
    Dim strAntig As String

    ''' <summary>
    ''' Startup order matters: the filters are reset with bload set so that their handlers skip the
    ''' refresh, then the data is loaded, completed and filtered. The mode in mBan then decides the
    ''' caption, the toolbar tooltip, which frames are shown and the document folders.
    ''' </summary>
    Private Sub frmNom_AltaHistorial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' On a 64-bit processor the Program Files (x86) folder is used as the base for the
        ' document templates and the editor executables; otherwise the plain Program Files folder
        ' is used.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        modClaveDep = ""
        bload = True
        Inicializar_filtros()
        bload = False
        ' Exhibe_grid must come before carga_Vista, because carga_Vista walks the table that
        ' Exhibe_grid has just filled while its view is still unfiltered.
        Exhibe_grid()
        carga_Vista()
        Procesa_grid()
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        ' When modStaRep is 1, the toolbar button that returns a selected employee to the caller
        ' is disabled.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
        fra2.Visible = False
        chk2.Checked = False
        ' Modes 0, 1 and 6 work on documents and set the destination folder (under mPathDocs) and
        ' the template folder (under Program Files). Modes 2 to 5 are reports; they leave those
        ' folders unset and show the folio, all-employees and, for some, filter frames.
        Select Case mBan
            Case 0
                Me.Text = "Sistema  de  Nomina  -  Historial  de  empleados"
                strPathDocNomDes = mPathDocs & "Historial"
                strPathDocNomFue = strPF & strDirSie & "\Nomina\Historial"
                tbaPrincipal.Buttons(6).ToolTipText = "Exhibir historial del empleado seleccionado"
                fraFolio.Visible = False
                fraTodo.Visible = False
            Case 1
                Me.Text = "Sistema  de  Nomina  -  Curriculum Vitae  de  empleados"
                strPathDocNomDes = mPathDocs & "CurriculumVitae"
                strPathDocNomFue = strPF & strDirSie & "\Nomina\CurriculumVitae"
                tbaPrincipal.Buttons(6).ToolTipText = "Exhibir Curriculum Vitae del empleado seleccionado"
                fraFolio.Visible = False
                fraTodo.Visible = False
            Case 2
                Me.Text = "Sistema  de  Nomina  -  Credenciales  y   solicitud  de  vacaciones  empleados"
                tbaPrincipal.Buttons(6).ToolTipText = "Imprimir Credenciales de empleados"
                fraFolio.Visible = False
                fraTodo.Visible = True
                fraTipSol.Visible = True
                ' Index 0 prints credentials and index 1 prints vacation requests; the toolbar
                ' tooltip follows this choice through cmbTipSol_SelectedIndexChanged.
                cmbTipSol.SelectedIndex = 0
                fraMes.Visible = True
            Case 3
                Me.Text = "Sistema  de  Nomina  -  Tarjetas  de  Tiempo  de  empleados"
                tbaPrincipal.Buttons(6).ToolTipText = "Imprimir Tarjetas de Tiempo de empleados"
                fraFolio.Visible = True
                fraTodo.Visible = True
                fraFil.Visible = True
            Case 4
                Me.Text = "Sistema  de  Nomina  -  Etiquetas  para  Tarjeta  de  Tiempo  de  empleados"
                tbaPrincipal.Buttons(6).ToolTipText = "Imprimir Etiquetas para Tarjetas de Tiempo"
                fraFolio.Visible = True
                fraTodo.Visible = True
                fraFil.Visible = True
            Case 5
                Me.Text = "Sistema  de  Nomina  -  Tarjetón  de  empleados"
                tbaPrincipal.Buttons(6).ToolTipText = "Imprimir Tarjetón de empleados"
                fraFolio.Visible = False
                fraTodo.Visible = True
            Case 6
                Me.Text = "Sistema  de  Nomina  -  Contratos"
                strPathDocNomDes = mPathDocs & "Contratos"
                strPathDocNomFue = strPF & strDirSie & "\Nomina\Contratos"
                tbaPrincipal.Buttons(6).ToolTipText = "Exhibir conttato de trabajo del empleado seleccionado"
                fraFolio.Visible = False
                fraTodo.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Button 2 resets the filters, button 4 returns the selected employee key and closes the form,
    ''' and button 6 runs the mode-specific document or report action and then records it in the
    ''' security log.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim bolMarcado As Boolean = True
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                ' With bload already False here, each control that Inicializar_filtros changes
                ' fires its own handler, so the grid may be refreshed several times before the
                ' final Procesa_grid.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                Try
                    ' Asigna_campos puts the selected key into modClaveRep before the close, which
                    ' is how the caller receives the choice. If no row is current, the exception
                    ' is shown and the form stays open.
                    Asigna_campos()
                    Me.Close()
                Catch excepcion As Exception
                    MessageBox.Show(excepcion.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 6
                ' Exhibir documento de empleados desde Word
                Select Case mBan
                    Case 0, 1, 6    ' Historial, Curriculum y contrato de trabajo

                        ' Without a current row there is no employee to name the document after,
                        ' so the action stops before anything is logged.
                        If Me.grdGpo.CurrentRowIndex = -1 Then Exit Sub
                        strEmp = davGpo(Me.grdGpo.CurrentRowIndex)("aEmp").ToString.Trim
                        strNomEmp = davGpo(Me.grdGpo.CurrentRowIndex)("aNemp").ToString.Trim
                        Select Case mBan
                            Case 0
                                strRep = "Historial" & strEmp & mDocExt
                            Case 1
                                strRep = "Curriculum" & strEmp & mDocExt
                            Case 6
                                strRep = "Contrato" & strEmp & mDocExt
                        End Select
                        ' Dir returns an empty string when the file is missing. In that case a
                        ' blank template whose key part is 00000 is copied under the employee's
                        ' name, so the editor always opens a file named for that employee.
                        If Dir(strPathDocNomDes & "\" & strRep) = "" Then
                            Select Case mBan
                                Case 0
                                    MessageBox.Show("No existe... Se abre nuevo historial " & strEmp, "Nuevo Historial", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Try
                                        FileCopy(strPathDocNomFue & "\Historial00000" & mDocExt, strPathDocNomDes & "\" & strRep)
                                    Catch exc As Exception
                                        MessageBox.Show("No existe el documento Historial " & strEmp & mDocExt, "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End Try
                                Case 1
                                    MessageBox.Show("No existe... Se abre nuevo curriculum vitae " & strEmp, "Nuevo Curriculum Vitae", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Try
                                        FileCopy(strPathDocNomFue & "\Curriculum00000" & mDocExt, strPathDocNomDes & "\" & strRep)
                                    Catch exc As Exception
                                        ' Inside this branch mBan is 1, so only the Curriculum
                                        ' message of this inner Select can appear.
                                        Select Case mBan
                                            Case 0
                                                MessageBox.Show("No existe el documento Historial" & strEmp & mDocExt, "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                            Case 1
                                                MessageBox.Show("No existe el documento Curriculum " & strEmp & mDocExt, "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        End Select

                                    End Try
                                Case 6
                                    MessageBox.Show("No existe... Se abre nuevo contrato de trabajo " & strEmp, "Nuevo Contrato de Trabajo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Try
                                        FileCopy(strPathDocNomFue & "\Contrato00000" & mDocExt, strPathDocNomDes & "\" & strRep)
                                    Catch exc As Exception
                                        MessageBox.Show("No existe el documento Contrato de Trabajo " & strEmp & mDocExt, "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End Try
                            End Select
                        End If
                        Try
                            proLoc = New Process
                            ' An empty mPathWord falls back to WordPad in the utilities folder.
                            ' Otherwise mPathWord is placed directly between the Program Files
                            ' folder and WinWord.exe, so it must carry its own leading and
                            ' trailing backslashes.
                            If Len(mPathWord.Trim) = 0 Then
                                proLoc.StartInfo.FileName = strPF & strDirUti & "\WordPad.exe"
                            Else
                                proLoc.StartInfo.FileName = strPF & mPathWord.Trim & "WinWord.exe"
                            End If
                            proLoc.StartInfo.Arguments = strPathDocNomDes & "\" & strRep
                            proLoc.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
                            proLoc.Start()
                            ' The form waits for the editor to close, so the security log below is
                            ' written only after the user finishes editing.
                            proLoc.WaitForExit()
                            proLoc.Close()
                        Catch ExcepcionPath As Exception
                            MessageBox.Show(ExcepcionPath.Message & Chr(13) & "Verifique en parámetros el Path de Word.")
                        End Try

                    Case 2 'Credenciales

                        ' With chkTod unchecked, davGpo is narrowed to the selected employee only.
                        ' PreparaStr quotes the key, so the filter compares it as text.
                        strCveEmp = davGpo(Me.grdGpo.CurrentRowIndex)("aEmp").ToString.Trim
                        strNomEmp = davGpo(Me.grdGpo.CurrentRowIndex)("aNemp").ToString.Trim
                        If chkTod.Checked = True Then
                        Else
                            strFiltro = "(aEmp = " & PreparaStr(strCveEmp) & ")"
                            davGpo.RowFilter = strFiltro
                        End If
                        Select Case cmbTipSol.SelectedIndex
                            Case 0
                                mRep = 0
                            Case 1
                                mRep = 1
                                modCveVac = "14"   'Vacaciones (lo fijan también los formularios de conceptos y de cálculo)
                                ' The vacation table is loaded once, before the loop. Each
                                ' Calcular_DiasVac call then only scans it in memory.
                                Cargar_TabVac()
                                ' cnnBDNom stays open for the whole loop because Calcular_DiasVac
                                ' runs its two SUM queries on this connection.
                                cnnBDNom.ConnectionString = modstrcnnBDNom
                                cnnBDNom.Open()
                                ' The loop runs over the visible rows of davGpo, so after the
                                ' single-employee filter only one employee is calculated. Each
                                ' pass leaves aVac and aAnt in that row for the vacation-request
                                ' report.
                                For intI = 0 To davGpo.Count - 1
                                    Try
                                        strClave = davGpo(intI)("aEmp")
                                    Catch x As Exception
                                        strClave = ""
                                    End Try
                                    Try
                                        mDatFecIng = davGpo(intI)("aFecIng")
                                    Catch x As Exception
                                        ' A missing or invalid hire date becomes today, which
                                        ' gives 0 years of seniority and looks up the table row
                                        ' with key 00.
                                        mDatFecIng = Today()
                                    End Try
                                    Calcular_DiasVac()
                                Next intI
                                cnnBDNom.Close()
                                cnnBDNom.Dispose()
                        End Select
                        ' Report 57 serves both credentials and vacation requests; mRep, set above
                        ' from cmbTipSol, tells them apart.
                        modRep = 57
                        modDataView = davGpo
                        frmImp.ShowDialog()
                        ' After a single-employee print the grid is rebuilt from the database and
                        ' the current filters are reapplied. This also drops the filter on one key
                        ' and the aVac and aAnt values just computed.
                        If chkTod.Checked = True Then
                        Else
                            Exhibe_grid()
                            carga_Vista()
                            If bload = False Then
                                Procesa_grid()
                            End If
                        End If

                    Case 3 'Tarjetas de tiempo

                        ' Select Case on the Boolean chk2.Checked: Case 0 matches False (one card
                        ' per grid row) and Case bolMarcado, which is True, matches the paired
                        ' layout.
                        Select Case chk2.Checked
                            Case 0

                                strCveEmp = davGpo(Me.grdGpo.CurrentRowIndex)("aEmp").ToString.Trim
                                strNomEmp = davGpo(Me.grdGpo.CurrentRowIndex)("aNemp").ToString.Trim
                                ' A folio is required because the report prints modFolio. Only the
                                ' error marker is set here; nothing is printed and nothing is
                                ' reset.
                                If Len(txtCve.Text) = 0 Then
                                    Beep()
                                    ErrorProv.SetError(txtCve, "Debe indicar un número de folio")
                                    txtCve.Focus()
                                Else
                                    If chkTod.Checked = True Then
                                    Else
                                        strFiltro = "(aEmp = " & PreparaStr(strCveEmp) & ")"
                                        davGpo.RowFilter = strFiltro
                                    End If
                                    modFolio = txtCve.Text.Trim
                                    ' strDesc is the description that Leer_Nomina read for the
                                    ' typed folio. mTarTie 0 asks for one card per row of davGpo.
                                    modDes = strDesc
                                    modRep = 58
                                    mTarTie = 0
                                    modDataView = davGpo
                                    frmImp.ShowDialog()
                                    If chkTod.Checked = True Then
                                    Else
                                        Exhibe_grid()
                                        carga_Vista()
                                        Procesa_grid()
                                    End If
                                End If

                            Case (bolMarcado)

                                If Len(txtCve.Text) = 0 Then
                                    Beep()
                                    ErrorProv.SetError(txtCve, "Debe indicar un número de folio")
                                    txtCve.Focus()
                                Else
                                    ' Loads vwTarTiem2 into davCdx so that the added pair rows
                                    ' have the aEmp1..aNomDep2 columns to write into.
                                    Exhibe_Vista()
                                    ' Pasar los pares de datos a la vista que genera el reporte
                                    intI = 0
                                    Cursor.Current = Cursors.WaitCursor
                                    ' Visible employees are taken two at a time. With 5 rows the
                                    ' pairs are (0,1), (2,3) and (4, blank), so 3 rows are added
                                    ' to davCdx.
                                    Do While intI <= davGpo.Count - 1
                                        ' Moving CurrentRowIndex fires grdGpo_Click, which
                                        ' highlights the row; UnSelect removes the highlight again
                                        ' while the loop walks the grid.
                                        grdGpo.CurrentRowIndex = intI
                                        grdGpo.UnSelect(Me.grdGpo.CurrentRowIndex)
                                        strEmp1 = "" : strNomEmp1 = "" : strPue1 = "" : strNomPue1 = "" : strDep1 = "" : strNomDep1 = ""
                                        strEmp2 = "" : strNomEmp2 = "" : strPue2 = "" : strNomPue2 = "" : strDep2 = "" : strNomDep2 = ""
                                        ' Buscar datos del primer empleado
                                        Try
                                            strEmp1 = davGpo(grdGpo.CurrentRowIndex)("aEmp").ToString.Trim
                                        Catch excepcion As Exception
                                            strEmp1 = ""
                                        End Try
                                        Try
                                            strNomEmp1 = davGpo(grdGpo.CurrentRowIndex)("aNemp").ToString.Trim
                                        Catch excepcion As Exception
                                            strNomEmp1 = ""
                                        End Try
                                        Try
                                            strPue1 = davGpo(grdGpo.CurrentRowIndex)("aPue").ToString.Trim
                                        Catch excepcion As Exception
                                            strPue1 = ""
                                        End Try
                                        Try
                                            strNomPue1 = davGpo(grdGpo.CurrentRowIndex)("aDpue").ToString.Trim
                                        Catch excepcion As Exception
                                            strNomPue1 = ""
                                        End Try
                                        Try
                                            strDep1 = davGpo(grdGpo.CurrentRowIndex)("aDep").ToString.Trim
                                        Catch excepcion As Exception
                                            strDep1 = ""
                                        End Try
                                        Try
                                            strNomDep1 = davGpo(grdGpo.CurrentRowIndex)("aDdep").ToString.Trim
                                        Catch excepcion As Exception
                                            strNomDep1 = ""
                                        End Try
                                        ' Buscar datos del siguiente empleado
                                        If intI < davGpo.Count - 1 Then
                                            intI = intI + 1
                                            grdGpo.CurrentRowIndex = intI
                                            grdGpo.UnSelect(Me.grdGpo.CurrentRowIndex)
                                            Try
                                                strEmp2 = davGpo(grdGpo.CurrentRowIndex)("aEmp").ToString.Trim
                                            Catch excepcion As Exception
                                                strEmp2 = ""
                                            End Try
                                            Try
                                                strNomEmp2 = davGpo(grdGpo.CurrentRowIndex)("aNemp").ToString.Trim
                                            Catch excepcion As Exception
                                                strNomEmp2 = ""
                                            End Try
                                            Try
                                                strPue2 = davGpo(grdGpo.CurrentRowIndex)("aPue").ToString.Trim
                                            Catch excepcion As Exception
                                                strPue2 = ""
                                            End Try
                                            Try
                                                strNomPue2 = davGpo(grdGpo.CurrentRowIndex)("aDpue").ToString.Trim
                                            Catch excepcion As Exception
                                                strNomPue2 = ""
                                            End Try
                                            Try
                                                strDep2 = davGpo(grdGpo.CurrentRowIndex)("aDep").ToString.Trim
                                            Catch excepcion As Exception
                                                strDep2 = ""
                                            End Try
                                            Try
                                                strNomDep2 = davGpo(grdGpo.CurrentRowIndex)("aDdep").ToString.Trim
                                            Catch excepcion As Exception
                                                strNomDep2 = ""
                                            End Try
                                        End If
                                        ' Registrar empleados para exhibir en la vista
                                        Registrar_EnGrid()
                                        ' intI has already moved onto the second employee when one
                                        ' exists, so this step skips past it to the start of the
                                        ' next pair.
                                        intI = intI + 1
                                    Loop
                                    ' The first row of davCdx, one loaded by Exhibe_Vista rather
                                    ' than one added by the loop, is removed before davCdx is
                                    ' passed to the report.
                                    If davCdx.Count > 0 Then
                                        davCdx.Delete(0)
                                    End If
                                    modDes = strDesc
                                    modRep = 58
                                    ' mTarTie 1 tells the report that each row of davCdx holds two
                                    ' employees.
                                    mTarTie = 1
                                    modDataView = davCdx
                                    frmImp.ShowDialog()
                                    If Me.grdGpo.CurrentRowIndex <> -1 Then
                                        Me.grdGpo.CurrentRowIndex = 0
                                        Me.grdGpo.Select(0)
                                    End If
                                    Beep()
                                End If
                        End Select
                    Case 4 ' Etiquestas tarjeta de tiempo

                        ' Labels follow the same rules as the single time cards: a folio is
                        ' required, and unless chkTod is checked only the selected employee is
                        ' printed.
                        strCveEmp = davGpo(Me.grdGpo.CurrentRowIndex)("aEmp").ToString.Trim
                        strNomEmp = davGpo(Me.grdGpo.CurrentRowIndex)("aNemp").ToString.Trim
                        If Len(txtCve.Text) = 0 Then
                            Beep()
                            ErrorProv.SetError(txtCve, "Debe indicar un número de folio")
                            txtCve.Focus()
                        Else
                            If chkTod.Checked = True Then
                            Else
                                strFiltro = "(aEmp = " & PreparaStr(strCveEmp) & ")"
                                davGpo.RowFilter = strFiltro
                            End If
                            modFolio = txtCve.Text.Trim
                            modDes = strDesc
                            modRep = 59
                            modDataView = davGpo
                            frmImp.ShowDialog()
                            If chkTod.Checked = True Then
                            Else
                                Exhibe_grid()
                                carga_Vista()
                                Procesa_grid()
                            End If
                        End If

                    Case 5  'Tarjetón

                        ' Tarjetones need no folio; modFolio is passed as typed, even when it is
                        ' empty.
                        strCveEmp = davGpo(Me.grdGpo.CurrentRowIndex)("aEmp").ToString.Trim
                        strNomEmp = davGpo(Me.grdGpo.CurrentRowIndex)("aNemp").ToString.Trim
                        If chkTod.Checked = True Then
                        Else
                            strFiltro = "(aEmp = " & PreparaStr(strCveEmp) & ")"
                            davGpo.RowFilter = strFiltro
                        End If
                        modFolio = txtCve.Text.Trim
                        modDes = strDesc
                        modRep = 60
                        modDataView = davGpo
                        frmImp.ShowDialog()
                        If chkTod.Checked = True Then
                        Else
                            Exhibe_grid()
                            carga_Vista()
                            Procesa_grid()
                        End If
                End Select
                ' Registrar en bitácora de seguridad    
                strTipo = "M"
                ' When all employees were processed, the log entry names nobody; the activity text
                ' then holds only the document or report type.
                If chkTod.Checked = True Then
                    strEmp = ""
                    strNomEmp = ""
                End If
                ' Document modes log as M with strEmp, which the document branch set; report modes
                ' switch strTipo to R and use strCveEmp.
                Select Case mBan
                    Case 0
                        If chkTod.Checked = True Then
                            strActividad = "Modificación: Historial "
                        Else
                            strActividad = "Modificación: Historial " & strEmp & " " & strNomEmp.Trim
                        End If
                    Case 1
                        If chkTod.Checked = True Then
                            strActividad = "Modificación: Curriculum Vitae "
                        Else
                            strActividad = "Modificación: Curriculum Vitae " & strEmp & " " & strNomEmp.Trim
                        End If
                    Case 2
                        strTipo = "R"
                        If chkTod.Checked = True Then
                            strActividad = "Reporte: Credencial "
                        Else
                            strActividad = "Reporte: Credencial " & strCveEmp & " " & strNomEmp.Trim
                        End If
                    Case 3
                        strTipo = "R"
                        If chkTod.Checked = True Then
                            strActividad = "Reporte: Tarjetas de tiempo "
                        Else
                            strActividad = "Reporte: Tarjetas de tiempo " & strCveEmp & " " & strNomEmp.Trim
                        End If
                    Case 4
                        strTipo = "R"
                        If chkTod.Checked = True Then
                            strActividad = "Reporte: Etiquetas para tarjeta de tiempo "
                        Else
                            strActividad = "Reporte: Etiquetas para tarjeta de tiempo " & strCveEmp & " " & strNomEmp.Trim
                        End If
                    Case 5
                        strTipo = "R"
                        If chkTod.Checked = True Then
                            strActividad = "Reporte: Tarjetones "
                        Else
                            strActividad = "Reporte: Tarjetones " & strCveEmp & " " & strNomEmp.Trim
                        End If
                    Case 6
                        If chkTod.Checked = True Then
                            strActividad = "Modificación: Contrato de trabajo "
                        Else
                            strActividad = "Modificación: Contrato de trabajo " & strEmp & " " & strNomEmp.Trim
                        End If
                End Select
                Registra_seguridad()

        End Select
    End Sub

    ''' <summary>
    ''' Appends one pair row to davCdx from the twelve pair buffers. A failure, for example when the
    ''' view lacks one of these columns, is only shown in a message box, and the pairing loop goes
    ''' on.
    ''' </summary>
    Private Sub Registrar_EnGrid()
        Try
            Dim dRengR As DataRowView = davCdx.AddNew
            dRengR.BeginEdit()
            dRengR("aEmp1") = strEmp1
            dRengR("aNomEmp1") = strNomEmp1
            dRengR("aPue1") = strPue1
            dRengR("aNomPue1") = strNomPue1
            dRengR("aDep1") = strDep1
            dRengR("aNomDep1") = strNomDep1
            dRengR("aEmp2") = strEmp2
            dRengR("aNomEmp2") = strNomEmp2
            dRengR("aPue2") = strPue2
            dRengR("aNomPue2") = strNomPue2
            dRengR("aDep2") = strDep2
            dRengR("aNomDep2") = strNomDep2
            dRengR.EndEdit()
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Once the typed folio reaches MaxLength, it is left-padded with zeros to 8 characters and
    ''' looked up. A valid folio either marks and filters the employees of that prenómina (when
    ''' chkFil is checked) or only refreshes the grid.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bload Then Exit Sub
        If Len(txtCve.Text) = txtCve.MaxLength Then
            ' Example: if 6 digits were the limit, 123456 would become 00123456. Setting Text here
            ' fires this handler again with the new length.
            txtCve.Text = StrDup(8 - Len(txtCve.Text), "0") & txtCve.Text
            modClaveNom = txtCve.Text.Trim
            strFolNom = modClaveNom
            Leer_Nomina()
            If bolExisteFol = False Then
                Beep()
                ErrorProv.SetError(txtCve, "No existe el folio de prenómina")
                txtCve.Focus()
            Else
                If chkFil.Checked = True Then
                    If txtCve.Text <> "" Then
                        Filtrar_Prenomina()
                    End If
                Else
                    Procesa_grid()
                End If
                txtNombre.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down zero-pads a non-empty folio to 8 digits, for example 42 becomes 00000042. The
    ''' changed text then goes through txtCve_TextChanged.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Under Option Strict Off the length is used as a Boolean: any non-zero length is
            ' True.
            If Len(txtCve.Text) Then
                txtCve.Text = StrDup(8 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they do not act on the form. Only digits and control
    ''' keys such as Backspace reach the box.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the payroll lookup with modTipNom 0. A folio chosen there comes back in modClaveNom
    ''' and is put into txtCve, which triggers the folio validation.
    ''' </summary>
    Private Sub mnuConNom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConNom.Click
        Cursor.Current = Cursors.WaitCursor
        modTipNom = 0
        Dim frmNOm As New frmNom_ConsultarNominas
        frmNOm.ShowDialog()
        If modClaveNom = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modClaveNom
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bload Then Exit Sub
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Handles both clicks and cell moves so that the whole current row stays highlighted.
    ''' </summary>
    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.Select(Me.grdGpo.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Double-click returns the row's key through Asigna_campos and closes, like toolbar button 4.
    ''' </summary>
    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        If grdGpo.CurrentRowIndex = -1 Then Exit Sub
        Asigna_campos()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the RowFilter, rebinds the grid, moves to the first visible row when any row is
    ''' current, and shows the visible count.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdGpo.DataSource = davGpo
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.CurrentRowIndex = 0
            grdGpo.Select(0)
        End If
        lblReg.Text = davGpo.Count.ToString
    End Sub

    ''' <summary>
    ''' Checks that the folio in modClaveNom exists in NomPno, on its own connection. On success it
    ''' sets bolExisteFol and takes the description from the seventh column of SELECT *, so it
    ''' depends on that table's column order.
    ''' </summary>
    Private Sub Leer_Nomina()
        mintFolNom = 0
        Try
            bolExisteFol = False
            cnnBDNomFol.ConnectionString = modstrcnnBDNom
            cnnBDNomFol.Open()
            strFol = "SELECT * FROM NomPno WHERE NomPno_Fol = @Fol"
            cmdFol = New SqlCommand(strFol, cnnBDNomFol)
            cmdFol.Parameters.AddWithValue("@Fol", PreparaPar(modClaveNom))
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDNomFol)
            darFol = cmdFol.ExecuteReader()
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        ' A NULL or non-text description column throws in GetString and becomes an
                        ' empty description.
                        strDesc = darFol.GetString(6).Trim
                    Catch excepcion As Exception
                        strDesc = ""
                    End Try
                    bolExisteFol = True
                End If
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            If darFol IsNot Nothing Then darFol.Close()
            cnnBDNomFol.Close()
            cnnBDNomFol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolExisteFol when strCveEmp has a NomNom row for the folio typed in txtCve. It uses
    ''' cnnBDNomFol without opening it, so the caller must open that connection first, as
    ''' Filtrar_Prenomina does.
    ''' </summary>
    Private Sub Verificar_FolioNom()
        Try
            bolExisteFol = False
            strFol = "SELECT * FROM NomNom WHERE NomNom_FolNom = @Fol AND NomNom_Emp = @Emp"
            cmdFol = New SqlCommand(strFol, cnnBDNomFol)
            cmdFol.Parameters.AddWithValue("@Fol", PreparaPar(txtCve.Text))
            cmdFol.Parameters.AddWithValue("@Emp", PreparaPar(strCveEmp))
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDNomFol)
            darFol = cmdFol.ExecuteReader()
            If darFol.HasRows Then
                If darFol.Read Then
                    bolExisteFol = True
                End If
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            darFol.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Combines up to three conditions with AND: name prefix, status (cmbTipo index 2 means no
    ''' status filter) and hire month (cmbMes index 0 means any month). For example, "Ga", index 0
    ''' and index 3 give (aNemp LIKE 'Ga*') AND (aBaj = '0') AND (aMes = '3').
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFilNombre = "(aNemp LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilTipo = "(aBaj = " & PreparaStr(cmbTipo.SelectedIndex.ToString) & ")"
        strFilMes = "(aMes = " & PreparaStr(cmbMes.SelectedIndex.ToString) & ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If cmbTipo.SelectedIndex <> 2 Then
            If strFiltro = "" Then
                strFiltro = strFilTipo
            Else
                strFiltro = strFiltro & " AND " & strFilTipo
            End If
        End If
        If cmbMes.SelectedIndex <> 0 Then
            If strFiltro = "" Then
                strFiltro = strFilMes
            Else
                strFiltro = strFiltro & " AND " & strFilMes
            End If
        End If
        davGpo.RowFilter = strFiltro
        ' The filter is also published in modStrFiltro for use outside this form.
        modStrFiltro = strFiltro
    End Sub

    ''' <summary>
    ''' Locks the grid and the reset and select buttons together.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdGpo.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    ''' <summary>
    ''' The trimmed key of the current grid row becomes modClaveRep, the value returned to the
    ''' caller.
    ''' </summary>
    Private Sub Asigna_campos()
        modClaveRep = davGpo(grdGpo.CurrentRowIndex)("aEmp").ToString.Trim
        strEmp = modClaveRep
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdGpo, "Click en registro para seleccionar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Reloads every employee from the database into a new DataSet and makes davGpo that table's
    ''' default view. This replaces any previous filter and any in-memory values such as names,
    ''' photos and vacation days.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' aNemp, aDtipSan, aFil, aJpg, aVac and aAnt are placeholders that later code fills in
            ' memory. The INNER JOINs keep only employees whose class, department, position, group
            ' and city keys all match a row; aMes is the hire month that the month filter uses.
            strGpo = "SELECT NomEmp.NomEmp_Cve AS aEmp, NomEmp.NomEmp_Rfc AS aRfc, " & _
                     "'-' AS aNemp, NomEmp.NomEmp_FecNac AS aFecNac, NomEmp.NomEmp_FecIng AS aFecIng, " & _
                     "NomEmp.NomEmp_ClaCon AS aCla, NomCla.NomCla_Des AS aDcla, NomEmp.NomEmp_Dep AS aDep, " & _
                     "NomDep.NomDep_Des AS aDdep, NomEmp.NomEmp_Pue AS aPue, NomPue.NomPue_Des AS aDpue, " & _
                     "NomEmp.NomEmp_Gpo AS aGpo, NomGpo.NomGpo_Des AS aDgpo, NomEmp.NomEmp_Dom AS aDom, " & _
                     "NomEmp.NomEmp_Col AS aCol, NomEmp.NomEmp_Ciu AS aCiu, NomCiu.NomCiu_Ciu AS aDciu, " & _
                     "NomCiu.NomCiu_Edo AS aDedo, NomEmp.NomEmp_Cp AS aCp, NomEmp.NomEmp_CmbImg AS aImg, " & _
                     "NomEmp.NomEmp_Tel AS aTel, NomEmp.NomEmp_Imss AS aImss, NomEmp.NomEmp_Curp AS aCurp, " & _
                     "NomPue.NomPue_Sue AS aSueDia, NomEmp.NomEmp_SueInt AS aSueInt, " & _
                     "NomEmp.NomEmp_TipSan AS aTipSan, '-' AS aDtipSan, NomEmp.NomEmp_CasEme AS aCasEme, " & _
                     "NomEmp.NomEmp_TelEme AS aTelEme, CAST('' AS Image) AS aJpg, " & _
                     "NomEmp.NomEmp_StaBaj AS aBaj, '-' AS aFil, MONTH(NomEmp.NomEmp_FecIng) AS aMes, " & _
                     "0 AS aVac, 0 AS aAnt " & _
                     "FROM    NomEmp INNER JOIN NomCla ON NomEmp.NomEmp_ClaCon = NomCla.NomCla_Cve " & _
                     "INNER JOIN NomDep ON NomEmp.NomEmp_Dep = NomDep.NomDep_Cve INNER JOIN NomPue ON " & _
                     "NomEmp.NomEmp_Pue = NomPue.NomPue_Cve INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = " & _
                     "NomGpo.NomGpo_Cve INNER JOIN NomCiu ON NomEmp.NomEmp_Ciu = NomCiu.NomCiu_Cve"
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNom)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "tabGpo")
            datGpo = dasGpo.Tables("tabGpo")
            If dasGpo Is Nothing Then
            Else
                davGpo = New DataView
                davGpo = dasGpo.Tables("tabGpo").DefaultView
                grdGpo.DataSource = davGpo
                If grdGpo.CurrentRowIndex <> -1 Then
                    grdGpo.CurrentRowIndex = 0
                    grdGpo.Select(0)
                End If
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' The count is read after the Finally block, so it also reflects the previous view if the
        ' load failed.
        lblReg.Text = davGpo.Count.ToString
    End Sub

    ''' <summary>
    ''' Loads the time-card pair layout from vwTarTiem2 into davCdx and grdCdx. Any rows already
    ''' held in the DataSet are cleared first.
    ''' </summary>
    Private Sub Exhibe_Vista()
        Try
            dasCdx.Clear()
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            strCdx = "SELECT * FROM vwTarTiem2 "
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNomCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If dasCdx Is Nothing Then
            Else
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Completes each loaded employee row. It reads the name parts through Leer_Emp, builds the
    ''' full name, translates the blood-type code and attaches the photo, all on one open
    ''' cnnBDNomEmp.
    ''' </summary>
    private sub carga_Vista()
        If davGpo.Count > 0 then
        intMax = davGpo.Count
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open() 
        For intI = 0 To davGpo.Count - 1
            Try
                ' Rows are taken from the table by position. Every call follows Exhibe_grid, whose
                ' new default view has no filter, so davGpo.Count matches the table's row count.
                dr1 = dasGpo.Tables("tabGpo").Rows(intI)
                Try
                    strClave = dr1("aEmp")
                    Leer_Emp()
                    Try
                        ' The first character of modVecNom picks the name order: "1" gives
                        ' surnames first (Pat Mat Nom); anything else gives the given name first
                        ' (Nom Pat Mat).
                        If Mid(modVecNom, 1, 1) = "1" Then
                            strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
                        Else
                            strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
                        End If
                    Catch exc As Exception
                        strNomCom = ""
                    End Try
                    dr1("aNemp") = strNomCom.Trim
                    ' Codes 0 to 7 map to the eight ABO and Rh labels. Any other code leaves the
                    ' '-' placeholder.
                    strTipSan = dr1("aTipSan")
                    Select Case strTipSan
                        Case "0"
                            dr1("aDtipSan") = "A RH-"
                        Case "1"
                            dr1("aDtipSan") = "A RH+"
                        Case "2"
                            dr1("aDtipSan") = "B RH-"
                        Case "3"
                            dr1("aDtipSan") = "B RH+"
                        Case "4"
                            dr1("aDtipSan") = "AB RH-"
                        Case "5"
                            dr1("aDtipSan") = "AB RH+"
                        Case "6"
                            dr1("aDtipSan") = "O RH-"
                        Case "7"
                            dr1("aDtipSan") = "O RH+"
                    End Select
                    ' A failure anywhere in this row, such as a NULL image name, is silently
                    ' skipped; the remaining fields of that row keep their placeholders.
                    strNomImg = dr1("aImg")
                    Cargar_Imagen()
                Catch excepcion As Exception
                End Try
            Catch Exc As Exception
                MessageBox.Show(Exc.Message)
            End Try
        Next intI
        cnnBDNomEmp.Close() 
        cnnBDNomEmp.Dispose()
        end if
    end sub

    ''' <summary>
    ''' Reads the employee's photo file, or a fixed default image when it is missing, and stores the
    ''' bytes in dr1's aJpg column. Read errors are ignored and the column stays empty.
    ''' </summary>
    Private Sub Cargar_Imagen()
        Try
            If System.IO.File.Exists(modPathEmpleados & strNomImg) Then
                fs = New System.IO.FileStream(modPathEmpleados & strNomImg, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Else
                fs = New System.IO.FileStream("C:\NortesoftDocs\Imag\nortesoft1x.png", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            End If
            br = New System.IO.BinaryReader(fs)
            ' The array is replaced at once by ReadBytes, which returns exactly the bytes read.
            Dim foto(fs.Length) As Byte
            foto = br.ReadBytes(CType(fs.Length, Integer))
            dr1("aJpg") = foto
        Catch excepcion As Exception

        Finally
            br.Close()
            fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the name parts and hire date for strClave on the already open cnnBDNomEmp. Fields
    ''' are read by position in SELECT *: given name 3, paternal 4, maternal 5, hire date 36. strEmp
    ''' is reused to hold the query text, so its earlier value is overwritten.
    ''' </summary>
    private sub Leer_Emp()
        Try
            bolExisteEmp = false
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"
            cmdEmp = new SqlCommand(strEmp, cnnBDNomEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", PreparaPar(strClave))
            dapEmp.SelectCommand = new SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()
            if darEmp.HasRows then
                if darEmp.Read then
                    Try
                        strNom = darEmp.GetString(3).Trim
                    Catch exc As Exception
                        strNom = ""
                    End Try
                    Try
                        strPat = darEmp.GetString(4).Trim
                    Catch exc As Exception
                        strPat = ""
                    End Try
                    Try
                        strMat = darEmp.GetString(5).Trim
                    Catch exc As Exception
                        strMat = ""
                    End Try
                    Try
                        ' mDatFecIng is set here as well, and it falls back to today when the
                        ' column is NULL.
                        mDatFecIng = darEmp.GetDateTime(36)
                    Catch exc As Exception
                        mDatFecIng = Today.Date
                    End Try
                    bolExisteEmp = true
                end if
            end if
        Catch Exc As Exception
            MessageBox.Show(Exc.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' cmbTipo passes through index 2 before settling on 0, so its change handler fires even when
    ''' the value was already 0. Clearing chkFil may also fire chkFil_CheckedChanged, which
    ''' refreshes the grid whatever bload is.
    ''' </summary>
    Private Sub Inicializar_filtros()
        chkFil.Checked = False
        txtCve.Text = ""
        txtNombre.Text = ""
        cmbTipo.SelectedIndex = 2
        chkTod.Checked = False
        cmbTipo.SelectedIndex = 0
        cmbMes.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Builds a quoted text literal for RowFilter strings. A blank value becomes the bare word
    ''' NULL, and apostrophes are doubled, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    private function PreparaStr( strValor as string ) as string
        if strValor.Trim = "" then return "NULL"
        strValor = Replace(strValor, "'", "''")
        return "'" & strValor.Trim & "'"
    end function

    ''' <summary>
    ''' Parameter value for SqlCommand: blank input is sent as DBNull, anything else trimmed.
    ''' </summary>
    Private Function PreparaPar(ByVal strValor As String) As Object
        If strValor.Trim = "" Then Return DBNull.Value
        Return strValor.Trim
    End Function

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        If bload Then Exit Sub
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Only the time-card mode offers the paired layout, and only when all employees are printed.
    ''' Any toggle resets chk2 to one card per row.
    ''' </summary>
    Private Sub chkTod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTod.CheckedChanged
        If mBan <> 3 Then Exit Sub
        If chkTod.Checked = True Then
            fra2.Visible = True
            chk2.Checked = False
        Else
            fra2.Visible = False
            chk2.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the normal filters first, then marks each visible employee's aFil with 1 or 0
    ''' according to whether they appear in the typed payroll folio. Finally it adds aFil = '1' to
    ''' the filter, so only those employees stay visible.
    ''' </summary>
    Private Sub Filtrar_Prenomina()
        Procesa_grid()
        cnnBDNomFol.ConnectionString = modstrcnnBDNom
        cnnBDNomFol.Open()
        ' Changing aFil does not drop rows during this loop, because the filter does not mention
        ' aFil until after both loops.
        For intI = 0 To davGpo.Count - 1
            grdGpo.UnSelect(intI)
            grdGpo.CurrentRowIndex = intI
            strCveEmp = davGpo(grdGpo.CurrentRowIndex)("aEmp")
            strNomEmp = davGpo(grdGpo.CurrentRowIndex)("aNemp")
            Verificar_FolioNom()
            If bolExisteFol Then
                davGpo(grdGpo.CurrentRowIndex)("aFil") = "1"
            Else
                davGpo(grdGpo.CurrentRowIndex)("aFil") = "0"
            End If
        Next
        For intI = 0 To davGpo.Count - 1
            grdGpo.UnSelect(intI)
            grdGpo.CurrentRowIndex = intI
        Next
        If strFiltro = "" Then
            ' strFiltro still holds the conditions that Procesa_grid just built, so the folio
            ' condition is ANDed onto them; modStrFiltro keeps only the base conditions.
            strFiltro = "(aFil = " & PreparaStr("1") & ")"
        Else
            strFiltro = strFiltro & " AND (aFil = " & PreparaStr("1") & ")"
        End If
        davGpo.RowFilter = strFiltro
        grdGpo.DataSource = davGpo
        lblReg.Text = davGpo.Count.ToString
        cnnBDNomFol.Close()
        cnnBDNomFol.Dispose()
        ErrorProv.SetError(txtCve, "")
    End Sub

    ''' <summary>
    ''' Checking the box filters by the typed folio when there is one. Unchecking it goes back to
    ''' the plain filters, which drops the aFil condition.
    ''' </summary>
    Private Sub chkFil_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFil.CheckedChanged
        If chkFil.Checked = True Then
            If txtCve.Text <> "" Then
                Filtrar_Prenomina()
            End If
        Else
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbTipSol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipSol.SelectedIndexChanged
        Select Case cmbTipSol.SelectedIndex
            Case 0
                tbaPrincipal.Buttons(6).ToolTipText = "Imprimir Credenciales de empleados"
            Case 1
                tbaPrincipal.Buttons(6).ToolTipText = "Imprimir solicitud de vacaciones empleados"
        End Select
    End Sub

    ''' <summary>
    ''' Computes the selected employee's seniority and remaining vacation days from mDatFecIng and
    ''' strClave, then writes them into davGpo row intI. It needs cnnBDNom open and davTabVac loaded
    ''' by Cargar_TabVac.
    ''' </summary>
    Private Sub Calcular_DiasVac()
        Try
            ' Whole years are the anniversaries already reached, so a year counts only from the
            ' actual anniversary date.
            decAntig = DateDiff(DateInterval.Year, mDatFecIng.Date, Today.Date)
            ' Example: hired in September nine calendar years ago, and today is in March. DateDiff
            ' gives 9, the ninth anniversary falls later this year, so 8 whole years count.
            If DateAdd(DateInterval.Year, decAntig, mDatFecIng.Date) > Today.Date Then decAntig = decAntig - 1
        Catch Exc As Exception
            decAntig = 0
        End Try
        Try
            decAntigMes = DateDiff(DateInterval.Month, mDatFecIng.Date, Today.Date)
        Catch Exc As Exception
            decAntigMes = 0
        End Try
        Try
            ' The printed seniority uses the same whole years as the vacation-day lookup.
            mAntig = CType(decAntig, Integer)
        Catch Exc As Exception
            mAntig = 0
        End Try
        ' The key is padded to two digits to match the table's aCve values, so 8 becomes "08" and
        ' 12 stays "12".
        strAntig = StrDup(2 - Len(decAntig.ToString.Trim), "0") & decAntig.ToString.Trim
        ' Adds up the quantities already recorded for this employee under the vacation concept
        ' modCveVac, counting only rows with type '0' and status '1'.
        strSum = "SELECT SUM(NomNom_Can) FROM NomNom WHERE NomNom_Emp = @Emp" & _
                 " AND NomNom_Tip = " & PreparaStr("0") & _
                 " AND NomNom_Pos = @Pos" & _
                 " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        cmdSum.Parameters.AddWithValue("@Emp", PreparaPar(strClave.Trim))
        cmdSum.Parameters.AddWithValue("@Pos", PreparaPar(modCveVac))
        Try
            ' With no matching rows SUM returns NULL; ExecuteScalar then returns DBNull, the
            ' conversion to Decimal throws, and the days taken become 0.
            decDiaPag = cmdSum.ExecuteScalar()
        Catch Exc As Exception
            decDiaPag = 0
        End Try
        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = @Emp" & _
                 " AND NomNom_Tip = " & PreparaStr("0") & _
                 " AND NomNom_Pos = @Pos" & _
                 " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        cmdSum.Parameters.AddWithValue("@Emp", PreparaPar(strClave.Trim))
        cmdSum.Parameters.AddWithValue("@Pos", PreparaPar(modCveVac))
        Try
            decImpPag = cmdSum.ExecuteScalar()
        Catch Exc As Exception
            decImpPag = 0
        End Try
        Leer_Vac()
        ' Remaining days are the table entitlement minus the days taken. For example, 12 entitled
        ' and 5 taken give 7; the value is rounded to an Integer for aVac.
        decDiaVac = decDiaVac - decDiaPag
        mVac = CType(decDiaVac, Integer)
        Try
            ' intI is the caller's loop field, so the values go into the same visible row whose
            ' hire date was read.
            davGpo(intI)("aVac") = mVac
        Catch Exc As Exception
        End Try
        Try
            davGpo(intI)("aAnt") = mAntig
        Catch Exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the whole vacation table, ordered by its seniority key, into davTabVac on its own
    ''' connection.
    ''' </summary>
    Private Sub Cargar_TabVac()
        Try
            cnnBDTabVac.ConnectionString = modstrcnnBDNom
            cnnBDTabVac.Open()
            strTabVac = "SELECT * FROM vwVac  ORDER BY aCve"
            dapTabVac.SelectCommand = New SqlCommand(strTabVac, cnnBDTabVac)
            dasTabVac = New DataSet
            dapTabVac.Fill(dasTabVac, "TabVac")
            datTabVac = dasTabVac.Tables("TabVac")
            If dasTabVac Is Nothing Then
            Else
                davTabVac = New DataView
                davTabVac = dasTabVac.Tables("TabVac").DefaultView
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message)
        Finally
            dapTabVac.Dispose()
            dasTabVac.Dispose()
            cnnBDTabVac.Close()
            cnnBDTabVac.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Finds the table row whose aCve equals strAntig and takes its vacation days and aguinaldo
    ''' days from it. With a non-empty table and no match the days are 0; with an empty table
    ''' decDiaVac is not reset and keeps its previous value.
    ''' </summary>
    Private Sub Leer_Vac()
        If davTabVac.Count > 0 Then
            decDiaVac = 0
            For intJ = 0 To davTabVac.Count - 1
                Try
                    dr2 = dasTabVac.Tables("TabVac").Rows(intJ)
                    If strAntig = dr2("aCve") Then
                        decDiaVac = CType(dr2("aVac"), Decimal)
                        decDiaAgu = CType(dr2("aAgu"), Decimal)
                        Exit For
                    End If
                Catch Exc As Exception
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Like the other filter controls, a month change refreshes the grid only after loading has
    ''' finished.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        If bload Then Exit Sub
        Procesa_grid()
    End Sub

End Class
