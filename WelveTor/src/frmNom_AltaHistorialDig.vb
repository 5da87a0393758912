Public Class frmNom_AltaHistorialDig
    '******************************************************************************************
    '*                          C O N S U L T A   E M P L E A D O
    '******************************************************************************************
    '--> Declaración de objetos
    Dim claExhibeLogo As New claseExhibeLogo        'Creación del objeto CLASE
    Dim frmImp As New frmNom_ImpReportes
    Dim cnnBDNom As New SqlClient.SqlConnection
    Dim cnnBDNomCdx As New SqlClient.SqlConnection
    Dim cnnBDNomFol As New SqlClient.SqlConnection
    Dim cnnBDNomEmp As New SqlClient.SqlConnection
    Dim cnnBDTabVac As New SqlClient.SqlConnection
    Dim dapTabVac As New SqlClient.SqlDataAdapter           'Dataadapter que se usa para recuperar partidas
    Dim dasTabVac As New DataSet                            'Tabla en memoria que almacena temporalmente las partidas 
    Dim cmdTabVac As New SqlClient.SqlCommand
    Dim strTabVac As String                                 'Cadena de Seleccion (System.String)
    Dim davTabVac As New DataView                           'Para barrido y ordenamiento de vistas de datos
    Dim datTabVac As New DataTable
    Dim dapGpo As New SqlClient.SqlDataAdapter           'Dataadapter que se usa para recuperar partidas
    Dim dasGpo As New DataSet                            'Tabla en memoria que almacena temporalmente las partidas
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim strGpo As String                                 'Cadena de Seleccion (System.String)
    Dim davGpo As New DataView                           'Para barrido y ordenamiento de vistas de datos
    Dim datGpo As New DataTable
    Dim strCdx As String                                 'Cadena de Seleccion (System.String)
    Dim dasCdx As New DataSet                            'Tabla en memoria que almacena temporalmente las partidas
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim davCdx As New DataView                           'Para barrido y ordenamiento de vistas de datos
    Dim darCdx As SqlClient.SqlDataReader
    Dim datCdx As New DataTable
    Dim dapCdx As New SqlClient.SqlDataAdapter           'Dataadapter que se usa para recuperar cuentas
    Dim dapFol As New SqlClient.SqlDataAdapter           'Dataadapter que se usa para recuperar partidas
    Dim cmdFol As New SqlClient.SqlCommand
    Dim darFol As SqlClient.SqlDataReader
    Dim dasFol As New DataSet                            'Tabla en memoria que almacena temporalmente las partidas 
    Dim strFol As String                                 'Cadena de Seleccion (System.String)
    Dim dapEmp As New SqlClient.SqlDataAdapter           'Dataadapter que se usa para recuperar partidas
    Dim dasEmp As New DataSet                            'Tabla en memoria que almacena temporalmente las partidas
    Dim cmdEmp As New SqlClient.SqlCommand
    Dim strEmp As String                                 'Cadena de Seleccion (System.String)
    Dim davEmp As New DataView                           'Para barrido y ordenamiento de vistas de datos
    Dim darEmp As SqlClient.SqlDataReader
    Dim datEmp As New DataTable
    Dim cmdSum As New SqlClient.SqlCommand
    Dim strSum As String
    Dim proLoc As New Process
    Dim claRegSeg As New claseRegistraSeguridad             'Creación del objeto CLASE

    Dim dr1, dr2 As DataRow   'variable de tipo DataRow representa fila de datos     Create a datarow object variable.   
    Dim bolExisteEmp As Boolean
    Dim bolExisteFol As Boolean
    Dim bload As Boolean = True
    Dim strDirSie As String = "\Programas Ejemplo"
    Dim strDirUti As String = "\Utilerias Ejemplo\Utilerias de Base de Datos SQL"
    Dim strRep As String        '--> Nombre del reporte a imprimir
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

    Dim intI As Integer
    Dim intJ As Integer
    Dim intE As Integer
    Dim intK As Integer

    Dim fs As System.IO.FileStream
    Dim br As System.IO.BinaryReader

    Dim decAntig As Decimal
    Dim decAntigMes As Decimal
    Dim decDiaPag As Decimal
    Dim decImpPag As Decimal
    Dim decDiaVac As Decimal
    Dim decDiaAgu As Decimal
    Dim strAntig As String

    Dim strTxt As String
    Dim strPdf As String
    Dim strPdf2 As String
    Dim opfExplorador As New OpenFileDialog
    Dim stmRuta As System.IO.Stream
    Dim proProc As New Process

    '--> Inicializaciones
    Private Sub frmNom_AltaHistorialDig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()          'Método para ejecutar la imagen del logo 
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        '----------> Obtiene ambiente de trabajo (32 o 64 bits)
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        ' processor_architecture reports the bitness of the running process, so AMD64 appears only
        ' for a 64-bit process. That case uses the x86 Program Files folder.
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        modClaveDep = ""
        ' bload suppresses the TextChanged and SelectedIndexChanged handlers while the filters are
        ' reset, so Procesa_grid does not run before the data is loaded.
        bload = True
        Inicializar_filtros()
        bload = False
        ' The order matters. Exhibe_grid fills dasGpo and davGpo, carga_Vista builds names into
        ' those rows, and Procesa_grid then filters on the built names.
        Exhibe_grid()
        carga_Vista()
        Procesa_grid()
        Tool_tips()           'Tool_tips asociados a objetos
        modStrSort = ""
        Me.txtNombre.Focus()
        ' This disables the return button at index 4, but a double-click on a row still returns
        ' the selection.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
        ' Selecting a document type up front means the document button always maps to a folder on
        ' first use.
        cmbOpc.SelectedIndex = 0
    End Sub


    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' These indexes count separators as well. The order is 0 sep, 1 sep, 2 ExhibeTodo, 3 sep,
        ' 4 Insertar, 5 sep, 6 Carta, so reordering the toolbar buttons shifts every case here and
        ' in Inactivar_campos.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                ' Resetting the filters may already refresh the grid through the change handlers.
                ' The explicit call covers the case where neither value changed.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                Try
                    ' With no row selected, Asigna_campos throws and the catch skips Me.Close, so
                    ' the form stays open.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 6
                Try
                    intE = grdGpo.CurrentRowIndex
                Catch ex As Exception
                    intE = 0
                End Try
                Try
                    ' The row is read from davGpo, not from the table, because the grid is bound
                    ' to the filtered and sorted view and its row index refers to that view.
                    strCveEmp = davGpo.Item(intE).Item("aEmp")
                Catch ex As Exception
                    strCveEmp = 0
                End Try
                ' The case numbers follow the order of the cmbOpc items. Each document type is a
                ' folder under mPathDocs & "Digitalizado\", so adding an item means adding a case
                ' at the same index.
                Select Case cmbOpc.SelectedIndex
                    Case 0
                        strPdf = mPathDocs & "Digitalizado\ActasDeNacimiento"
                    Case 1
                        strPdf = mPathDocs & "Digitalizado\Antidoping"
                    Case 2
                        strPdf = mPathDocs & "Digitalizado\AutorizacionDeUsoDeImagen"
                    Case 3
                        strPdf = mPathDocs & "Digitalizado\CartaDeNoAntecedentesPenales"
                    Case 4
                        strPdf = mPathDocs & "Digitalizado\CartaDeRecomendacion"
                    Case 5
                        strPdf = mPathDocs & "Digitalizado\ComprobanteDeDomicilio"
                    Case 6
                        strPdf = mPathDocs & "Digitalizado\ComprobanteDeEstudios"
                    Case 7
                        strPdf = mPathDocs & "Digitalizado\ContratoDeConfidencialidad"
                    Case 8
                        strPdf = mPathDocs & "Digitalizado\ContratoLaboral"
                    Case 9
                        strPdf = mPathDocs & "Digitalizado\CroquisDeUbicacion"
                    Case 10
                        strPdf = mPathDocs & "Digitalizado\Curp"
                    Case 11
                        strPdf = mPathDocs & "Digitalizado\CurriculumVitae"
                    Case 12
                        strPdf = mPathDocs & "Digitalizado\EntregaDeUniforme"
                    Case 13
                        strPdf = mPathDocs & "Digitalizado\Imss"
                    Case 14
                        strPdf = mPathDocs & "Digitalizado\INE"
                    Case 15
                        strPdf = mPathDocs & "Digitalizado\Renuncia"
                    Case 16
                        strPdf = mPathDocs & "Digitalizado\Rfc"
                End Select
                ' Files are matched by the key, padded to its five characters, as a name prefix with
                ' any extension. Key 14002 counts 14002A.pdf; key 0 (no row) does not count 01401.pdf.
                Dim objArchivos As System.Collections.Generic.IEnumerable(Of String) = New String() {}
                If System.IO.Directory.Exists(strPdf) Then
                    objArchivos = My.Computer.FileSystem.GetFiles _
                            (strPdf, _
                             Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, _
                             strCveEmp.PadRight(5) & "*.*")
                End If

                intK = 0
                ' Counts the matches and keeps the last path, which is used only when exactly one
                ' file matched.
                For Each strTxt In objArchivos
                    strPdf2 = strTxt
                    intK += 1
                Next
                If intK > 1 Then
                    intK = intK
                End If
                ' No file shows a message, one file opens directly with its associated program,
                ' and several files let the user choose.
                Select Case intK
                    Case 0
                        Beep()
                        MessageBox.Show("No se localizó ningún documento del " & strCveEmp, "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Case 1
                        Try
                            proProc = New Process
                            proProc.StartInfo.FileName = strPdf2
                            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                            proProc.Start()
                            ' Close releases this Process object's handle only, and the opened
                            ' viewer keeps running.
                            proProc.Close()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    Case Else
                        opfExplorador.Reset()
                        opfExplorador.InitialDirectory = strPdf
                        ' The dialog lists only PDFs starting with the key, so it can show fewer
                        ' files than were counted above.
                        opfExplorador.Filter = "key files (*.pdf)|" & strCveEmp & "*.pdf"
                        opfExplorador.FilterIndex = 2
                        opfExplorador.RestoreDirectory = True
                        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            ' The stream is opened only to confirm the chosen file can be read,
                            ' and it is closed before the viewer starts.
                            stmRuta = opfExplorador.OpenFile()
                            If (stmRuta IsNot Nothing) Then
                                strPdf = opfExplorador.FileName.Trim
                                stmRuta.Close()
                                Try
                                    proProc = New Process
                                    proProc.StartInfo.FileName = strPdf
                                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                                    proProc.Start()
                                    proProc.Close()
                                Catch ex As Exception
                                    MessageBox.Show(ex.Message)
                                End Try
                            End If
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' This adds one row pairing two employees' key, position and department into davCdx, so
    ''' Exhibe_Vista must have built that view first.
    ''' </summary>
    Private Sub Registrar_EnGrid()
        Dim drvLoc As DataRowView
        Try
            drvLoc = davCdx.AddNew
            drvLoc.BeginEdit()
            drvLoc("aEmp1") = strEmp1
            drvLoc("aNomEmp1") = strNomEmp1
            drvLoc("aPue1") = strPue1
            drvLoc("aNomPue1") = strNomPue1
            drvLoc("aDep1") = strDep1
            drvLoc("aNomDep1") = strNomDep1

            drvLoc("aEmp2") = strEmp2
            drvLoc("aNomEmp2") = strNomEmp2
            drvLoc("aPue2") = strPue2
            drvLoc("aNomPue2") = strNomPue2
            drvLoc("aDep2") = strDep2
            drvLoc("aNomDep2") = strNomDep2
            drvLoc.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    'Procesa "TextChanged" para cada caracter que se teclee en el campo Nombre  
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bload = False Then
            Procesa_grid()
        End If
    End Sub

    'Autoselect (single click) en "grid"
    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged
        ' Handling CurrentCellChanged as well as Click highlights the whole row when moving with
        ' the keyboard too.
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.Select(grdGpo.CurrentRowIndex)    ' Sel the row (autoselect the row on single click)
        End If
    End Sub

    'Procesa el evento DoubleClick en el "grid"
    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        ' -1 means the click was not on a data row.
        If grdGpo.CurrentRowIndex <> -1 Then            ' If click is on a row
            Asigna_campos()                         'Coloca valores en los campos del formulario
            Me.Close()
        End If
    End Sub


    '--> Procesa el grid
    Private Sub Procesa_grid()
        '--> Ejecuta filtro
        Ejecuta_Proceso()

        '--> Ejecuta Grid
        grdGpo.DataSource = davGpo      'Llama a la consulta del “grid” 
        '--> Posiciona en primer registro
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.CurrentRowIndex = 0      'Posiciona sobre el 1er. row del grid
            grdGpo.Select(0)                'Selecciona en el grid el 1er. row
        End If
        ' Shows the count after filtering, not the table total.
        lblReg.Text = davGpo.Count.ToString
    End Sub

    Private Sub Leer_Nomina()
        mintFolNom = 0
        Try
            bolExisteFol = False
            cnnBDNomFol.ConnectionString = modstrcnnBDNom
            cnnBDNomFol.Open()
            ' The description is read from column 6 of NomPno by position.
            strFol = "SELECT * FROM NomPno WHERE NomPno_Fol = @Fol"
            cmdFol = New SqlClient.SqlCommand(strFol, cnnBDNomFol)
            cmdFol.Parameters.AddWithValue("@Fol", ParametroStr(modClaveNom))
            dapFol.SelectCommand = New SqlClient.SqlCommand(strFol, cnnBDNomFol)
            darFol = cmdFol.ExecuteReader()
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        strDesc = darFol.GetString(6).Trim
                    Catch ex As Exception
                        strDesc = ""
                    End Try
                    '--> Indica que el folio existe
                    bolExisteFol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            darFol.Close()
            cnnBDNomFol.Close()
            cnnBDNomFol.Dispose()
        End Try
    End Sub

    '-----> Aplica filtro dataview y asigna a los grids
    Private Sub Ejecuta_Proceso()

        'Procesa filtro Nombre
        strFilNombre = "(aNemp LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"

        'Procesa filtro Tipo
        strFilTipo = "(aBaj = " & PreparaStr(Me.cmbTipo.SelectedIndex.ToString) & ")"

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

        ' The filter works on aNemp, which is only filled in by carga_Vista, so it must run after
        ' that pass.
        davGpo.RowFilter = strFiltro        'Envía instrucción para seleccionar elementos del datatable
        ' The printing form reads the same filter text from modStrFiltro to print what is on
        ' screen.
        modStrFiltro = strFiltro                    'Para ser usada en forma Impresion
    End Sub

    Private Sub Inactivar_campos()
        grdGpo.Enabled = False              'Desactiva el grid
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False

    End Sub

    '--> Antes de cerrar la forma coloca valores en los campos del formulario

    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes the filtered view the grid shows, and the key goes back to the
        ' calling screen through modClaveRep.
        modClaveRep = davGpo(grdGpo.CurrentRowIndex).Item("aEmp").ToString.Trim      'Regsiste en el módulo la clave seleccionada
        strEmp = modClaveRep
    End Sub

    '--> Asigna tool_tips y shortkeys
    Private Sub Tool_tips()
        '--> Asigna tool tips a los botones del menú 
        ToolTip1.SetToolTip(grdGpo, "Click en registro para seleccionar" & Chr(13) & "Click en columna para ordenar")

    End Sub

    '--> Consulta la base de datos y la refleja en el datagrid
    Private Sub Exhibe_grid()

        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strGpo = "SELECT * FROM vwEmpCat "
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNom) 'Asigna la consulta al dataadapter
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "tabGpo")                           'Llena la tabla en memoria dasGpo con la información del dataadapter dapGpo
            datGpo = dasGpo.Tables("tabGpo")                  'Apunta la tabla en memoria a una variable
            If Not dasGpo Is Nothing Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("tabGpo").DefaultView
                grdGpo.DataSource = davGpo                   'Llama a la consulta del “grid” 

                '--> Posiciona en primer registro
                If grdGpo.CurrentRowIndex <> -1 Then
                    grdGpo.CurrentRowIndex = 0      'Posiciona sobre el 1er. row del grid
                    grdGpo.Select(0)                'Selecciona en el grid el 1er. row
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        lblReg.Text = davGpo.Count.ToString
    End Sub

    '--> Consulta la base de datos y la refleja en el datagrid
    Private Sub Exhibe_Vista()
        Try
            dasCdx.Clear()
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            ' This fills the hidden 12×10 grdCdx, which is not meant for display.
            strCdx = "SELECT * FROM vwTarTiem2 "
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNomCdx) 'Asigna la consulta al dataadapter
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")                           'Llena la tabla en memoria dasCdx con la información del dataadapter dapCdx
            datCdx = dasCdx.Tables("tabCdx")                  'Apunta la tabla en memoria a una variable
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx                   'Llama a la consulta del “grid” 
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
    End Sub


    Private Sub carga_Vista()
        If davGpo.Count > 0 Then
            intMax = davGpo.Count
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom   'Conexión con la BD 
            cnnBDNomEmp.Open()                          'Abre conexión con la BD 
            ' Rows are read from the table by the view's index. This lines up only because the
            ' view is still unfiltered and unsorted at load.
            For intI = 0 To davGpo.Count - 1
                Try
                    dr1 = dasGpo.Tables("tabGpo").Rows(intI)    'Lo iguala con la fila que está recorriendo
                    ' A failure on any column skips the rest of this row without a message.
                    Try
                        strClave = dr1.Item("aEmp")
                        ' Leer_Emp uses the connection opened above, which stays open for the
                        ' whole pass.
                        Leer_Emp()
                        Try
                            ' The first character of modVecNom chooses the name order. "1" gives
                            ' surnames first, as in "López Ruiz Ana", and otherwise the result is
                            ' "Ana López Ruiz".
                            If Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
                            Else
                                strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
                            End If
                        Catch ex As Exception
                            strNomCom = ""
                        End Try
                        dr1.Item("aNemp") = strNomCom.Trim
                        strTipSan = dr1.Item("aTipSan")
                        ' Codes 0–7 map to blood groups, and any other code leaves aDtipSan as
                        ' loaded.
                        Select Case strTipSan
                            Case "0"
                                dr1.Item("aDtipSan") = "A RH-"
                            Case "1"
                                dr1.Item("aDtipSan") = "A RH+"
                            Case "2"
                                dr1.Item("aDtipSan") = "B RH-"
                            Case "3"
                                dr1.Item("aDtipSan") = "B RH+"
                            Case "4"
                                dr1.Item("aDtipSan") = "AB RH-"
                            Case "5"
                                dr1.Item("aDtipSan") = "AB RH+"
                            Case "6"
                                dr1.Item("aDtipSan") = "O RH-"
                            Case "7"
                                dr1.Item("aDtipSan") = "O RH+"
                        End Select
                        ' Cargar_Imagen writes into dr1, so dr1 must already point at this row.
                        strNomImg = dr1.Item("aImg")
                        Cargar_Imagen()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End If
    End Sub

    Private Sub Cargar_Imagen()
        Try
            ' A missing employee picture falls back to a fixed default image.
            If System.IO.File.Exists(modPathEmpleados & strNomImg) Then
                fs = New System.IO.FileStream(modPathEmpleados & strNomImg, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
            Else
                fs = New System.IO.FileStream("C:\EjemploDocs\Imag\ejemplo1x.png", System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
            End If
            br = New System.IO.BinaryReader(fs)
            Dim arrImgPer(CInt(fs.Length)) As Byte  'Arreglo de bytes
            ' ReadBytes returns a new array of fs.Length bytes, which replaces the one declared
            ' above. A file over Int32 range throws, and the empty catch leaves aJpg unset.
            arrImgPer = br.ReadBytes(Convert.ToInt32(fs.Length))   'Se barre la imágen
            dr1.Item("aJpg") = arrImgPer
        Catch ex As Exception
        Finally
            br.Close()
            fs.Close()
        End Try
    End Sub

    '-----> Consultra registro en base a variables
    '       haciendo un doble prompt
    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False
            strNom = ""
            strPat = ""
            strMat = ""
            ' Columns are read by position from SELECT *. Ordinals 3, 4 and 5 are the name parts
            ' and 36 is the hire date, so changing the column order of NomEmp breaks these reads.
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", ParametroStr(strClave))
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows Then
                If darEmp.Read Then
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
                        mDatFecIng = darEmp.GetDateTime(36)
                    Catch ex As Exception
                        ' A missing hire date defaults to today, which makes seniority 0.
                        mDatFecIng = Today.Date
                    End Try

                    bolExisteEmp = True     'Indica que el empleado existe
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        cmbTipo.SelectedIndex = 0
    End Sub

    '-----> Antepone signo de pesos y apostrofes a cada dato antes de concatenar a la cadena SQL
    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value returns the bare word NULL without quotes. Otherwise the value has quotes
        ' doubled and is trimmed, so "O'Hara " becomes 'O''Hara'.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If

    End Function

    '-----> Valor de parámetro SQL: NULL si está vacío, de lo contrario el dato sin espacios
    Private Function ParametroStr(ByVal strValor As String) As Object
        ' Blank or Nothing is sent as DBNull rather than as an empty string, and any other value
        ' goes in trimmed.
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            ParametroStr = DBNull.Value
        Else
            ParametroStr = strValor.Trim
        End If
    End Function

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bload = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub Calcular_DiasVac()
        Cargar_TabVac()
        Try
            ' Whole years are the anniversaries already reached, so a year counts only from the
            ' actual anniversary date.
            decAntig = DateDiff(DateInterval.Year, mDatFecIng.Date, Today.Date)
            If DateAdd(DateInterval.Year, decAntig, mDatFecIng.Date) > Today.Date Then decAntig = decAntig - 1
        Catch ex As Exception
            decAntig = 0
        End Try
        Try
            ' DateDiff by month counts month boundaries crossed. A hire on Jan 31 gives 1
            ' on Feb 1.
            decAntigMes = DateDiff(DateInterval.Month, mDatFecIng.Date, Today.Date)
        Catch ex As Exception
            decAntigMes = 0
        End Try
        Try
            ' DateDiff by year counts calendar-year boundaries crossed, not full years. A hire on
            ' Dec 31 gives 1 on the next Jan 1, while decAntig is still 0.
            mAntig = DateDiff(DateInterval.Year, mDatFecIng.Date, Today.Date)
        Catch ex As Exception
            mAntig = 0
        End Try
        ' Left-pads the years to two characters (2 becomes "02") so the value can be compared as
        ' text with aCve in the vacation table.
        strAntig = StrDup(2 - Len(decAntig.ToString.Trim), "0") & decAntig.ToString.Trim
        strSum = "SELECT SUM(NomNom_Can) FROM NomNom WHERE NomNom_Emp = @Emp" _
                    & " AND NomNom_Tip = @Tip" _
                    & " AND NomNom_Pos = @Pos" _
                    & " AND NomNom_Sta = @Sta"
        ' This runs on cnnBDNom, so that connection must be open when Calcular_DiasVac is called.
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        cmdSum.Parameters.AddWithValue("@Emp", ParametroStr(strClave.Trim))
        cmdSum.Parameters.AddWithValue("@Tip", ParametroStr("0"))
        cmdSum.Parameters.AddWithValue("@Pos", ParametroStr(modCveVac))
        cmdSum.Parameters.AddWithValue("@Sta", ParametroStr("1"))
        Try
            ' SUM returns DBNull when no row matches, and converting it to Decimal throws. The
            ' catch turns "no payments found" into 0.
            decDiaPag = cmdSum.ExecuteScalar()      '¿Encontró algún registro?
        Catch ex As Exception
            decDiaPag = 0
        End Try
        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = @Emp" _
                    & " AND NomNom_Tip = @Tip" _
                    & " AND NomNom_Pos = @Pos" _
                    & " AND NomNom_Sta = @Sta"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        cmdSum.Parameters.AddWithValue("@Emp", ParametroStr(strClave.Trim))
        cmdSum.Parameters.AddWithValue("@Tip", ParametroStr("0"))
        cmdSum.Parameters.AddWithValue("@Pos", ParametroStr(modCveVac))
        cmdSum.Parameters.AddWithValue("@Sta", ParametroStr("1"))
        Try
            decImpPag = cmdSum.ExecuteScalar()      '¿Encontró algún registro?
        Catch ex As Exception
            decImpPag = 0
        End Try
        Leer_Vac()
        ' Days still available are the days granted for this seniority minus days already paid.
        ' For example, 12 granted and 5 paid leaves 7.
        decDiaVac = decDiaVac - decDiaPag
        mVac = decDiaVac
    End Sub

    Private Sub Cargar_TabVac()
        Try
            cnnBDTabVac.ConnectionString = modstrcnnBDNom
            cnnBDTabVac.Open()
            strTabVac = "SELECT * FROM vwVac  ORDER BY aCve"
            dapTabVac.SelectCommand = New SqlClient.SqlCommand(strTabVac, cnnBDTabVac) 'Asigna la consulta al dataadapter
            dasTabVac = New DataSet
            dapTabVac.Fill(dasTabVac, "TabVac")                           'Llena la tabla en memoria dasTabVac con la información del dataadapter dapTabVac
            datTabVac = dasTabVac.Tables("TabVac")                  'Apunta la tabla en memoria a una variable
            If Not dasTabVac Is Nothing Then
                davTabVac = New DataView
                davTabVac = dasTabVac.Tables("TabVac").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapTabVac.Dispose()
            dasTabVac.Dispose()
            cnnBDTabVac.Close()
            cnnBDTabVac.Dispose()
        End Try
    End Sub

    Private Sub Leer_Vac()
        If davTabVac.Count > 0 Then
            decDiaVac = 0
            For intJ = 0 To davTabVac.Count - 1
                Try
                    dr2 = dasTabVac.Tables("TabVac").Rows(intJ)    'Lo iguala con la fila que está recorriendo
                    ' Takes the first row whose aCve equals the padded seniority. With no match,
                    ' decDiaVac stays 0 from above and decDiaAgu keeps its previous value.
                    If strAntig = dr2.Item("aCve") Then
                        decDiaVac = dr2.Item("aVac")
                        decDiaAgu = dr2.Item("aAgu")
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bload = False Then
            '--> Procesa registro
            Procesa_grid()          'Interfaz (efecta cambios al grid/formas)
        End If
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        If bload = False Then
            '--> Procesa registro
            Procesa_grid()          'Interfaz (efecta cambios al grid/formas)
        End If
    End Sub
End Class
