Option Explicit On
Imports System.IO
Imports System.Data.SqlClient

''' <summary>
''' Form that creates the yearly declaration file in the TrfSat folder and opens saved .txt files in
''' a viewer.
''' </summary>
Public Class frmNom_ConsultarDecAnual
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDNom As New SqlConnection        'Conexion con la base de datos
    Dim cnnBDNomDem As New SqlConnection     'Coenxion con la base de datos
    Dim cnnBDNomConX As New SqlConnection    'Conexion con la base de datos
    Dim cnnBDEmp As New SqlConnection        'Conexion con la base de datos
    Dim cnnBDNomTab As New SqlConnection     'Conexion con la base de datos
    Dim cnnBDNomBan As New SqlConnection     'Conexion con la base de datos
    Dim cnnBDCnt As New SqlConnection        'Conexion con la base de datos
    Dim cnnBDApc As New SqlConnection        'Conexion con la base de datos
    Dim cnnBDIngEgr As New SqlConnection     'Conexion con la base de datos
    Dim cnnBDCta As New SqlConnection        'Conexion con la base de datos
    Dim cnnBDPag As New SqlConnection        'Conexion con la base de datos
    Dim cnnBDNomEmp As New SqlConnection     'Conexion con la base de datos
    Dim cnnBDNomFolio As New SqlConnection   'Conexion con la base de datos
    Dim cnnBDNomCon As New SqlConnection     'Conexion con la base de datos
    Dim cnnBDNomIngr As New SqlConnection    'Conexion con la base de datos
    Dim cnnBDNomEgre As New SqlConnection    'Conexion con la base de datos
    Dim cnnBDNomDep As New SqlConnection     'Conexion con la base de datos
    Dim cnnBDNomPue As New SqlConnection     'Conexion con la base de datos
    Dim cnnBDNomGpo As New SqlConnection     'Conexion con la base de datos
    Dim cnnBDNomCla As New SqlConnection     'Conexion con la base de datos
    Dim cnnBDNomCiu As New SqlConnection     'Conexion con la base de datos
    Dim cnnBDCntfolio As New SqlConnection   'Conexion con la base de datos
    Dim cnnBDCntCdx As New SqlConnection     'Conexion con la base de datos
    Dim dapNom As New SqlDataAdapter
    Dim dasNom As New DataSet
    Dim cmdNom As New SqlCommand
    Dim strNom As String
    Dim davNom As New DataView               'Vista de datos para ordenaciones al DataSet
    Dim darNom As SqlDataReader
    Dim datNom As New DataTable              'Tabla
    Dim dapPag As New SqlDataAdapter         'Data Adapter, contiene los métodos necesarios para llenar y actualizar 
    'la tabla ordenes y DataSet
    Dim dasPag As New DataSet
    Dim cmdPag As New SqlCommand
    Dim strPag As String
    Dim davPag As New DataView
    Dim darPag As SqlDataReader
    Dim datPag As New DataTable
    Dim dapBan As New SqlDataAdapter         'Data Adapter, contiene los métodos necesarios para llenar y actualizar 
    'la tabla ordenes y DataSet
    Dim dasBan As New DataSet
    Dim cmdBan As New SqlCommand
    Dim strBan As String
    Dim davBan As New DataView
    Dim darBan As SqlDataReader
    Dim datBan As New DataTable
    Dim dapEmp As New SqlDataAdapter         'Data Adapter, contiene los métodos necesarios para llenar y actualizar 
    'la tabla ordenes y DataSet
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim darEmp As SqlDataReader
    Dim datEmp As New DataTable
    Dim dapCon As New SqlDataAdapter         'Data Adapter, contiene los métodos necesarios para llenar y actualizar 
    'la tabla ordenes y DataSet
    Dim dasCon As New DataSet
    Dim cmdCon As New SqlCommand
    Dim strCon As String
    Dim davCon As New DataView
    Dim darCon As SqlDataReader
    Dim datCon As New DataTable
    Dim dapIngr As New SqlDataAdapter         'Data Adapter, conta as operaciones de la aplicación contra la base 
    'de datos
    Dim dasIngr As New DataSet                'Almacena los datos obtenidos de consultas de la base de datos
    Dim cmdIngr As New SqlCommand
    Dim strIngr As String
    Dim davIngr As New DataView               'Vista de datos para ordenaciones al DataSet
    Dim darIngr As SqlDataReader
    Dim datIngr As New DataTable              'Tabla
    Dim dapEgre As New SqlDataAdapter         'Data Adapter, conta as operaciones de la aplicación contra la base 
    'de datos
    Dim dasEgre As New DataSet                'Almacena los datos obtenidos de consultas de la base de datos
    Dim cmdEgre As New SqlCommand
    Dim strEgre As String
    Dim davEgre As New DataView               'Vista de datos para ordenaciones al DataSet
    Dim darEgre As SqlDataReader
    Dim datEgre As New DataTable              'Tabla
    Dim davCdx2 As New DataView               'Vista de datos para ordenaciones al DataSet
    Dim dapCdx2 As New SqlDataAdapter         'Data Adapter, contiene los métodos necesarios para llenar y actualizar 
    'la tabla ordenes y DataSet
    Dim dasCdx2 As New DataSet                'Almacena los datos obtenidos de consultas de la base de datos
    Dim datCdx2 As New DataTable              'Tabla
    Dim strCdx2 As String
    Dim cmdCdx2 As New SqlCommand
    Dim darCdx2 As SqlDataReader
    Dim dapCnt As New SqlDataAdapter          'Data Adapter, conta as operaciones de la aplicación contra la base 
    'de datos
    Dim dasCnt As New DataSet                 'Almacena los datos obtenidos de consultas de la base de datos 
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    Dim davCnt As New DataView                'Vista de datos para ordenaciones al DataSet
    Dim strCnt As String                      'String con instrucciones sql
    Dim dapTab As New SqlDataAdapter          'Data Adapter, conta as operaciones de la aplicación contra la base
    'de datos
    Dim cmdTab As New SqlCommand              'String para ejecutar los comandos
    Dim darTab As SqlDataReader
    Dim dasTab As New DataSet                 'Almacena los datos obtenidos de consultas de la base de datos
    Dim strTab As String
    Dim davTab As New DataView                'Vista de datos para ordenaciones
    Dim datTab As New DataTable               'Tabla
    Dim dapApc As New SqlDataAdapter          'Data Adapter, conta as operaciones de la aplicación contra la base 
    'de datos
    Dim dasApc As New DataSet                 'Almacena los datos obtenidos de consultas de la base de datos
    Dim darApc As SqlDataReader
    Dim cmdApc As New SqlCommand
    Dim davApc As New DataView                'Vista de datos para ordenaciones al DataSet
    Dim datApc As New DataTable               'Tabla
    Dim strApc As String                      'Nuevo String
    Dim dapCla As New SqlDataAdapter          'Data Adapter, conta as operaciones de la aplicación contra la base 
    'de datos
    Dim cmdCla As New SqlCommand              'String para ejecutar los comandos
    Dim darCla As SqlDataReader
    Dim dasCla As New DataSet                 'Almacena los datos obtenidos de consultas de la base de datos
    Dim strCla As String
    Dim dapPue As New SqlDataAdapter          'Data Adapter, conta as operaciones de la aplicación contra la base 
    'de datos
    Dim dasPue As New DataSet                 'Almacena los datos obtenidos de consultas de la base de datos
    Dim cmdPue As New SqlCommand
    Dim strPue As String                      'Nuevo String
    Dim davPue As New DataView                'Vista de datos para ordenaciones al DataSet
    Dim darPue As SqlDataReader
    Dim datPue As New DataTable               'Tabla
    Dim dapCta As New SqlDataAdapter          'Data Adapter, conta as operaciones de la aplicación contra la base 
    'de datos
    Dim dasCta As New DataSet                 'Almacena los datos obtenidos de consultas de la base de datos
    Dim cmdCta As New SqlCommand
    Dim strCta As String                      'Nuevo String
    Dim davCta As New DataView                'Vista de datos para ordenaciones al DataSet
    Dim darCta As SqlDataReader
    Dim datCta As New DataTable               'Tabla
    Dim dapCuenta As New SqlDataAdapter       'Data Adapter, conta as operaciones de la aplicación contra la base 
    'de datos
    Dim dasCuenta As New DataSet              'Almacena los datos obtenidos de consultas de la base de datos
    Dim cmdCuenta As New SqlCommand
    Dim strCuenta As String                   'Nuevo String
    Dim davCuenta As New DataView             'Vista de datos para ordenaciones al DataSet
    Dim darCuenta As SqlDataReader
    Dim datCuenta As New DataTable            'Tabla
    Dim dapDep As New SqlDataAdapter          'Data Adapter, contiene los métodos necesarios para llenar y actualizar 
    'la tabla ordenes y DataSet
    Dim dasDep As New DataSet                 'Almacena los datos obtenidos de consultas de la base de datos
    Dim cmdDep As New SqlCommand              'String para ejecutar los comandos
    Dim strDep As String
    Dim davDep As New DataView                'Vista de datos para ordenaciones al DataSet
    Dim darDep As SqlDataReader
    Dim datDep As New DataTable               'Tabla
    Dim dapIngEgr As New SqlDataAdapter       'Data Adapter, contiene los métodos necesarios para llenar y actualizar 
    'la tabla ordenes y DataSet
    Dim dasIngEgr As New DataSet              'Almacena los datos obtenidos de consultas de la base de datos
    Dim cmdIngEgr As New SqlCommand
    Dim strIngEgr As String                   'Nuevo String
    Dim davIngEgr As New DataView             'Vista de datos para ordenaciones al DataSet
    Dim darIngEgr As SqlDataReader
    Dim datIngEgr As New DataTable            'Tabla
    Dim dapGpo As New SqlDataAdapter          'Data Adapter, contiene los métodos necesarios para llenar y actualizar 
    'la tabla ordenes y DataSet
    Dim dasGpo As New DataSet                 'Almacena los datos obtenidos de consultas de la base de datos
    Dim cmdGpo As New SqlCommand              'String para ejecutar los comandos
    Dim strGpo As String
    Dim davGpo As New DataView                'Vista de datos para ordenaciones al DataSet
    Dim darGpo As SqlDataReader
    Dim datGpo As New DataTable               'Tabla
    Dim dapCiu As New SqlDataAdapter          'Data Adapter, contiene los métodos necesarios para llenar y actualizar 
    'la tabla ordenes y DataSet
    Dim darCiu As SqlDataReader
    Dim dasCiu As New DataSet                 'Almacena los datos obtenidos de consultas de la base de datos
    Dim cmdCiu As New SqlCommand              'String para ejecutar los comandos
    Dim strCiu As String
    Dim davCiu As New DataView                'Vista de datos para ordenaciones al DataSet
    Dim datCiu As New DataTable               'Tabla
    Dim dapConX As New SqlDataAdapter
    Dim darConX As SqlDataReader
    Dim dasConX As New DataSet
    Dim cmdConX As New SqlCommand
    Dim strConX As String
    Dim davConX As New DataView
    Dim datConX As New DataTable
    Dim dapCdx As New SqlDataAdapter          'Data Adapter, contiene los métodos necesarios para llenar y actualizar 
    'la tabla ordenes y DataSet
    Dim strCdx As String                      'String para ejecutar los comandos
    Dim dapPol As New SqlDataAdapter          'Data Adapter, contiene los métodos necesarios para llenar y actualizar 
    'la tabla ordenes y DataSet
    Dim strPol As String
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
    Dim strClave, strNomCom As String     'Datos del empleado
    Dim strCveCiu, strCvePue, strCveDep, strCveGpo As String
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
    Dim strCiuEdo, strCiuEdoNac As String
    Dim strNomImg As String
    Dim strMsg As String                  'Contiene el mensaje de error a exhibir
    Dim strTipSan As String
    Dim staCnx As String
    Dim strPrm As String
    Dim strClavePol As String
    Dim intI, intEdad, intAntig, intIngr, intEgre, intFolio, intReg, intMax, intPos As Integer
    Dim intJ, intCon, intConX, intDem, intDemX As Integer
    Dim strClaveCnt As String = "0001"
    Dim bolExisteCiu, bolExisteEmp, bolExisteDep, bolExistePue, bolExisteCla, bolExisteGpo As Boolean
    Dim bolExisteFolNom, bolExisteCon, bolExisteRegistro, bolNuevoCdx As Boolean
    Dim bolExisteCta, bolExisteCnt, bolExisteBan, bolErrorPol As Boolean
    Dim strRfc, strPat, strMat, strDom, strExt, strInt, strEmp2, strPos, strCol, strCp As String
    Dim strEmpImg As String
    Dim strTel, strEma, strIms, strNomCla As String
    Dim strCtaBan, strDesCtaBan, strCur, strNomPue, strNomDep, strNomGpo As String
    Dim strCiuNac, strEdad, strFecIng, strNumCli As String
    Dim strNomc As String
    Dim strUnid, strConI, strConE, strNconI, strNconE, strUnidI, strUnidE, strFec, strFilCla, strFilDep As String
    Dim strFilPue, strFilNom, strFilTip, strFilGpo, strPreAho, strFecG As String
    Dim decCanI As Decimal
    Dim decUniI As Decimal
    Dim decExtI As Decimal
    Dim decSueDia As Decimal
    Dim decSueInt As Decimal
    Dim decTot As Decimal
    Dim decDif As Decimal
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decCanE As Decimal
    Dim decUniE As Decimal
    Dim decExtE As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decSub As Decimal
    Dim decTotal As Decimal
    Dim decTotCar As Decimal
    Dim decTotAbo As Decimal
    Dim decPag As Decimal
    Dim decDias As Decimal
    Dim decIngr As Decimal
    Dim decIngTem As Decimal
    Dim decIngTemExe As Decimal
    Dim decIngGravAnt As Decimal
    Dim decTotIng As Decimal
    Dim decIngExe As Decimal
    Dim decIngGra As Decimal

    Dim strArea, strSind As String
    Dim strEntFed As String
    Dim strSin As String
    Dim decGrav As Decimal
    Dim decExen As Decimal
    Dim decPriVac As Decimal
    Dim decPriVacExe As Decimal
    Dim decPriDom As Decimal
    Dim decPriDomExe As Decimal
    Dim decPtu As Decimal
    Dim decPtuExe As Decimal
    Dim decIspt As Decimal
    Dim decDedTem As Decimal
    Dim decIsptFav As Decimal
    Dim decSubEmp As Decimal
    Dim decSubEmpPag As Decimal
    Dim decIsptAno As Decimal
    Dim decUnit As Decimal
    Dim decLimInf As Decimal
    Dim decPorc As Decimal
    Dim decFij As Decimal
    Dim decSubFij As Decimal
    Dim decSubPag As Decimal
    Dim decLimSup As Decimal
    Dim decIngDic As Decimal

    Dim strFechaG As String
    Dim strCveFol As String     'Clave del folio de la nomina
    Dim strFol As String        'Folio de la nomina
    Dim strNum As String        'Numero consecutivo de la poliza de diario
    Dim strCveEmp As String     'Clave de la empresa
    Dim strCtaContab As String  'Codigo de la cuenta contable
    Dim strDCtaContab As String 'Descripcion de la cta
    Dim strRef As String        'Referencia de la poliza
    Dim strCveTip As String     'Clave del tipo de la poliza(diario,egreso,etc)
    Dim strDia As String        'Dia de la poliza
    Dim strMes As String        'Mes de la poliza
    Dim strAno As String        'Año de la poliza
    Dim strNumSuc As String     'Numero de sucursal
    Dim strTotCar As String     'Total de los cargos de la poliza
    Dim strTotAbo As String     'Total de los abonos de la poliza

    Dim strImp, strCtaBanco, strCtaEmp As String
    Dim strDemX, strConK, strDemK As String
    Dim strPagMas As String
    Dim strTipBan As String
    Dim strTabIspt, strCalAnual As String

    Dim decImp As Decimal
    Dim bLoad As Boolean = True
    Dim Respuesta
    Dim datFecNac, datFecIng As Date
    Dim dr1, dr2 As DataRow
    Dim fs As FileStream
    Dim br As BinaryReader
    ''' <summary>
    ''' Appended to a drive root or a server share by Validar_CarpetaTrfSat.
    ''' </summary>
    Dim strPathSat As String = "\TrfSat"
    Dim strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
    Dim strFue, strDes, strPf, strPath, strLinea, strRep As String
    Dim strArch, strTot, strTxt As String
    Dim proLoc As New Diagnostics.Process
    Dim proProc As New Diagnostics.Process
    Dim opfExplorador As New OpenFileDialog
    Dim stmRuta As Stream
    ''' <summary>
    ''' Upper bound 100 gives 101 elements, indexes 0 to 100.
    ''' </summary>
    Dim decCon(100), decDem(100) As Decimal

    Private Sub frmNom_ConsultarDecAnual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Exhibe el logotipo
        claExhibeLogo.clase_ExhibeLogo()                                'Inicializa la clase
        PicLogo.Image = claExhibeLogo.clase_imgLogo                     'Asigna la imagen del logotipo

        ' PROCESSOR_ARCHITECTURE reports the bitness of the running process, so "AMD64" means a
        ' 64-bit process, and Program Files (x86) is used instead. strPf is the base of the viewer
        ' path in Exhibe_reporte.
        strPf = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPf = "AMD64" Then
            strPf = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        modClaveDep = ""
        ' bLoad is True only while Inicializar_camposTxt runs during loading.
        bLoad = True
        Inicializar_camposTxt()
        bLoad = False
        modStrSort = ""
        Me.Text = "Sistema de Nómina - Declaración Anual"
        lblNomMes.Text = modNomMes
        ' The file name is proposed from the date in dtpFec when the form opens.
        Nombre_Arch()
        txtArch.Text = strArch
        dtpFec.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Indexes count the separators in tbaPrincipal.Buttons: 0 and 1 are separators, 2 is
        ' CrearArch, 3 is a separator and 4 is Consultar. Reordering the buttons in the designer
        ' changes these cases and every Buttons(2) and Buttons(4) in this form.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                ' Sets strPath, which Crear_DecAnual uses to build the output path, so it must run
                ' before the file is created.
                Validar_CarpetaTrfSat()
                If Len(txtArch.Text) = 0 Then
                    Beep()
                    ErrorProv.SetError(txtArch, "Debe indicar un nombre de archivo")
                    txtArch.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtArch, "")
                End If
                Crear_DecAnual()
            Case 4
                Exhibe_reporte()
        End Select
    End Sub

    Private Sub Exhibe_reporte()
        opfExplorador.Reset()                                                                       'Reinicializa el objeto
        opfExplorador.InitialDirectory = mPathSat                                                 'Define el directorio 
        'inicial de búsqueda
        opfExplorador.Filter = "key files (*.txt)|*.txt"                                            'Indica los elementos a
        'buscar
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog() = DialogResult.OK Then
            ' The file is opened and closed once to confirm it can be read before its path is
            ' handed to the viewer.
            stmRuta = opfExplorador.OpenFile()
            If Not (stmRuta Is Nothing) Then
                strTxt = opfExplorador.FileName.Trim()
                stmRuta.Close()
                Try
                    proProc = New System.Diagnostics.Process
                    ' The viewer comes from the utilities folder under Program Files, not from the
                    ' Windows folder.
                    proProc.StartInfo.FileName = strPf + strDirUti + "\notepad.exe"
                    proProc.StartInfo.Arguments = strTxt
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proProc.Start()
                    ' WaitForExit blocks this form until the viewer is closed.
                    proProc.WaitForExit()
                    proProc.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Sub Nombre_Arch()
        ' The file is named after the picked date as day, month and four-digit year with no
        ' separators, e.g. the 5th of March of year yyyy gives "0503yyyy".
        strFec = Format(CDate(dtpFec.Text), "ddMMyyyy")
        strArch = strFec
    End Sub

    Private Sub Validar_CarpetaTrfSat()
        ' Mid(CurDir(), 1, 2) keeps only the drive letter and colon, e.g. "D:\Nomina" gives
        ' "D:\TrfSat".
        strPath = Mid(CurDir(), 1, 2) + strPathSat
        If Not Directory.Exists(strPath) Then
            Try
                Directory.CreateDirectory(strPath)
            Catch ex As Exception
            End Try
        End If
        ' With modCnx 1 the folder is on the c share of the SQL Server host instead; 0 and 2 keep
        ' the local folder. Creation errors are ignored, so a folder that cannot be created only
        ' shows up later when FileOpen fails.
        Select Case modCnx
            Case 0
            Case 2
            Case 1
                strPath = "\\" + modNomSvrSql + "\c" + strPathSat
                If Not Directory.Exists(strPath) Then    'Si la carpeta no existe
                    Try
                        'Intenta crear la carpeta en la dirección especificada
                        Directory.CreateDirectory(strPath)
                    Catch ex As Exception
                    End Try
                End If
        End Select
    End Sub

    Private Sub Crear_DecAnual()
        Cargar_Emp()
        ' These connections were disposed at the end of their previous use, so the string is
        ' assigned again before each Open. Sums run on cnnBDNom and Leer_Emp's reader runs on
        ' cnnBDNomEmp.
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()

        If davEmp.Count > 0 Then
            Cargar_Conceptos()
            intMax = davEmp.Count
            Parametros_ProgressBar()
            ' The typed name gets ".txt" appended, matching the fixed label beside the text box,
            ' e.g. "decl" becomes strPath\decl.txt.
            strArch = strPath & "\" & txtArch.Text.Trim & ".txt"
            Try
                ' Removes a previous file of the same name. The error raised when it does not
                ' exist is ignored.
                Kill(strArch)
            Catch ex As Exception
            End Try
            ' File number 1 stays open for the whole loop. Everything written with Print(1) and
            ' PrintLine(1) must happen between this FileOpen and the FileClose(1) after the loop.
            ' OpenMode.Output truncates an existing file.
            FileOpen(1, strArch, OpenMode.Output)
            For intI = 0 To davEmp.Count - 1
                ' An error while processing one employee is swallowed by the inner Catch and the
                ' loop goes on with the next one. Only errors reading the row itself are shown.
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        strClave = CStr(dr1("aCve"))
                        Leer_Emp()
                        decIngTem = 0
                        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave) & _
                                 " AND NomNom_Tip = " & PreparaStr("0") & _
                                 " AND NomNom_Sta = " & PreparaStr("1")
                        cmdSum = New SqlCommand(strSum, cnnBDNom)
                        Try
                            ' ExecuteScalar returns DBNull when the employee has no matching rows.
                            ' Assigning that to a Decimal throws, so the Catch turns it into 0 and
                            ' the test below skips the employee.
                            decTotIng = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decTotIng = 0
                        End Try
                        ' Only employees with positive income get their totals accumulated and a line in the file.
                        If decTotIng > 0 Then
                            Calcular_AcumuladosEmp()
                            Crear_ArchivoTxtSat()
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next
            FileClose(1)
            PBar1.Visible = False
            MessageBox.Show("Archivo creado en: " + Chr(13) + strArch, "Archivo de transferencia creado...", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        cnnBDNom.Close()
        cnnBDNom.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the concepts with aCve "0" once per run. davConX keeps the filled table after the
    ''' connection closes in Finally.
    ''' </summary>
    Private Sub Cargar_Conceptos()
        Try
            cnnBDNomConX.ConnectionString = modstrcnnBDNom
            cnnBDNomConX.Open()

            strConX = "SELECT * FROM vwCon " & _
                      "WHERE aCve = " & PreparaStr("0")

            dapConX.SelectCommand = New SqlCommand(strConX, cnnBDNomConX)
            dasConX = New DataSet
            dapConX.Fill(dasConX, "tabConX")
            datConX = dasConX.Tables("tabConX")
            If Not dasConX Is Nothing Then
                davConX = New DataView
                davConX = dasConX.Tables("tabConX").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapConX.Dispose()
            dasConX.Dispose()
            cnnBDNomConX.Close()
            cnnBDNomConX.Dispose()
        End Try
    End Sub

    Private Sub Calcular_AcumuladosEmp()
        ' The arrays are declared with upper bound 100; index 0 is not reset here.
        For intCon = 1 To 100
            decCon(intCon) = 0
            decDem(intCon) = 0
        Next
        ' Walks the concepts loaded by Cargar_Conceptos. A row whose aPos is "0" or NULL is
        ' skipped, and a NULL aDem counts as "0".
        For intCon = 0 To davConX.Count - 1
            Try
                dr1 = dasConX.Tables("tabConX").Rows(intCon)
                Try
                    strConK = CStr(dr1("aPos"))
                Catch ex As Exception
                    strConK = "0"
                End Try
                Try
                    strDemK = CStr(dr1("aDem"))
                Catch ex As Exception
                    strDemK = "0"
                End Try
            Catch ex As Exception
            End Try
            If strConK <> "0" Then
                strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave) & _
                                   " AND NomNom_Tip = " & PreparaStr("0") & _
                                   " AND NomNom_Pos = " & PreparaStr(strConK) & _
                                   " AND NomNom_Sta = " & PreparaStr("1")
                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    decIngTem = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decIngTem = 0
                End Try
                decCon(CInt(strConK)) = decIngTem
                If decIngTem > 0 Then
                    If strDemK <> "0" Then
                        decDem(CInt(strDemK)) = decDem(CInt(strDemK)) + decIngTem
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub Crear_ArchivoTxtSat()
        ' Relies on strClave, decTotIng and the fields Leer_Emp filled for the same employee. It
        ' writes to file number 1, which must already be open. The tax table is reloaded on every
        ' call.
        Carga_TablaIsptAnual()
        decIngTem = 0
        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                        " AND NomNom_Tip = " & PreparaStr("0") & _
                        " AND NomNom_Mes = " & PreparaStr("12") & _
                        " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        Try
            decIngDic = cmdSum.ExecuteScalar
        Catch ex As Exception
            decIngDic = 0
        End Try
        ' The flag is "1" when the employee has income recorded in month 12 and "2" otherwise. A
        ' failed or empty December sum counts as none.
        If decIngDic > 0 Then
            strCalAnual = "1"
        Else
            strCalAnual = "2"
        End If
        'Calcular Ingresos
        strSum = "SELECT SUM(NomNom_Exe) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                        " AND NomNom_Tip = " & PreparaStr("0") & _
                        " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        Try
            decIngExe = cmdSum.ExecuteScalar
        Catch ex As Exception
            decIngExe = 0
        End Try
        ' Taxable income is the total less its exempt part, e.g. 120000 total with 20000 exempt
        ' gives 100000.
        decIngGra = decTotIng - decIngExe

        'Calcular total de subsidio entregado
        strSum = "SELECT SUM(NomNom_Fij) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                             " AND NomNom_Tip = " & PreparaStr("1") & _
                             " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        Try
            decSubEmp = cmdSum.ExecuteScalar
        Catch ex As Exception
            decSubEmp = 0
        End Try
        strSum = "SELECT SUM(NomNom_Sub) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                                    " AND NomNom_Tip = " & PreparaStr("1") & _
                                    " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        Try
            decSubEmpPag = cmdSum.ExecuteScalar
        Catch ex As Exception
            decSubEmpPag = 0
        End Try
        ' Calcular_Ispt leaves its result in decUnit, which is copied here before the following
        ' calls run.
        Calcular_Ispt()
        decIsptAno = decUnit
        ' Calcular_Ingreso sums whatever concept modCveTem holds. It must be set before each call,
        ' and the results copied out before the next call overwrites decIngTem and decIngTemExe.
        modCveTem = modCvePriVac
        Calcular_Ingreso()
        decPriVac = decIngTem
        decPriVacExe = decIngTemExe
        modCveTem = modCvePriDom
        Calcular_Ingreso()
        decPriDom = decIngTem
        decPriDomExe = decIngTemExe
        modCveTem = modCvePtu
        Calcular_Ingreso()
        decPtu = decIngTem
        decPtuExe = decIngTemExe
        modCveTem = modCveIspt
        Calcular_Deduccion()
        decIspt = decDedTem

        ' Every field ends with "|", including the last one. Field count and order are fixed, so
        ' adding or removing a single strLinea line shifts every field after it.
        strLinea = ""
        strLinea += "01|"
        strLinea += "12|"
        strLinea = strLinea & strRfc.Trim() & "|"
        strLinea = strLinea & strCur.Trim() & "|"
        ' Surnames and name are cut to 43 characters and trimmed again, so the cut never leaves a
        ' trailing space.
        strLinea = strLinea & Mid(strPat.Trim(), 1, 43).Trim() & "|"
        strLinea = strLinea & Mid(strMat.Trim(), 1, 43).Trim() & "|"
        strLinea = strLinea & Mid(strNom.Trim(), 1, 43).Trim() & "|"
        strLinea = strLinea & modZon.Trim() & "|"
        strLinea = strLinea & strCalAnual & "|"
        strLinea += "1|"
        strLinea += "2|"
        strLinea += "0.0000" & "|"
        strLinea = strLinea & strSind.Trim() & "|"
        strLinea += "0|"
        strLinea = strLinea & modEntFed.Trim() & "|"
        strLinea += "|"
        strLinea += "|"
        strLinea += "|"
        strLinea += "|"
        strLinea += "|"
        strLinea += "|"
        strLinea += "|"
        strLinea += "|"
        strLinea += "|"
        strLinea += "|"
        'Deducciones personales deducibles
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        'ID proveedor servicios
        strLinea += "2|"
        'Tipo servicio
        strLinea += "2|"
        strLinea += "1|"
        'Ingresos exentos y gravables
        strLinea = strLinea & Format(decIngGra, "##0") & "|"
        strLinea = strLinea & Format(decIngExe, "##0") & "|"
        'Otro tipo de ingresos exentos
        'Requerimientos Versión 1.2
        'Ingresos por período de donativos
        strLinea += "0|"
        strLinea += "0|"
        'Ingreso de salas cinematográficas
        strLinea += "0|"
        strLinea += "0|"
        'Ingreso de teatro mexicano
        strLinea += "0|"
        strLinea += "0|"

        strLinea = strLinea & Format(decPriVac, "##0") & "|" 'Requerimientos Versión 1.2
        strLinea = strLinea & Format(decPriVacExe, "##0") & "|" 'Requerimientos Versión 1.2
        strLinea = strLinea & Format(decPriDom, "##0") & "|" 'Requerimientos Versión 1.2
        strLinea = strLinea & Format(decPriDomExe, "##0") & "|" 'Requerimientos Versión 1.2
        strLinea = strLinea & Format(decPtu, "##0") & "|" 'Requerimientos Versión 1.2
        strLinea = strLinea & Format(decPtuExe, "##0") & "|" 'Requerimientos Versión 1.2
        'Otros ingresos
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"

        strLinea = strLinea & Format(decIngGra, "##0") & "|" 'Requerimientos Versión 1.2
        strLinea = strLinea & Format(decIngExe, "##0") & "|" 'Requerimientos Versión 1.2
        strLinea = strLinea & Format(decIspt, "##0") & "|"
        strLinea += "0|"
        strLinea = strLinea & Format(decIsptFav, "##0") & "|" 'Requerimientos Versión 1.2
        strLinea += "0|"
        'Subsidio para el empleado
        strLinea = strLinea & Format(decSubEmp, "##0") & "|" 'Requerimientos Versión 1.2
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        strLinea = strLinea & Format(decTotIng, "##0") & "|" 'Requerimientos Versión 1.2
        strLinea = strLinea & Format(decIspt, "##0") & "|" 'Requerimientos Versión 1.2
        strLinea = strLinea & Format(decSubEmpPag, "##0") & "|" 'Requerimientos Versión 1.2
        strLinea = strLinea & Format(decIspt, "##0") & "|" 'Requerimientos Versión 1.2
        'Requerimientos Versión 1.2
        strLinea = strLinea & Format(decIsptAno, "##0") & "|"

        strLinea = strLinea & Format(decSubEmp, "##0") & "|" 'Requerimientos Versión 1.2
        strLinea += "0|"
        strLinea = strLinea & Format(decIspt, "##0") & "|" 'Requerimientos Versión 1.2
        strLinea += "0|"
        strLinea += "0|"
        strLinea += "0|"
        Try
            ' Print adds no line end. PrintLine(1) below closes the line, so each call produces
            ' exactly one line.
            Print(1, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        PrintLine(1)
    End Sub

    Private Sub Calcular_Ingreso()
        decIngTem = 0
        ' Sums NomNom_Ext and then NomNom_Exe over type "0" rows with status "1" for the concept
        ' in modCveTem. An empty or failed sum gives 0.
        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                            " AND NomNom_Tip = " & PreparaStr("0") & _
                            " AND NomNom_Pos = " & PreparaStr(modCveTem) & _
                            " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        Try
            decIngTem = cmdSum.ExecuteScalar
        Catch ex As Exception
            decIngTem = 0
        End Try
        decIngTemExe = 0
        strSum = "SELECT SUM(NomNom_Exe) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                            " AND NomNom_Tip = " & PreparaStr("0") & _
                            " AND NomNom_Pos = " & PreparaStr(modCveTem) & _
                            " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        Try
            decIngTemExe = cmdSum.ExecuteScalar
        Catch ex As Exception
            decIngTemExe = 0
        End Try
    End Sub

    Private Sub Calcular_Deduccion()
        decIngTem = 0
        ' Sums type "1" rows for the concept in modCveTem into decDedTem. An empty or failed sum
        ' gives 0.
        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                            " AND NomNom_Tip = " & PreparaStr("1") & _
                            " AND NomNom_Pos = " & PreparaStr(modCveTem) & _
                            " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDNom)
        Try
            decDedTem = cmdSum.ExecuteScalar
        Catch ex As Exception
            decDedTem = 0
        End Try
    End Sub

    ''' <summary>
    ''' Loads every employee from vwEmp into davEmp. The filled table remains usable after the
    ''' connection is closed in Finally.
    ''' </summary>
    Private Sub Cargar_Emp()
        Try
            cnnBDEmp.ConnectionString = modstrcnnBDNom
            cnnBDEmp.Open()
            strEmp = "SELECT * FROM vwEmp "
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDEmp)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try
    End Sub

    Private Sub Leer_IngEgr()
        Try
            strIngEgr = "SELECT * FROM vwImp WHERE aFolNom = " & PreparaStr(strCveFol) & _
                        " AND aTip = " & PreparaStr(strCveTip) & _
                        " AND aEmp = " & PreparaStr(strCveEmp)
            cmdIngEgr = New SqlCommand(strIngEgr, cnnBDIngEgr)
            dapIngEgr.SelectCommand = New SqlCommand(strIngEgr, cnnBDIngEgr)
            darIngEgr = cmdIngEgr.ExecuteReader()
            ' Only the first matching row is read. Column 4 becomes decTot, and NULL gives 0.
            If darIngEgr.HasRows Then
                If darIngEgr.Read Then
                    Try
                        decTot = darIngEgr.GetDecimal(4)
                    Catch ex As Exception
                        decTot = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdIngEgr.Dispose()
            dapIngEgr.Dispose()
            darIngEgr.Close()
        End Try
    End Sub

    Private Sub Inicializar_camposTxt()
        decImp = 0
        decPag = 0
        decDias = 0
        decIngr = 0
    End Sub

    Private Sub Verificar_Folio()
        ' Buttons(2) is CrearArch, so the file can only be created once the payroll folio exists.
        If bolExisteFolNom Then
            tbaPrincipal.Buttons(2).Enabled = True
        Else
            tbaPrincipal.Buttons(2).Enabled = False
        End If
    End Sub

    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " &
                     PreparaStr(strClave)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    ' Fields are read by ordinal from SELECT *, so they depend on the column order
                    ' of NomEmp: 1 feeds strRfc, 3 strNom, 4 strPat, 5 strMat, 16 strCur, 23
                    ' strSin and 55 decIsptFav. GetString throws on NULL, and each Catch stores an
                    ' empty string instead.
                    Try
                        strRfc = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                    Try
                        strCur = darEmp.GetString(16).Trim
                    Catch ex As Exception
                        strCur = ""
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
                        strNom = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    Try
                        strSin = darEmp.GetString(23).Trim
                    Catch ex As Exception
                        strSin = "0"
                    End Try
                    ' A stored "0" is written as "1" and "1" as "2". Any other value leaves
                    ' strSind as it was for the previous employee. A NULL column counts as "0".
                    Select Case strSin
                        Case "0"
                            strSind = "1"
                        Case "1"
                            strSind = "2"
                    End Select

                    'Requerimientos Versión 1.2 (Al subsidio para el empleo calculado a favor lo registramos en el ISPT)
                    Try
                        decIsptFav = darEmp.GetDecimal(55)
                    Catch ex As Exception
                        decIsptFav = 0
                    End Try
                    ' A negative stored amount is written as 0.
                    If decIsptFav < 0 Then decIsptFav = 0
                    bolExisteEmp = True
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

    Private Sub Leer_Ciu()
        ' The names are cleared first, so a missing city leaves them empty with bolExisteCiu
        ' False.
        strNomCiu = ""
        strNomEdo = ""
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
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            darCiu.Close()
        End Try
    End Sub

    Private Sub Calcular_Ispt()
        Leer_Ispt()
        ' Tax for the band found by Leer_Ispt is the excess over the lower limit times the rate,
        ' plus the fixed quota. With decTotIng 100000, decLimInf 50000, decPorc 10 and decFij 2000
        ' the result is 5000 + 2000 = 7000.
        decUnit = ((decTotIng - decLimInf) * (decPorc / 100)) + decFij
        decUnit = Math.Round(decUnit, 2)
        'Calcula subsidio
        If decUnit < decSubFij Then
            decSubPag = (decSubFij - decUnit)
            decSubPag = Math.Round(decSubPag, 2)
            decUnit = 0
        Else
            decSubPag = 0
            decUnit = (decUnit - decSubFij)
            decUnit = Math.Round(decUnit, 2)
        End If
    End Sub

    Private Sub Leer_Ispt()
        If davTab.Count > 0 Then
            decFij = 0
            decPorc = 0
            For intJ = 0 To davTab.Count - 1
                Try
                    dr2 = dasTab.Tables("tblTab").Rows(intJ)
                    ' Rows come ordered by aInf, so the first band whose upper limit is at or
                    ' above the income is the one that applies. decFij and decPorc are cleared
                    ' first; decLimInf and decLimSup keep their previous values when no band
                    ' matches.
                    If decTotIng <= CDec(dr2("aSup")) Then
                        decLimInf = CDec(dr2("aInf"))
                        decLimSup = CDec(dr2("aSup"))
                        decFij = CDec(dr2("aFij"))
                        decPorc = CDec(dr2("aPor"))
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

    Private Sub Carga_TablaIsptAnual()
        strTabIspt = "12"    'Tabla de impuesto sobre ingresos por salarios 
        Try
            cnnBDNomTab.ConnectionString = modstrcnnBDNom
            cnnBDNomTab.Open()
            strTab = "SELECT * FROM vwTab " & _
                            "WHERE aTab = " & PreparaStr(strTabIspt) & _
                            " ORDER BY aInf"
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

    Private Sub Leer_Nom()
        bolExisteFolNom = False
        modFec = ""
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdNom = New SqlCommand(strNom, cnnBDNom)
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            darNom = cmdNom.ExecuteReader
            ' Runs the SQL held in strNom. Any returned row sets bolExisteFolNom, which
            ' Verificar_Folio uses to enable the create button.
            If darNom.HasRows Then
                If darNom.Read Then
                    bolExisteFolNom = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdNom.Dispose()
            dapNom.Dispose()
            darNom.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Inactivar_campos()
        grdEmp.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        ' Consultar, Buttons(4), is enabled only while a file name is present.
        If txtArch.Text <> "" Then
            tbaPrincipal.Buttons(4).Enabled = True
        Else
            tbaPrincipal.Buttons(4).Enabled = False
        End If
    End Sub

    Private Sub Exhibe_grid()
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
                grdEmp.DataSource = davEmp
                ' CurrentRowIndex is -1 for an empty grid, so the grid is moved to the first row
                ' only when there is one.
                If grdEmp.CurrentRowIndex <> -1 Then
                    'Posiciona el grid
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
    End Sub

    Private Sub Actualiza_datos()
        'Actualiza el registro seleccionado de la tabla
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_filtros()
        bolExisteFolNom = False
        Verificar_Folio()
        Rango_Fecha()
    End Sub

    'Prepara las cadenas de caracteres para su almacenamiento
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank input becomes the unquoted literal NULL. Otherwise single quotes are doubled and
        ' the trimmed value is quoted, e.g. "ab'c " gives 'ab''c'.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", _
                                        Optional ByVal Password As String = "", _
                                        Optional ByVal DataSource As String = "") As String
        ' Returns an empty string on success or the error message on failure. The connection is
        ' closed again even after a successful Open, so this only checks that it can be reached.
        ' An already open connection counts as success without a new attempt.
        If cnnBDCnt.State <> ConnectionState.Open Then
            'La conexión siempre se cierra, cuando recibe la confirmación de conexión
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return (ex.Message)
            Finally    'Siempre que abra la conexión, debe cerrarla,
                cnnBDCnt.Close()          'para evitar que queden conexiones abiertas
                cnnBDCnt.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function

    Private Sub Rango_Fecha()
        'Limita el rango de fechas a seleccionar, para que no pueda ser mayor a la fecha del día
        'ni menor a la fecha de inicio de operaciones
        dtpFec.MinDate = New Date(modAno, 1, 1)
        dtpFec.MaxDate = New Date(modAno, 12, 31)
        ' In the current year and operating month, dates run from the first of that month to
        ' today, and today is selected. Otherwise they run to day modDia of the operating month,
        ' and the first day is selected.
        If Val(modAno) = Val(Today.Year.ToString) Then
            If (Val(Today.Month.ToString)) = (Val(modMesOpe)) Then
                dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
                dtpFec.MaxDate = Today.Date
                dtpFec.Text = Today.ToString
            Else
                dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
                dtpFec.MaxDate = New Date(modAno, modMesOpe, modDia)
                dtpFec.Text = New Date(modAno, modMesOpe, 1).ToShortDateString
            End If
        Else
            dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
            dtpFec.MaxDate = New Date(modAno, modMesOpe, modDia)
            dtpFec.Text = New Date(modAno, modMesOpe, 1).ToShortDateString
        End If
    End Sub

    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        ' One step of the bar per employee in davEmp.
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

End Class
