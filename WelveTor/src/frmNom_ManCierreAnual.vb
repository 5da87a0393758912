' Runs the payroll year-end close. It first works out each employee's annual tax balance in the
' current year's database. It then detaches that database, copies its data and log files under a
' name ending in the next year, and attaches the copy. In the copy it clears the year's movement
' and security tables, and finally it reattaches the original. Control runs from the toolbar
' confirmation into Proceso_CierreAnual, which calls each step in order and checks the shared flag
' bolCierreAnual after the risky ones to stop or roll back. Globals such as modstrBDNom,
' modstrcnnBDNom and modAno are switched to the new database partway through, so helpers that read
' them act on the old or new database depending on when they run.
Imports System.Data.SqlClient
Imports System.IO
Public Class frmNom_ManCierreAnual
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomAnt As New SqlConnection
    Dim cnnBDSEG As New SqlConnection
    Dim cnnBD As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomTab As New SqlConnection
    Dim cnnBDConIng As New SqlConnection
    Dim cnnBDNomCon As New SqlConnection
    Dim cmdDatos As New SqlCommand
    Dim strDatos As String
    Dim dapEmp As New SqlDataAdapter
    Dim darEmp As SqlDataReader
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim datEmp As New DataTable
    Dim dapConIng As New SqlDataAdapter
    Dim darConIng As SqlDataReader
    Dim dasConIng As New DataSet
    Dim cmdConIng As New SqlCommand
    Dim strConIng As String
    Dim davConIng As New DataView
    Dim datConIng As New DataTable
    Dim dapNom As New SqlDataAdapter
    Dim darNom As SqlDataReader
    Dim cmdNom As New SqlCommand
    Dim strNom As String
    Dim dapCon As New SqlDataAdapter
    Dim cmdCon As New SqlCommand
    Dim darCon As SqlDataReader
    Dim dasCon As New DataSet
    Dim strCon As String
    Dim dapTab As New SqlDataAdapter
    Dim cmdTab As New SqlCommand
    Dim darTab As SqlDataReader
    Dim dasTab As New DataSet
    Dim strTab As String
    Dim davTab As New DataView
    Dim datTab As New DataTable
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim strCdx As String
    Dim dapInv As New SqlDataAdapter
    Dim dasInv As New DataSet
    Dim strInv As String
    Dim dapNomAnt As New SqlDataAdapter
    Dim dasNomAnt As New DataSet
    Dim strNomAnt As String
    Dim datNomAnt As DataTable
    Dim davNomAnt As New DataView
    Dim dapTabla As New SqlDataAdapter
    ''' <summary>
    ''' strVectorAnos holds one four-character year slot per system, one after another; this form
    ''' rewrites only the slot chosen by modSistema.
    ''' </summary>
    Dim strTabla, strPathBDNueva, strAnos, strVectorAnos As String
    Dim datTabla As DataTable
    Dim dapAnos As New SqlDataAdapter
    Dim cmdSum As New SqlCommand
    Dim strSum, strBD, strServer, strCnnBD, strCnnBDant, strCnnBDnva, strCnnBDm As String
    ''' <summary>
    ''' Asignar_conexion builds the attach and detach statements in strConecBD and strDesconecBD.
    ''' The "ant" copies keep the current-year statements so the original database can be reattached
    ''' after the names switch, and the "nva" copies keep the new database's statement.
    ''' </summary>
    Dim strConecBD, strConecBDant, strConecBDnva, strDesconecBD, strDesconecBDant, strDesconecBDnva As String
    Dim strSistema, strFol, strPath As String
    Dim dr1, dr2, dr3 As DataRow
    Dim intI, intJ As Integer
    Dim Respuesta As Object
    Dim strClaveParametros As String = "0001"
    Dim strVector As String
    Dim intMax, intRep, strRep, intLoc As Integer
    Dim strBDAnt, strBDNva, strNuevoAno, strRepLoc As String
    ''' <summary>
    ''' bolCierreAnual is the success flag shared by the steps: helpers set it False when they fail,
    ''' and the callers test it to decide whether to go on, roll back or close the form.
    ''' </summary>
    Dim bolCierreAnual As Boolean
    Dim bolGrabar, bolExisteCon, bolExisteEmp As Boolean
    Dim strVec, strClave, strClavePol, strTip, strMes, strFolio, strFechaG As String
    Dim datFecha As Date
    Dim decIfi, decCif, decIngExe, decTotIngAnt, decTotIng, decIngGra, decTotIsptRet, decSubEmp As Decimal
    Dim decIsptFav, decIsptSal, decTotIsptAno, decIsptNeto, decUnit, decIngTem, decIngGravAnt, decIngTem2 As Decimal
    Dim decLimInf, decPorc, decFij, decSubFij, decSubPag, decLimSup As Decimal
    Dim intEnt, intSal, intTra, intDev, intVen, intAnr, intCon, intOco, intPdp, intPre As Integer
    Dim datFecIng, datFecBaj As Date
    Dim strStaBaj, strPos2, strVecCon, strPos, strTabIspt, strNomCom As String
    Dim intPos As Integer
    Dim decImp, decPag, decDias, decIngr As Decimal

    Private Sub frmNom_ManCierreAnual_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Carga_ParametrosImagenes()
        'exhibe el logo de acuerdo al sistema en el que se esta trabajando
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        strVectorAnos = modVectorAnos
        lblFinProceso.Text = ""
        bolCierreAnual = False

        strVec = StrDup(372, "0")
        ' Usuarios_conectados leaves bolCierreAnual False when the session query fails or the user
        ' declines to continue with sessions connected, and the form then closes without offering
        ' the close.
        Usuarios_conectados()
        If bolCierreAnual = False Then
            Me.Close()
        End If

        ' Value 2 is refused here; values 0 and 1 are the cases Proceso_CierreAnual uses to pick
        ' the database folder.
        Select Case modCnx
            Case 2
                MessageBox.Show("No es válido en conexión INTERNET." & Chr(13) & "Este proceso sólo se permite en" & Chr(13) & _
                                    "tipo de conexión LOCAL o RED.", "Cierre anual no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
        End Select

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1 : Try : Dim frmInf As New frmNom_ManInformacion : frmInf.ShowDialog() : Catch exc As Exception : End Try
            ' Respuesta holds a DialogResult, and comparing it with MsgBoxResult.Yes works because
            ' both enumerations give Yes the same value.
            Case 3 : Respuesta = MessageBox.Show("Desea hacer el Cierre Anual?" & Chr(13) & "Se recomienda tener un respaldo.", "Confirmar proceso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                If Respuesta = MsgBoxResult.Yes Then
                    ' The 16 steps match the nine PerformStep calls in Proceso_CierreAnual, four
                    ' in Borrar_InfoBD and three in Proceso_BorrarSeguridad. carga_Vista adds one
                    ' step per employee, and PerformStep stops at Maximum. The button is disabled
                    ' after the run whatever the outcome.
                    bolCierreAnual = True : intMax = 16 : Parametros_ProgressBar() : Cursor.Current = Cursors.WaitCursor : Proceso_CierreAnual() : Cursor.Current = Cursors.Default : tbaPrincipal.Buttons(3).Enabled = False
                    If bolCierreAnual = False Then
                        ' mCieAnu tells code outside this form whether the close finished: 1 on
                        ' success, 0 when it was aborted.
                        lblFinProceso.Text = "Proceso abortado." : mCieAnu = 0
                    Else
                        mCieAnu = 1 : Me.Close()
                    End If
                    pbar1.Dispose()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Each step depends on the previous one. The tax balance is computed and the activity logged
    ''' in the old database, and then the old database is detached and its files copied. The copy is
    ''' attached and cleared, the old one is reattached, and the copy is shrunk. A failed copy
    ''' reattaches the old database, and a failed attach of the copy restores the old globals before
    ''' reattaching it.
    ''' </summary>
    Private Sub Proceso_CierreAnual()
        strSistema = "Nómina"
        strBD = "BDNom"
        strPath = modPathBD & "\Nom"
        pbar1.PerformStep()
        ' Example: with modAno "2023", Val gives 2023, plus 1 is 2024, formatted "2024"; the new
        ' database name keeps the first 13 characters of modstrBDNom and appends "2024".
        strNuevoAno = Format(Val(modAno) + 1, "0000")
        strBDNva = Mid(modstrBDNom, 1, 13) & strNuevoAno
        ' ChDir matters because Copiar_BaseDatos copies files by bare names, which resolve against
        ' the current directory. Value 0 uses the local data folder and value 1 uses the share on
        ' the SQL server.
        Select Case modCnx
            Case 0
                ChDir(modPathBD & "\Nom")
                strPathBDNueva = strPath & "\" & strBDNva & "_Data.MDF"
            Case 1
                ChDir("\\" & modNomSvrSql & "\c\SierraBD\Nom")
                strPathBDNueva = "\\" & modNomSvrSql & "\c\SierraBD\Nom\" & strBDNva & "_Data.MDF"
        End Select
        ' An existing data file for the next year means the close already ran, so the process
        ' stops before touching anything.
        If File.Exists(strPathBDNueva) Then
            MessageBox.Show("El cierre ya fué realizado " & Chr(13) & "La Base de Datos " & strBDNva & ", ya existe", "Proceso no autorizado... ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
            Exit Sub
        End If
        ' Runs on the current-year database before it is detached, so the balances written to
        ' NomEmp are carried into the copy.
        Calcular_IsptFavor()
        pbar1.PerformStep()
        Asignar_conexion()
        ' The current-year attach and detach statements and connection string are saved here,
        ' because later calls to Asignar_conexion overwrite them with the new name.
        strConecBDant = strConecBD : strDesconecBDant = strDesconecBD : strCnnBDant = strCnnBD
        ' Sessions are checked again because time has passed since the form loaded and a session
        ' would block the detach.
        Usuarios_conectados()
        If bolCierreAnual = False Then
            Exit Sub
        End If
        pbar1.PerformStep()
        strTipo = "P"
        strActividad = "Proceso automático Nómina: Cierre anual. Se creó el " & strNuevoAno & "."
        Registra_seguridad()
        pbar1.PerformStep()
        Separar_BD()
        If bolCierreAnual = False Then
            Exit Sub
        End If
        pbar1.PerformStep()
        ' If the copy fails, strConecBD still names the old database, so Adjuntar_BD puts it back
        ' online.
        Copiar_BaseDatos()
        If bolCierreAnual = False Then
            Adjuntar_BD()
            Exit Sub
        End If
        pbar1.PerformStep()
        ' Copiar_BaseDatos has already switched modstrBDNom to the new name, so this rebuilds the
        ' statements for the copy.
        Asignar_conexion()
        Adjuntar_BD()
        If bolCierreAnual = False Then
            ' Rolls the globals back to the old database. Example: strNuevoAno "2024" minus 1
            ' gives modAno "2023". The saved attach statement then reattaches the original.
            modstrBDNom = strBDAnt : modstrcnnBDNom = strCnnBDant : modAno = Format(Val(strNuevoAno) - 1, "0000")
            strConecBD = strConecBDant
            Adjuntar_BD()
            Exit Sub
        End If
        pbar1.PerformStep()
        ' Example: with modSistema 3, the slot starts at 4*(3-1)+1 = 9, so characters 9 to 12
        ' become the new year.
        Mid(strVectorAnos, (4 * (modSistema - 1) + 1), 4) = strNuevoAno
        modAno = strNuevoAno : modVectorAnos = strVectorAnos
        Grabar_VectorAnos()
        ' Both clean-ups open modstrcnnBDNom, which now points at the new database, so the old
        ' year's data is left intact.
        Borrar_InfoBD()
        Proceso_BorrarSeguridad()
        pbar1.PerformStep()
        ' Keeps the new database's attach statement and restores the old one, so the next
        ' Adjuntar_BD reattaches the current-year database beside the new one.
        strConecBDnva = strConecBD : strConecBD = strConecBDant : strCnnBDnva = strCnnBD
        Adjuntar_BD()
        pbar1.PerformStep()
        ' Runs through Actualiza_Datos on modstrcnnBDNom, which is the new database; target 0
        ' leaves no free-space percentage.
        strDatos = "DBCC SHRINKDATABASE (" & strBDNva & ", 0)"
        Actualiza_Datos()
        Beep()
        lblFinProceso.Text = "Fin de proceso..."
        MessageBox.Show("Listo para trabajar con el año " & modAno & Chr(13) & _
                            "Se cerrará la aplicación...", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        bolCierreAnual = True
        Exit Sub

    End Sub

    ''' <summary>
    ''' Opens its own connection from modstrcnnBDNom on each call and closes it afterwards. An error
    ''' is shown, but the shared flag is left unchanged.
    ''' </summary>
    Private Sub Actualiza_Datos()
        Dim strError As String

        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            strError = exc.Message
            MessageBox.Show("Error al actualizar datos: " & strError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Uses cnnBDNom as it is, so the caller must already have it open; Grabar_IsptFav calls it
    ''' inside the loop in Calcular_IsptFavor.
    ''' </summary>
    Private Sub Actualiza_Datos2()
        Dim strError As String

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            strError = exc.Message
            MessageBox.Show("Error al actualizar datos: " & strError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs the reseed text in strTabla through Actualiza_DatosNom on the already-open cnnBDNom, so
    ''' bolCierreAnual ends up reflecting the reseed's outcome.
    ''' </summary>
    Private Sub Inicializar_consecutivo()
        Dim strError As String

        Try
            dapTabla.DeleteCommand = New SqlCommand(strTabla, cnnBDNom)
            strDatos = strTabla
            Actualiza_DatosNom()
        Catch exc As Exception
            strError = exc.Message
            MessageBox.Show(strError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTabla.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Counts server sessions whose current database is modstrBDNom by querying sysprocesses
    ''' through master. The flag starts True and is set False only on a query error or when the user
    ''' answers No.
    ''' </summary>
    Private Sub Usuarios_conectados()
        Dim dapUsua As New SqlDataAdapter
        Dim dasUsua As New DataSet
        Dim strUsua As String
        Dim cnnBDM As New SqlClient.SqlConnection
        Dim strCnnBDM, strUsuRet As String
        Dim NumUsu As Integer
        strCnnBDM = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master"
        Try
            bolCierreAnual = True
            cnnBDM.ConnectionString = strCnnBDM
            cnnBDM.Open()
            strUsua = "select spid, loginame, hostname, cmd from master..sysprocesses where db_name(dbid)=@bd"
            dapUsua = New SqlDataAdapter(strUsua, cnnBDM)
            ' Nothing is replaced by an empty string so the parameter always carries a value.
            dapUsua.SelectCommand.Parameters.AddWithValue("@bd", If(modstrBDNom, ""))
            dasUsua = New DataSet
            dapUsua.Fill(dasUsua, "tblUsuario")
            strUsuRet = dasUsua.Tables(0).Rows.Count.ToString
            NumUsu = strUsuRet
            ' With zero sessions the flag stays True from the start of the Try, and no question is
            ' asked.
            If NumUsu > 0 Then
                Respuesta = MessageBox.Show("No se debe hacer el cierre " & Chr(13) & "Hay " & NumUsu & " usuarios conectados Confirmar cierre...", "Status", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If Respuesta = MsgBoxResult.Yes Then
                    bolCierreAnual = True
                Else
                    bolCierreAnual = False
                End If
            End If
        Catch exc As Exception
            MsgBox(exc.Message)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
        dapUsua.Dispose() : dasUsua.Dispose() : cnnBDM.Close() : cnnBDM.Dispose()
    End Sub

    ''' <summary>
    ''' Builds statements from the current modstrBDNom and strPath. Example: with database X and
    ''' folder P, the attach uses P\X_Data.mdf and P\X_Log.ldf, the naming that Copiar_BaseDatos
    ''' gives the copy.
    ''' </summary>
    Private Sub Asignar_conexion()

        strConecBD = "EXEC sp_attach_db '" & modstrBDNom & "', '" & strPath & "\" & modstrBDNom & "_Data.mdf', '" & strPath & "\" & modstrBDNom & "_Log.ldf'"

        strDesconecBD = "EXEC sp_detach_db '" & modstrBDNom & "', 'true'"

        strServer = modSvrSql
        strCnnBD = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDNom & ";POOLING=FALSE"

        ' Attach and detach run through master because the target database cannot be the
        ' connection's own catalog while it is detached or being detached.
        strCnnBDm = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master"

    End Sub

    ''' <summary>
    ''' An attach error is shown and sets bolCierreAnual to False; a successful attach leaves it
    ''' as it was.
    ''' </summary>
    Private Sub Adjuntar_BD()
        Dim strError As String

        ' Attaches whatever strConecBD holds at the time of the call, so Proceso_CierreAnual
        ' chooses the old or new database by setting that field first.
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBD
            'comando transact-SQL 
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            strError = exc.Message
            MessageBox.Show("Error al adjuntar la Base de Datos: " & Chr(13) & strError, strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()

    End Sub

    ''' <summary>
    ''' Detaches the database named at the last Asignar_conexion call. It must succeed before the
    ''' file copy, because SQL Server keeps attached database files open. The 'true' argument skips
    ''' the statistics update during the detach.
    ''' </summary>
    Private Sub Separar_BD()
        Dim strError As String

        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strDesconecBD
            cmdDatos.ExecuteNonQuery()
            bolCierreAnual = True
        Catch exc As Exception
            strError = exc.Message
            MessageBox.Show("Error al separar la Base de Datos" & Chr(13) & strError, strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()

    End Sub

    ''' <summary>
    ''' Recomputes the new name and path independently of Proceso_CierreAnual. The module globals
    ''' point to the new database and year only after both files are copied.
    ''' </summary>
    Private Sub Copiar_BaseDatos()
        Dim strError As String

        'cpm los archivos de la BD a copiar
        strBDAnt = modstrBDNom
        strNuevoAno = Format(Val(modAno) + 1, "0000")
        strBDNva = Mid(modstrBDNom, 1, 13) & strNuevoAno
        Select Case modCnx
            Case 0
                ChDir(modPathBD & "\Nom")
                strPathBDNueva = strPath & "\" & strBDNva & "_Data.MDF"
            Case 1
                ChDir("\\" & modNomSvrSql & "\c\SierraBD\Nom")
                strPathBDNueva = "\\" & modNomSvrSql & "\c\SierraBD\Nom\" & strBDNva & "_Data.MDF"
        End Select
        ' Dir returns an empty string when no file matches, so any other result means the next
        ' year's data file already exists.
        If Dir(strPathBDNueva) <> "" Then
            MessageBox.Show("El cierre ya fué realizado " & Chr(13) & "La Base de Datos " & strBDNva & ", ya existe", "Proceso no autorizado... ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
            Exit Sub
        End If
        Try
            ' The bare file names resolve against the directory set by ChDir, in this method or
            ' earlier in Proceso_CierreAnual.
            FileSystem.FileCopy(strBDAnt & "_Data.MDF", strBDNva & "_Data.MDF")
            FileSystem.FileCopy(strBDAnt & "_Log.LDF", strBDNva & "_Log.LDF")
            modstrBDNom = strBDNva
            modAno = strNuevoAno
            modstrcnnBDNom = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDNom & ";POOLING=FALSE"
            bolCierreAnual = True
        Catch exc As Exception
            strError = exc.Message
            MessageBox.Show(strError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Opens the security database and writes strVectorAnos, which already carries the new year in
    ''' this system's slot.
    ''' </summary>
    Private Sub Grabar_VectorAnos()
        Dim strError As String

        cnnBDSEG.ConnectionString = modstrCnnBDSEG
        cnnBDSEG.Open()
        Try
            ' A parameter keeps the blanks of the other systems' years; PreparaStr trims them and shifts this year.
            strAnos = "UPDATE SegAnos SET SegAnos_VectorAnos = @VectorAnos"
            ' The UPDATE has no WHERE, so every SegAnos row receives the vector;
            ' Actualiza_DatosSeg supplies @VectorAnos.
            dapAnos.UpdateCommand = New SqlCommand(strAnos, cnnBDSEG)
            strDatos = strAnos
            Actualiza_DatosSeg()
        Catch exc As Exception
            strError = exc.Message
            MessageBox.Show(strError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
            dapAnos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Works on the new database through modstrcnnBDNom and keeps cnnBDNom open for all four
    ''' statements, which the Borrar helpers need.
    ''' </summary>
    Private Sub Borrar_InfoBD()

        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        pbar1.PerformStep()
        ' Only rows whose NomEys_Dia is between '1' and '358' inclusive are removed; the other
        ' rows stay in the new year's database.
        strNom = "DELETE FROM NomEys WHERE " & _
                    "(NomEys_Dia >= '1' AND NomEys_Dia <= '358')"
        Borrar_Tabla()
        pbar1.PerformStep()
        strNom = "TRUNCATE TABLE NomNom "
        ' strTabla must be set before Borrar_Tabla_Iniciar, which runs strNom first and then the
        ' reseed in strTabla.
        strTabla = "DBCC CHECKIDENT(NomNom,RESEED,1)"
        Borrar_Tabla_Iniciar()
        pbar1.PerformStep()
        strNom = "TRUNCATE TABLE NomPno "
        Borrar_Tabla()
        pbar1.PerformStep()
        strNom = "TRUNCATE TABLE NomTim "
        strTabla = "DBCC CHECKIDENT(NomTim,RESEED,1)"
        Borrar_Tabla_Iniciar()
        ' The operating month starts over at "01" for the new year.
        modMesOpe = "01"
        cnnBDNom.Close() : cnnBDNom.Dispose()
    End Sub

    ''' <summary>
    ''' Executes strNom on the open cnnBDNom through Actualiza_DatosNom.
    ''' </summary>
    Private Sub Borrar_Tabla()
        Dim strError As String

        Try
            dapNom.DeleteCommand = New SqlCommand(strNom, cnnBDNom)
            strDatos = strNom
            Actualiza_DatosNom()
        Catch exc As Exception
            strError = exc.Message
            MessageBox.Show(strError, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNom.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The truncate runs before the reseed. After TRUNCATE TABLE, reseeding to 1 gives identity 1
    ''' to the first row inserted.
    ''' </summary>
    Private Sub Borrar_Tabla_Iniciar()
        Dim strError As String

        Try
            dapNom.DeleteCommand = New SqlCommand(strNom, cnnBDNom)
            strDatos = strNom
            Actualiza_DatosNom()
            Inicializar_consecutivo()
        Catch exc As Exception
            strError = exc.Message
            MessageBox.Show(strError, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNom.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Empties both security tables in the new database and reseeds their identities. It then sets
    ''' strTipo and strActividad and calls Registra_seguridad.
    ''' </summary>
    Private Sub Proceso_BorrarSeguridad()

        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        pbar1.PerformStep()
        strNom = "TRUNCATE TABLE EysSeguridad "
        strTabla = "DBCC CHECKIDENT(EysSeguridad,RESEED,1)"
        Borrar_Seguridad()
        pbar1.PerformStep()
        strNom = "TRUNCATE TABLE NomSeguridad "
        strTabla = "DBCC CHECKIDENT(NomSeguridad,RESEED,1)"
        Borrar_Seguridad()
        pbar1.PerformStep()
        strTipo = "P"
        ' modAno has already been switched, so the message names the new year.
        strActividad = "Proceso automático Nómina: Cierre anual. Se creó el " & modAno & "."
        Registra_seguridad()
        cnnBDNom.Close() : cnnBDNom.Dispose()
    End Sub

    ''' <summary>
    ''' Runs strNom and then the reseed in strTabla, in the same order as Borrar_Tabla_Iniciar.
    ''' </summary>
    Private Sub Borrar_Seguridad()
        Dim strError As String

        Try
            dapNom.DeleteCommand = New SqlCommand(strNom, cnnBDNom)
            strDatos = strNom
            Actualiza_DatosNom()
            Inicializar_consecutivo()
        Catch exc As Exception
            strError = exc.Message
            MessageBox.Show(strError, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNom.Dispose()
        End Try

    End Sub

    Private Sub Actualiza_DatosSeg()
        Dim strError As String

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.Parameters.AddWithValue("@VectorAnos", strVectorAnos)
            cmdDatos.ExecuteNonQuery()
            bolCierreAnual = True
        Catch exc As Exception
            strError = exc.Message
            MessageBox.Show("Error al actualizar datos: " & strError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Returns an empty string when the connection to the new database, strBDNva, opens or is
    ''' already open, and otherwise returns the error message. A connection opened here is closed in
    ''' Finally, while an already-open one is returned untouched.
    ''' </summary>
    Public Function PruebaConexion_BDNom(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        strCnnBD = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDNva & ";POOLING=FALSE"
        If cnnBDNom.State = ConnectionState.Open Then
            Return ""
        End If
        Try
            cnnBDNom.ConnectionString = strCnnBD
            cnnBDNom.Open()
            Return ""
        Catch exc As Exception
            Return exc.Message
        Finally
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Sets bolCierreAnual on every call, so the flag reflects only the last statement run, and a
    ''' later success replaces an earlier failure.
    ''' </summary>
    Private Sub Actualiza_DatosNom()
        Dim strError As String

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
            bolCierreAnual = True
        Catch exc As Exception
            strError = exc.Message
            MessageBox.Show(strError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Example: "ab'c " becomes 'ab''c' (quote doubled, blanks trimmed, wrapped in quotes). A blank
    ''' or all-space value yields the bare word NULL, not a quoted string.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Sets the logo paths under modPathImag before claExhibeLogo reads them in the Load event.
    ''' </summary>
    Private Sub Carga_ParametrosImagenes()
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
    End Sub

    Private Sub Parametros_ProgressBar()
        pbar1.Visible = True
        pbar1.Minimum = 0
        pbar1.Maximum = intMax
        pbar1.Value = 0
        pbar1.Step = 1
    End Sub

    ''' <summary>
    ''' Loads employees and their names, then, if there are any, loads the tax table, the income
    ''' concepts and the concept flag vector. For each employee it sums taxable income, subtracts
    ''' the exempt amounts, computes the annual tax, compares it with the tax withheld and the
    ''' subsidy, and writes the favor and balance to NomEmp.
    ''' </summary>
    Private Sub Calcular_IsptFavor()
        decImp = 0 : decPag = 0 : decDias = 0 : decIngr = 0
        Carga_Emps()
        davEmp.Sort = "aCve"
        carga_Vista()
        bolGrabar = False

        If davEmp.Count > 0 Then
            Carga_TablaIspt()
            ' cnnBDNom carries the SUM queries and the updates, while cnnBDNomEmp carries the data
            ' reader in Leer_Emp2, so the open reader does not block commands on the other
            ' connection.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            Carga_ConIng()
            Leer_Con()
            decIngGravAnt = 0
            For intI = 0 To (davEmp.Count - 1)
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        strClave = dr1.Item("aCve")
                        Leer_Emp2()
                        decIngGravAnt = 0
                        ' Each income concept row gives a position in strVecCon; only concepts
                        ' whose character there is "1" are summed.
                        For intJ = 0 To (davConIng.Count - 1)
                            Try
                                dr3 = dasConIng.Tables("tabConIng").Rows(intJ)
                                strPos = dr3.Item("aPos")
                                intPos = strPos
                            Catch exc As Exception
                            End Try
                            decIngTem = 0
                            ' Example: aPos "05" gives intPos 5, so the concept counts when the
                            ' fifth character of strVecCon is "1".
                            If Mid(strVecCon, intPos, 1) = "1" Then
                                strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE " & _
                                        "NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                                        " AND NomNom_Tip = " & PreparaStr("0") & _
                                        " AND NomNom_Pos = " & PreparaStr(strPos) & _
                                        " AND NomNom_Sta = " & PreparaStr("1")
                                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                                Try
                                    ' SUM over no rows returns DBNull, and converting it to
                                    ' Decimal throws, so the Catch turns the empty case into 0.
                                    decIngTem = cmdSum.ExecuteScalar
                                Catch exc As Exception
                                    decIngTem = 0
                                End Try
                            End If
                            decIngGravAnt = decIngGravAnt + decIngTem
                        Next
                        decTotIng = decIngGravAnt
                        decIngExe = 0
                        ' The exempt amounts of these fixed positions are added into decIngExe by
                        ' Calcular_Exento.
                        strPos2 = "03" : Calcular_Exento()
                        strPos2 = "04" : Calcular_Exento()
                        strPos2 = "11" : Calcular_Exento()
                        strPos2 = "12" : Calcular_Exento()
                        strPos2 = "13" : Calcular_Exento()
                        strPos2 = "15" : Calcular_Exento()
                        ' Example: total income 120000 and exempt 8000 give taxable income 112000.
                        decIngGra = decTotIng - decIngExe
                        decTotIngAnt = decTotIng
                        decTotIng = decIngGra
                        ' Calcular_Ispt reads decTotIng, so it is set to the taxable amount for
                        ' the call and restored to the gross total afterwards.
                        Calcular_Ispt()
                        decTotIsptAno = decUnit
                        decTotIng = decTotIngAnt
                        ' Tax withheld is the sum of aExt in vwNom2 for rows of type '1' at the
                        ' modCveIspt position.
                        strSum = "SELECT SUM(aExt) FROM vwNom2 WHERE " & _
                                "aEmp = " & PreparaStr(strClave.Trim) & _
                                " AND aTip = " & PreparaStr("1") & _
                                " AND aPos = " & PreparaStr(modCveIspt) & _
                                " AND aSta = " & PreparaStr("1")
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                        Try
                            decTotIsptRet = cmdSum.ExecuteScalar
                        Catch exc As Exception
                            decTotIsptRet = 0
                        End Try
                        ' The subsidy is the NomNom_Fij sum over every type '1' row of the
                        ' employee, whatever the position.
                        strSum = "SELECT SUM(NomNom_Fij) FROM NomNom WHERE " & _
                                "NomNom_Emp = " & PreparaStr(strClave.Trim) & _
                                " AND NomNom_Tip = " & PreparaStr("1") & _
                                " AND NomNom_Sta = " & PreparaStr("1")
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                        Try
                            decSubEmp = cmdSum.ExecuteScalar
                        Catch exc As Exception
                            decSubEmp = 0
                        End Try
                        dr1.Item("aIngGra") = decIngGra
                        dr1.Item("aIsptAnual") = decTotIsptAno
                        dr1.Item("aSubEmp") = decSubEmp
                        decIsptNeto = decTotIsptAno - decSubEmp
                        dr1.Item("aNeto") = decIsptNeto
                        dr1.Item("aIsptRet") = decTotIsptRet
                        ' Example: tax withheld 5000, annual tax 4800 and subsidy 300 give a net
                        ' of 4500 and a favor of 500; a negative result means tax is still owed.
                        decIsptFav = decTotIsptRet - decIsptNeto
                        dr1.Item("aIsptFav") = decIsptFav
                        decIsptSal = decIsptFav
                        dr1.Item("aIsptSal") = decIsptSal
                        ' The row columns already hold the computed amounts, but employees with
                        ' status "1", or hired in the current calendar year, get zero written to
                        ' NomEmp.
                        If strStaBaj = "1" Then
                            decIsptFav = 0
                            decIsptSal = 0
                        Else
                            ' DateDiff by year counts calendar-year boundaries, so a hire date on
                            ' 31 December of last year already gives 1.
                            If DateDiff(DateInterval.Year, datFecIng, Today) < 1 Then
                                decIsptFav = 0
                                decIsptSal = 0
                            End If
                        End If
                        Grabar_IsptFav()
                    Catch exc As Exception
                        'nadita, no carga este concepto 
                    End Try
                Catch exc As Exception
                    MessageBox.Show(exc.Message)
                End Try
            Next intI
            cnnBDNom.Close() : cnnBDNom.Dispose()
            cnnBDNomEmp.Close() : cnnBDNomEmp.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Adds the NomNom_Exe sum of position strPos2 to decIngExe; a position with no rows adds 0.
    ''' </summary>
    Private Sub Calcular_Exento()
        'calcula el ingreso gravado anual, dado el ingreso acumulado mensual 
        strSum = "SELECT SUM(NomNom_Exe) FROM NomNom WHERE " & _
        "NomNom_Emp = " & PreparaStr(strClave.Trim) & _
        " AND NomNom_Tip = " & PreparaStr("0") & _
        " AND NomNom_Pos = " & PreparaStr(strPos2) & _
        " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        Try
            decIngTem2 = cmdSum.ExecuteScalar
        Catch exc As Exception
            decIngTem2 = 0
            'nadita
        End Try
        decIngExe = decIngExe + decIngTem2
    End Sub

    ''' <summary>
    ''' Example: income 10000, lower limit 5000, rate 10 and fixed 200 give 5000*0.10+200 = 700. If
    ''' that is below decSubFij, the difference goes to decSubPag and the tax becomes 0; otherwise
    ''' decSubFij is subtracted.
    ''' </summary>
    Private Sub Calcular_Ispt()
        'calcula el ISPT anual, dado el total de ingresos anuales gravados
        Leer_Ispt()
        decUnit = (((decTotIng - decLimInf) * (decPorc / 100)) + decFij)
        decUnit = Math.Round(decUnit, 2)
        If decUnit < decSubFij Then
            decSubPag = decSubFij - decUnit : decSubPag = Math.Round(decSubPag, 2) : decUnit = 0
        Else
            decSubPag = 0
            decUnit = decUnit - decSubFij : decUnit = Math.Round(decUnit, 2)
        End If
    End Sub

    ''' <summary>
    ''' Takes the first row, in ascending aInf order, whose upper limit aSup reaches decTotIng. If
    ''' no row reaches it, decFij and decPorc stay 0.
    ''' </summary>
    Private Sub Leer_Ispt()
        'lee la tabla de retención de ISN
        If davTab.Count > 0 Then
            decFij = 0 : decPorc = 0
            For intJ = 0 To (davTab.Count - 1)
                Try
                    dr2 = dasTab.Tables("tblTab").Rows(intJ)
                    If decTotIng <= CDec(dr2("aSup")) Then
                        decLimInf = dr2("aInf")
                        decLimSup = dr2("aSup")
                        decFij = dr2("aFij")
                        decPorc = dr2("aPor")
                        Exit For
                    End If
                Catch exc As Exception
                    'nadita, no existe nada no importa
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads the rows of table "12" from vwTab ordered by aInf; Leer_Ispt depends on that ascending
    ''' order when it stops at the first match. The view is used after this Finally.
    ''' </summary>
    Private Sub Carga_TablaIspt()
        'carga la tabla de retenciones de ISPT
        strTabIspt = "12"
        Try
            cnnBDNomTab.ConnectionString = modstrcnnBDNom
            cnnBDNomTab.Open()
            strTab = "SELECT * FROM vwTab WHERE " & _
            "aTab = " & PreparaStr(strTabIspt) & " " & _
            "ORDER BY aInf"
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDNomTab)
            dasTab = New DataSet
            dapTab.Fill(dasTab, "tblTab")
            datTab = dasTab.Tables("tblTab")
            If Not dasTab Is Nothing Then
                davTab = New DataView
                davTab = dasTab.Tables("tblTab").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapTab.Dispose() : dasTab.Dispose() : cnnBDNomTab.Close() : cnnBDNomTab.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the concept rows with aCve '0', whose aPos values index strVecCon.
    ''' </summary>
    Private Sub Carga_ConIng()
        'carga vista de conceptos ordenados por posición
        Try
            dasConIng.Clear()
            cnnBDConIng.ConnectionString = modstrcnnBDNom
            cnnBDConIng.Open()
            strConIng = "SELECT * FROM vwCon WHERE " & _
            "aCve = " & PreparaStr("0")
            dapConIng.SelectCommand = New SqlCommand(strConIng, cnnBDConIng)
            dasConIng = New DataSet
            dapConIng.Fill(dasConIng, "tabConIng")
            datConIng = dasConIng.Tables("tabConIng")
            If Not dasConIng Is Nothing Then
                davConIng = New DataView
                davConIng = dasConIng.Tables("tabConIng").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapConIng.Dispose() : dasConIng.Dispose() : cnnBDConIng.Close() : cnnBDConIng.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the NomCon row for modCveIspt. When there is no row, strVecCon and bolExisteCon keep
    ''' their values apart from the reset of the flag.
    ''' </summary>
    Private Sub Leer_Con()
        '///lee archivo de configuracion general de conceptos
        Try
            bolExisteCon = False
            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()
            strCon = "SELECT * FROM NomCon WHERE " & _
            "NomCon_Cve = " & PreparaStr("1") & " AND " & _
            "NomCon_Pos = " & PreparaStr(modCveIspt)
            cmdCon = New SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader

            If darCon.HasRows Then
                If darCon.Read Then
                    Try
                        ' Column 9 is read as the flag vector. If it cannot be read as a string,
                        ' 100 zeros are used, so no concept is summed.
                        strVecCon = darCon.GetString(9).Trim
                    Catch exc As Exception
                        strVecCon = StrDup(100, "0")
                    End Try
                    bolExisteCon = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdCon.Dispose() : dapCon.Dispose() : darCon.Close()
            cnnBDNomCon.Close() : cnnBDNomCon.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reads the NomEmp row for strClave on cnnBDNomEmp, which the caller must have open. When no
    ''' row matches, strNomCom, datFecIng, strStaBaj and datFecBaj are not reassigned.
    ''' </summary>
    Private Sub Leer_Emp2()
        'lee el archivo de empleados para verificar si se trata de una baja
        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp WHERE " & _
                "NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        ' The first character of modVecNom chooses the name order: "1" joins
                        ' columns 4, 5 and 3; any other value joins 3, 4 and 5.
                        If Mid(modVecNom, 1, 1) = "1" Then
                            strNomCom = darEmp.GetString(4).Trim & " " & darEmp.GetString(5).Trim & " " & darEmp.GetString(3).Trim
                        Else
                            strNomCom = darEmp.GetString(3).Trim & " " & darEmp.GetString(4).Trim & " " & darEmp.GetString(5).Trim
                        End If
                    Catch exc As Exception
                        strNomCom = ""
                    End Try
                    Try
                        ' Unreadable hire and leave dates fall back to today, and an unreadable
                        ' status falls back to "0".
                        datFecIng = darEmp.GetDateTime(36)
                    Catch exc As Exception
                        datFecIng = Today.Date
                    End Try
                    Try
                        strStaBaj = darEmp.GetString(37).Trim
                    Catch exc As Exception
                        strStaBaj = "0"
                    End Try
                    Try
                        datFecBaj = darEmp.GetDateTime(38)
                    Catch exc As Exception
                        datFecBaj = Today.Date
                    End Try
                    bolExisteEmp = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            ' The reader must be closed before the next Leer_Emp2 call, because only one open
            ' reader per connection is allowed.
            cmdEmp.Dispose() : dapEmp.Dispose() : darEmp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' PreparaStr turns the Decimal amounts into quoted text for the UPDATE; the update runs on the
    ''' open cnnBDNom through Actualiza_Datos2.
    ''' </summary>
    Private Sub Grabar_IsptFav()
        strEmp = "UPDATE NomEmp SET " & _
                 "NomEmp_IsptFavor = " & PreparaStr(decIsptFav) & " ," & _
                 "NomEmp_IsptSaldo = " & PreparaStr(decIsptSal) & " " & _
                 "WHERE NomEmp_Cve = " & PreparaStr(strClave)
        dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDNom)
        strDatos = strEmp
        Actualiza_Datos2()
    End Sub

    ''' <summary>
    ''' Fills dasEmp from vwEmpNomAcum. The filled DataTable stays usable after the connection
    ''' closes, and later steps read its rows and write computed columns into them.
    ''' </summary>
    Private Sub Carga_Emps()
        'carga los empleados dados de baja posterior a la fecha hasta proceso
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT * FROM vwEmpNomAcum "
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills aNomc on each in-memory employee row using Leer_Emp2, and advances the progress bar
    ''' once per employee.
    ''' </summary>
    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
            '///carga la información con la que se trabajará
            'abre la conexión a la tabla de empleados para consultar la que corresponda
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            For intI = 0 To (davEmp.Count - 1)
                pbar1.PerformStep()
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    'saca el nombre completo del trabajador
                    Try
                        strClave = dr1.Item("aCve")
                        Leer_Emp2()
                        dr1.Item("aNomc") = strNomCom.Trim
                    Catch exc As Exception
                        'nada
                    End Try
                Catch exc As Exception
                    MessageBox.Show(exc.Message)
                End Try
            Next intI
            cnnBDNomEmp.Close() : cnnBDNomEmp.Dispose()
        End If
    End Sub

End Class
