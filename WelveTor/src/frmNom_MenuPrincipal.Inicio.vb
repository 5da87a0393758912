Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.Math
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Partial Public Class frmNom_MenuPrincipal
    Inherits System.Windows.Forms.Form


    Private Sub frmNom_MenuPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lngNumProc As Long
        Dim strNomProc As String
        Dim objProc As System.Diagnostics.Process()
        strNomProc = System.Diagnostics.Process.GetCurrentProcess.ProcessName
        ' When nortec.txt exists in strPathDocs, the single-instance check is skipped and several
        ' copies may run.
        If Not File.Exists(strPathDocs & "\nortec.txt") Then
            ' GetProcessesByName also returns this process, so a count above one means another
            ' copy with the same process name is already running.
            objProc = System.Diagnostics.Process.GetProcessesByName(strNomProc)
            lngNumProc = objProc.Length
            If lngNumProc > 1 Then
                Beep()
                MessageBox.Show("Este sistema ya está en ejecución...", "Nómina", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
        End If


        'base
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' PROCESSOR_ARCHITECTURE reports the bitness of the running process. Only a 64-bit process
        ' sees AMD64 and is pointed at the 32-bit Program Files folder, and the install paths
        ' below are built from strPF.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If


        'UtiKeyDoc-------------------------------------------------------------------------------------------------------
        claValUtiKeyDoc.ValidarUtiKeyDoc()
        ' ValidarUtiKeyDoc sets mBolValUtiKeyDoc. True here means startup stops and the form
        ' closes.
        If mBolValUtiKeyDoc = True Then
            Me.Close()
            Exit Sub
        End If
        '---------------------------------------------------------------------------------------------------------------

        'ACTIVA SERVICIO
        InstServSierra.Instalar_ServicioSierra()

        ' mPathUrl is built from mSvr before ss.dat is installed and read, so mSvr must already
        ' hold the server name at this point.
        mPathUrl = "http://" & mSvr

        'crear dir y archivo ss.dat
        'INSTALA Ss.Dat-------------------------------------------------------------------------------------------------
        ActualizaSsDat.Instalar_SsDat()

        'Leer ss.dat
        Leer_SsDat()


        ' The path is assembled after Leer_SsDat has run, from strPF and strDirUtiSs. It is used
        ' for the existence check that follows.
        strPathSsDat = strPF & strDirUtiSs & "ss.dat"


        'bloquea acceso
        '----------------------------------------------------
        If File.Exists(strPathSsDat) = False Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & vbCr & "Comuniquese a Nortec...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        'valida usuario y sus permisos
        If mPswUsr = "" Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & vbCr & "Comuniquese a Nortec...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        'bloquea acceso si se manipula la fecha de la pc
        '----------------------------------------------------
        Dim datValFec As Date
        ' If mFecVal cannot be converted to a date, today is used instead, so the comparison below
        ' passes and startup continues.
        Try
            datValFec = CDate(mFecVal)
        Catch ex As Exception
            datValFec = Today.Date
        End Try
        ' Startup is blocked when the PC date is earlier than the stored date, which happens when
        ' the clock has been set back past that stored value.
        If Today.Date < datValFec Then
            Beep()
            MessageBox.Show("La fecha de su computadora es incorrecta..." & vbCr & "Comuniquese a Nortec...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        '------------------------------------------------------------------------------------------------------------------
        windir = Environment.GetEnvironmentVariable("windir")
        strVerSO = Environment.OSVersion.Version.Major

        'Autorizaciones-------------------------------------------------------
        strClaveAnos = "0001"
        ' modVectorAnos starts as 200 spaces before the connection settings are read.
        modVectorAnos = Space(200)
        'lee dataset de conexiones de datos
        Define_conexion()

        'valida formato de la fecha
        claValFormatoFecha.ValidaFormatoFecha()
        bolAutorizafecha = claValFormatoFecha.bolAutorizaFecha
        If bolAutorizafecha = False Then
            Me.Close()
            Exit Sub
        End If

        '----------------------------------------------------------------------------------------------------------------

        frmMsgConecSql.Show("Conectando a servidor SQL")


        ' Any non-empty string returned by the connection test counts as failure. The progress
        ' message is closed on both the failure path and the success path.
        If PruebaConexion_BDSeg("", "", "") <> "" Then
            frmMsgConecSql.Close()
            modAccesoAutorizado = False
            Me.Close()
            Exit Sub
        End If
        frmMsgConecSql.Close()

        'lee el archivo logo
        Carga_ParametrosImagenes()

        'lee licencia temporal para activarla en forma local-------------------------------
        Leer_LicenciaTemporal()

        'lee licencia en archivo licenciasss.dat'----------------------------------------------
        Leer_Licencia_SSkey()

        'valida que exista la llave de acceso a la bd
        If mExisteLicSs = False Then
            Me.Close()
            Exit Sub
        End If

        ' The key sent for verification joins the licence key and the PC licence with an
        ' underscore, e.g. "K1" and "P9" give "K1_P9".
        strKey = modClaveLicencia & "_" & modLicPc
        'verifica la licencia en bdaut
        ActualizaSskey.AutSsKey(strKey, modAccBD, modClaveLicencia, modNomSvrSql)

        'Lee licencia Key y otra parte del licmacadr que está en sieseg, llena mLicAut
        claLeerSSkey.LeerSSkey()


        '-----------------------------------------------------------------------------------------------------
        'decodifica vector de autorizaciones
        modAutorizaciones = strAutorizacionesSS

        If modcnx = 2 Then
        End If

        InstalaLicencia.Instala_licencia()
        ' modcnx is saved in strCnx and restored after the try block, so whatever the status and
        ' usage routines leave in it is discarded.
        strCnx = modcnx
        ' mSta starts as "1", so the licence counts as active unless Leer_StatusActivo sets it to
        ' "0".
        mSta = "1"
        ' An exception while opening BDAut or inside either routine is swallowed, and startup
        ' continues without the status and usage checks.
        Try
            strCnnBDAut = "Data Source=sqlserver.example,1433;User ID=sa;Password=" & modPswSql & ";Initial Catalog=BDAut"
            cnnBDAut.ConnectionString = strCnnBDAut
            cnnBDAut.Open()
            Leer_StatusActivo()
            ' On an inactive licence the connection is closed and disposed here, because Exit Sub
            ' skips the Close further down.
            If mSta = "0" Then
                MessageBox.Show("Su licencia no está activa." & vbCr & "Comuniquese a Nortec Software...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cnnBDAut.Close()
                cnnBDAut.Dispose()
                Me.Close()
                Exit Sub
            End If

            Verificar_Uso()
            cnnBDAut.Close()
            cnnBDAut.Dispose()
        Catch ex As Exception

        End Try
        modcnx = strCnx


        'selecciona ubicacion de la bd
        Select Case modAccBD

            Case "010010"  'local
                modcnx = 0
            Case "010110" 'LAN
                modcnx = 1
            Case "011010" 'WAN
                modcnx = 2
            Case Else
                modcnx = 0
        End Select

        '--------------------------------------------------------------------------------
        claLeerLicmacAdr.Leer_LicenciaMac()
        ' The PC licence must equal the authorised one. Status bar panel 6 shows it only after the
        ' two match.
        If mLicPc <> mLicAutPc Then
            MessageBox.Show("Este sistema no está autorizado" & vbCr & "para operar en esta pc." & vbCr & _
                            "La licencia de esta pc es " & mLicPc.ToString & "", "Sistema no autorizado ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        sbaPrincipal.Panels.Item(6).Text = mLicPc

        '-=---------------------------------------------------------------------------------


        'rutinas iniciales para accesar al sistema
        modAutorizaLicencia = False

        'Autoriza licencia
        claLic.ClaveLicencia = modClaveLicencia
        claLic.NombreFiscal = modNombreEmpresa
        claLic.Codigo = modCodigo
        claLic.Sistema = modSistema
        claLic.Autoriza_Licencia()
        bolAutorizaLicencia = claLic.bolAutorizaLicencia

        If bolAutorizaLicencia = False Then
            modAccesoAutorizado = False
            Me.Close()
            Exit Sub
        End If

        'valida versiones autorizadas
        claVersionAut.Validar_VersionAut()
        If modAccesoAutorizado = False Then
            Me.Close()
            Exit Sub
        End If


        ' Both the splash and access dialogs are modal. The login result is read from modPassword
        ' after frmAcceso closes.
        frmSplash.ShowDialog()


        frmAcceso.ShowDialog()

        If modPassword = False Then
            modAccesoAutorizado = False
            Me.Close()
            Exit Sub
        End If

        '---------------------------------------------------------------------------
        Timer2.Enabled = True
        '-----------------------------------------
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        PicLogoF.Image = claExhibeLogo.clase_imgLogo
        PicSierra.Image = claExhibeLogo.clase_imgSierra
        picNet.Image = claExhibeLogo.clase_imgSierraNet
        '-----------------------------------------
        sbaPrincipal.Panels.Item(0).Text = modClaveLicencia
        sbaPrincipal.Panels.Item(1).Text = modNombreEmpresa
        sbaPrincipal.Panels.Item(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels.Item(3).Text = modNombreUsuarioAcceso

        ' The user-system key is the user code with the system number appended as text.
        strUsuarioSistema = modClaveUsuario & modSistema
        '----------------------------------------------------
        'carga vector de autorizacion
        Leer_Opciones()
        If intOpc = 0 Then
            MessageBox.Show("No tiene opciones asignadas." & vbCr & "El supervisor debe autorizarle opciones, " & vbCr & "en el Sistema de Seguridad.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

        strVectorOpciones = modOpciones

        Leer_VectorAnos()
        ' Each system owns a 4-character year slot in strVectorAnos. For modSistema = 3 the slice
        ' starts at 4*(3-1)+1 = 9 and takes characters 9 to 12.
        modAno = Mid(strVectorAnos, 4 * (modSistema - 1) + 1, 4)
        ' Database names follow the pattern prefix_licence_year, and both connection strings below
        ' disable pooling.
        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno

        modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"

        modstrBDNom = "BDNom_" & modClaveLicencia & "_" & modAno

        modstrcnnBDNom = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDNom & ";POOLING=FALSE"


        'evalua si trabaja con contabilidad
        If Mid(strVectorOpciones, intAA, 1) = "1" Then
            frmAnoOperacion.ShowDialog()

            modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"
            modstrcnnBDNom = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDNom & ";POOLING=FALSE"
        End If

        ' The payroll database is tested with the connection string built above; any non-empty
        ' result closes the form.
        If PruebaConexion_BDNom("", "", "") <> "" Then
            frmMsgConecSql.Close()
            modAccesoAutorizado = False
            Me.Close()
            Exit Sub
        End If

        'ACTUALIZA VERSION--------------------------------------------------------------------------
        bolError = ActualizaBDNom.AutVerNom(modstrcnnBDCnt, modstrcnnBDNom)
        If bolError = True Then
            Beep()
            MessageBox.Show("La versión instalada de su software no puede operar con esta Base de Datos." & vbCr & _
                     "Instale la versión mas actualizada de software.", "Versión de software no compatible")
            Me.Close()
            Exit Sub
        End If

        'actualiza base de datos si trabaja con contabilidad----------------------------------------
        If PruebaConexion_BDCnt("", "", "") = "" Then
            Leer_TablaVersionCnt()
            If intVerCnt < 12 Then
                bolError = ActualizaBDCnt.AutVerCnt(modstrcnnBDCnt, modstrcnnBDOpe)
            End If

        End If


        Carga_controles()

        'carga vector de autorizacion
        Autoriza_Opciones()
        'si la licencia es LAN o WAN el valor de modcnx no será asignado cuando se lee seguridad

        'registra seguridad---------------------------------------------------------------------
        strTipo = "E"
        ' The entry is logged with type "E". The activity text is "Entradas" when modcnx is 2 and
        ' "Entrada" otherwise.
        If modcnx = 2 Then
            strActividad = "Entradas"
        Else
            strActividad = "Entrada"
        End If
        Registra_seguridad()

        ' This flag is set only here, after every gate has passed, so the Closed handler logs an
        ' exit only for sessions that fully started.
        modAccesoAutorizado = True


        Carga_Combos()

        ' Parameters are read before the month name and last day are computed. The month label
        ' then shows modNomMes.
        Leer_Parametros()
        Nombre_Mes()
        Calcular_UltDia()
        Autoriza_botones()
        lblNomMes.Text = modNomMes

        ' strPF is recomputed with the same architecture test used at the start.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        'valida si ya hay conceptos contables y fiscales definidos por sistema---------
        Conexion_a_Contabilidad()
        ConceptosDefinidos_PorSistema()

        Validar_CarpetaNom()


        'validacion Crystal en win7 64bits--------------------------------------------------
        strPath = Mid(CurDir(), 1, 2) & "\Windows\System32\" & "diCrPKI.dll"
        If File.Exists(strPath) = False Then
            ' strPF2 chooses which variant is kept. The other variant is deleted, the kept one is
            ' renamed to diCrPKI.dll, and that file is copied into System32. Each step ignores its
            ' own errors, so one failure does not stop the next step.
            If strPF2 = "AMD64" Then
                Try
                    Kill(strPF & "\Nortec Software\Nomina\diCrPKI32.dll")
                Catch ex As Exception

                End Try
                Try
                    Rename(strPF & "\Nortec Software\Nomina\diCrPKI64.dll", strPF & "\Nortec Software\Nomina\diCrPKI.dll")
                Catch ex As Exception
                End Try
            Else
                Try
                    Kill(strPF & "\Nortec Software\Nomina\diCrPKI64.dll")
                Catch ex As Exception

                End Try
                Try
                    Rename(strPF & "\Nortec Software\Nomina\diCrPKI32.dll", strPF & "\Nortec Software\Nomina\diCrPKI.dll")
                Catch ex As Exception
                End Try

            End If

            Try
                strFue = strPF & "\Nortec Software\Nomina\diCrPKI.dll"
                strDes = Mid(CurDir(), 1, 2) & "\Windows\System32\" & "diCrPKI.dll"
                FileCopy(strFue, strDes)
            Catch ex As Exception

            End Try
        End If

        '-------------------------------------------------------------
        Select Case modcnx
            Case 0, 2
                mPathPdf = Mid(CurDir(), 1, 2) & "\NortecDocs\FE\Nomina\Pdf\" & modAno & "\"
                mPathCfd = Mid(CurDir(), 1, 2) & "\NortecDocs\FE\Nomina\Cfd\" & modAno & "\"

                modPathEmpleados = Mid(CurDir(), 1, 2) & "\NortecDocs\BitMaps\Empleados\"

                mPathImss = Mid(CurDir(), 1, 2) & "\NortecDocs\FE\Nomina\Imss\"

                mPathSat = Mid(CurDir(), 1, 2) & "\TrfSat\"

                modPathBan = Mid(CurDir(), 1, 2) & "\TrfBan\NominaTef\"

                mPathReloj = Mid(CurDir(), 1, 2) & "\NortecDocs\FE\Nomina\NominaReloj\"

                mPathDocs = Mid(CurDir(), 1, 2) & "\NortecDocs\FE\Nomina\Docs\"

                mstrPathDocNom = Mid(CurDir(), 1, 2) & "\NortecDocs\Nomina\"

            Case 1
                mPathPdf = "\\" & modNomSvrSql & "\c\NortecDocs\FE\Nomina\Pdf\" & modAno & "\"
                mPathCfd = "\\" & modNomSvrSql & "\c\NortecDocs\FE\Nomina\Cfd\" & modAno & "\"
                modPathEmpleados = "\\" & modNomSvrSql & "\c\NortecDocs\BitMaps\Empleados\"

                mPathImss = "\\" & modNomSvrSql & "\c\NortecDocs\FE\Nomina\Imss\"

                mPathSat = "\\" & modNomSvrSql & "\c\TrfSat\"

                modPathBan = "\\" & modNomSvrSql & "\c\TrfBan\NominaTef\"

                mPathReloj = "\\" & modNomSvrSql & "\c\NortecDocs\FE\Nomina\NominaReloj\"

                mPathDocs = "\\" & modNomSvrSql & "\c\NortecDocs\FE\Nomina\Docs\"

                mstrPathDocNom = "\\" & modNomSvrSql & "\c\NortecDocs\Nomina\"
        End Select

        '-------------------------------------------------------------
        mPswSie = (Year(Now) + Month(Now) + Now.Day + 1991).ToString

        strPath = "\Nortec Software\Nomina\"
        strSft = "WelveTor.Exe"
        strSft = strPF & strPath & strSft
        ' The version label is taken from the FileVersion of the executable installed under strPF.
        lblVer.Text = FileVersionInfo.GetVersionInfo(strSft).FileVersion

        mSubCau = 0
        mSubPag = 0

        'ultimas lineas---------------------------------------
        strTxt = Mid(CurDir(), 1, 2) & "\NortecDocs\SocMerc.txt"
        If File.Exists(Mid(CurDir(), 1, 2) & "\NortecDocs\Socmerc.txt") = False Then
            Crear_SocMerc()
        End If

        strNombreEmpresa = modNombreEmpresa
        Asignar_NomEmpXml()
        mNomEmpXml = strNomEmpXml

        Verifica_Version()

    End Sub

    Private Sub frmNom_MenuPrincipal_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' An exit is logged only when Load reached its end and set modAccesoAutorizado. Closes
        ' caused by a failed startup gate skip the log entry.
        If modAccesoAutorizado = True Then
            'escribe a bitacora
            strTipo = "S"
            strActividad = "Salida"
            Registra_seguridad()
        End If
        ' The form is hidden before the modal closing dialog appears.
        Me.Visible = False
        frmfin.ShowDialog()
        Beep()
    End Sub
    Private Sub Autoriza_botones()
        Exit Sub
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only the listed button indices do anything; a click on any other index is ignored.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Dim frmv As New frmNom_CalcularNomina
                frmv.ShowDialog()
                System.Windows.Forms.Cursor.Current = Cursors.Default
            Case 4
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Try
                    Dim frmv As New frmNom_ManPeriodo
                    frmv.ShowDialog()
                    lblNomMes.Text = modNomMes
                    ' The month is padded to two characters after the period dialog, e.g. "3"
                    ' becomes "03", while a two-character value stays unchanged. The month name
                    ' and last day are then recomputed from it, and errors are shown in a message
                    ' box.
                    modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
                    Nombre_Mes()
                    Calcular_UltDia()
                    lblNomMes.Text = modNomMes
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

                System.Windows.Forms.Cursor.Current = Cursors.Default
            Case 6
                ' Calc.exe is launched from the utilities folder under strPF, and a launch failure
                ' is reported in a message box.
                strPathCalc = strPF & strDirUti & "Calc.exe"
                Try
                    Process.Start(strPathCalc)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 8
                ' Grabar_IntSel runs before the external program starts. WaitForExit then blocks
                ' this form until that program ends.
                Grabar_IntSel()

                Try
                    proProc = New Process()
                    proProc.StartInfo.FileName = strPF & modPathDirUti & "\WelvaRix"
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proProc.Start()
                    proProc.WaitForExit()
                    proProc.Close()

                Catch ex As Exception
                    MessageBox.Show(ex.Message & vbCr & "Aplicación no instalada ", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try

            Case 10
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' Both manual buttons set the shared file name and web path and then call the same
                ' routine. Any failure inside that routine is ignored.
                modManualSis = "Man_Nomina.pdf"
                modPathMan = "/NortecDocumentacion/Nortec/Manuales/Software/Administracion/"
                Try
                    claManUsu.Proc_ManualUsuario()
                Catch ex As Exception

                End Try
                System.Windows.Forms.Cursor.Current = Cursors.Default

            Case 12
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                modManualSis = "Act_Nomina.pdf"
                modPathMan = "/NortecDocumentacion/Nortec/Actualizaciones/Administracion/"
                Try
                    claManUsu.Proc_ManualUsuario()
                Catch ex As Exception

                End Try
                System.Windows.Forms.Cursor.Current = Cursors.Default

            Case 14
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Try
                    frmAcercaDe.ShowDialog()
                Catch ex As Exception

                End Try

                System.Windows.Forms.Cursor.Current = Cursors.Default


        End Select

    End Sub



    Private Sub mnuAltCalcNomina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCalcNomina.Click
        ' The wait cursor is set before the modal dialog opens and restored after it closes; the
        ' other menu handlers follow the same pattern.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_CalcularNomina
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    Private Sub mnuGenNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGenNom.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' modFol is cleared and modStaRep and modTipNom are assigned before the dialog opens, so
        ' the form starts from these shared values.
        modFol = ""
        Dim f As New frmNom_GenerarNomina
        modStaRep = 1
        modTipNom = 2
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltNom.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaPreNom
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltEmp.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaEmpleados
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltRepPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltRepPer.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaRepPer
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltPue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltPue.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaPuestos
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltDep.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaDeptos
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltGpo.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaGrupos
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltCiud_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCiud.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaCiudades
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    Private Sub mnuAltaBancos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltaBancos.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmNom_AltaBancos
        f.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


End Class
