' Supports the main payroll menu form. It opens short-lived SQL Server connections to look up a
' bank and a city by key into shared module fields, and tests whether each database can be opened.
' It also builds the connection strings, picks a connection-mode label and fills the menu-item
' table. Two timers animate the logo: Timer2 counts ticks and then starts Timer1, which redraws
' the logo one degree further per tick until a full turn and then stops itself. Define_conexion
' must run before Leer_Banco, Leer_Ciudad, PruebaConexion_BDNom and PruebaConexion_BDSeg, because
' they read the connection strings it fills.
Imports System.Drawing.Drawing2D
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmNom_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Private Sub Leer_Banco()
        'Leer para obtener los datos del banco (Cve del SAT)
        '----------------------------------------------------
        modNomBan = ""
        ' Both outputs are cleared first, so a bank key with no matching row leaves modNomBan and
        ' modCveBanSat empty rather than holding the previous lookup.
        modCveBanSat = ""
        Try
            'Asigna valores a la conexión
            cnnBDNomBan.ConnectionString = modstrcnnBDNom
            cnnBDNomBan.Open()
            ' SELECT * is read by column position (1 and 16 below), so the result depends on the
            ' column order of the NomBan table.
            strBan = "SELECT * FROM NomBan WHERE NomBan_Num = @NomBan_Num"
            cmdBan = New SqlCommand(strBan, cnnBDNomBan)
            cmdBan.Parameters.AddWithValue("@NomBan_Num", modCveBan)
            dapBan.SelectCommand = New SqlCommand(strBan, cnnBDNomBan)
            dapBan.SelectCommand.Parameters.AddWithValue("@NomBan_Num", modCveBan)
            darBan = cmdBan.ExecuteReader()
            If darBan.HasRows = True Then
                ' Only the first matching row is read; any further rows with the same key are
                ' ignored.
                If darBan.Read() Then
                    Try
                        ' GetString throws on a NULL or non-string column, and the inner Try turns
                        ' that into an empty value instead of aborting the whole lookup.
                        modNomBan = darBan.GetString(1).Trim()
                    Catch ex As Exception
                        modNomBan = ""
                    End Try
                    Try
                        modCveBanSat = darBan.GetString(16).Trim()
                    Catch ex As Exception
                        modCveBanSat = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Runs on success and failure alike. The reader is closed before the connection, and
            ' the connection is disposed, so every call opens a fresh one.
            cmdBan.Dispose()
            dapBan.Dispose()
            If darBan IsNot Nothing Then darBan.Close()
            cnnBDNomBan.Close()
            cnnBDNomBan.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each tick draws PicLogoF's image rotated by intIr degrees into PicLogo, then advances intIr
    ''' by one. After the frame for 360 degrees, intIr exceeds 360, the timer disables itself, and
    ''' the counter resets to 1 so the next run starts at one degree.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        strRota = intIr
        intIr = intIr + 1
        Dim bmFuente As Bitmap
        Dim bmNuevo As Bitmap
        Dim p_astPfDst(3) As Point
        Dim i_snPosX As Single
        Dim i_snPosY As Single
        Dim i_snSrcCtrX As Single
        Dim i_snSrcCtrY As Single
        Dim gCliente As Graphics

        Dim i_snTemp As Single
        Dim lngPos As Long
        Dim sngTheta As Single
        Dim sngSin As Single
        Dim sngCos As Single
        Dim i_sngDstX As Single
        Dim i_sngDstY As Single

        ' Guarda la imagen original.
        bmFuente = New Bitmap(PicLogoF.Image)

        ' Base size based on image size
        i_snTemp = bmFuente.Width
        ' These hold the full width and height despite the Ctr names; the centre is taken as half
        ' of them further down.
        i_snSrcCtrX = i_snTemp
        i_snSrcCtrY = bmFuente.Height

        ' Asigna los puntos destino.  Recordar que el brinco X es i_snSrcCtrX que es
        ' el ancho de la imagen en pixeles y el brinco Y es i_snSrcCtrY que es el 
        ' alto de la imagen en pixeles
        i_snTemp = 1
        ' The four corners of the source image, in the order upper-left, upper-right, lower-left,
        ' lower-right.
        p_astPfDst(0) = New Point(0, 0)
        p_astPfDst(1) = New Point(CType(i_snSrcCtrX, Integer), 0)
        p_astPfDst(2) = New Point(0, CType(i_snSrcCtrY, Integer))
        p_astPfDst(3) = New Point(CType(i_snSrcCtrX, Integer), CType(i_snSrcCtrY, Integer))

        ' Traslada los puntos al origen.
        i_snPosX = i_snSrcCtrX / 2.0
        i_snPosY = i_snSrcCtrY / 2.0
        For lngPos = 0 To 3
            p_astPfDst(lngPos).X = CType(p_astPfDst(lngPos).X - i_snPosX, Integer)
            p_astPfDst(lngPos).Y = CType(p_astPfDst(lngPos).Y - i_snPosY, Integer)
        Next lngPos

        ' Rota.
        sngTheta = CType(Single.Parse(strRota) * Math.PI / 180, Single)
        sngSin = CType(Math.Sin(CType(sngTheta, Double)), Single)
        sngCos = CType(Math.Cos(CType(sngTheta, Double)), Single)
        For lngPos = 0 To 3
            i_sngDstX = p_astPfDst(lngPos).X
            i_sngDstY = p_astPfDst(lngPos).Y
            ' Standard 2D rotation, rounded to integer pixels. At 90 degrees (sin 1, cos about 0),
            ' (x,y) becomes (y,-x). The 100x50 corners then become (-25,-50), (-25,50), (25,-50)
            ' and (25,50).
            p_astPfDst(lngPos).X = CType(i_sngDstX * sngCos + i_sngDstY * sngSin, Integer)
            p_astPfDst(lngPos).Y = CType(-i_sngDstX * sngSin + i_sngDstY * sngCos, Integer)
        Next lngPos

        ' Busca el lugar más izquierdo y más arriba.
        i_sngDstX = p_astPfDst(0).X
        i_sngDstY = p_astPfDst(0).Y
        For lngPos = 1 To 3
            If i_sngDstX > p_astPfDst(lngPos).X Then
                i_sngDstX = p_astPfDst(lngPos).X
            End If
            If i_sngDstY > p_astPfDst(lngPos).Y Then
                i_sngDstY = p_astPfDst(lngPos).Y
            End If
        Next lngPos

        ' Mueve hacia el origen el nuevo Bitmap.
        For lngPos = 0 To 3
            p_astPfDst(lngPos).X = CType(p_astPfDst(lngPos).X - i_sngDstX, Integer)
            p_astPfDst(lngPos).Y = CType(p_astPfDst(lngPos).Y - i_sngDstY, Integer)
        Next lngPos

        ' Redimensiona el Bitmap.
        bmNuevo = New Bitmap(CType(-2 * i_sngDstX, Integer), CType(-2 * i_sngDstY, Integer))
        gCliente = Graphics.FromImage(bmNuevo)

        ' Dibuja el Bitmap rotado.
        ReDim Preserve p_astPfDst(2)
        gCliente.DrawImage(bmFuente, p_astPfDst)
        gCliente.Dispose()
        bmFuente.Dispose()

        ' Muestra el Bitmap rotado.
        Dim imgAnterior As Image = PicLogo.Image
        PicLogo.Image = bmNuevo
        ' The previous frame is disposed to release its bitmap. The original logo held in PicLogoF
        ' is excluded so that the source image is never freed.
        If imgAnterior IsNot Nothing AndAlso imgAnterior IsNot PicLogoF.Image Then imgAnterior.Dispose()
        If intIr > 360 Then
            Timer1.Enabled = False
            intIr = 1
        End If
    End Sub

    ''' <summary>
    ''' Counts Timer2 ticks and restarts the rotation each time intJr reaches intSegundos, then
    ''' resets to 1. The check is for equality, so the rotation starts only when the counter lands
    ''' exactly on intSegundos.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        intJr = intJr + 1
        If intJr = intSegundos Then
            Timer1.Enabled = True
            intJr = 1
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string when the security database can be opened, or the exception message
    ''' when it cannot. An already open connection is reported as success without being touched.
    ''' </summary>
    Public Function PruebaConexion_BDSeg(Optional ByVal UserName As String = "", _
              Optional ByVal Password As String = "", _
              Optional ByVal DataSource As String = "") As String
        Dim StrRegresa As String
        If cnnBDSEG.State <> ConnectionState.Open Then
            Try
                cnnBDSEG.ConnectionString = modstrCnnBDSEG
                cnnBDSEG.Open()
                StrRegresa = ""
            Catch ex As Exception
                MessageBox.Show("No puede abrir la Base de Datos " & Chr(13) & cnnBDSEG.Database, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                StrRegresa = ex.Message
            Finally
                ' The connection is always closed and disposed after the attempt, so this only
                ' tests connectivity and leaves nothing open for the caller.
                cnnBDSEG.Close()
                cnnBDSEG.Dispose()
            End Try
        Else
            StrRegresa = ""
        End If
        Return StrRegresa
    End Function

    ''' <summary>
    ''' Same test as PruebaConexion_BDSeg but against the connection string in modstrcnnBDOpe. The
    ''' error box shows the exception message rather than the database name.
    ''' </summary>
    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", _
        Optional ByVal Password As String = "", _
        Optional ByVal DataSource As String = "") As String
        Dim StrRegresa As String
        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                StrRegresa = ""
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                StrRegresa = ex.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            StrRegresa = ""
        End If
        Return StrRegresa
    End Function

    ''' <summary>
    ''' Same open-then-close test for the payroll database, using modstrcnnBDNom built by
    ''' Define_conexion.
    ''' </summary>
    Public Function PruebaConexion_BDNom(Optional ByVal UserName As String = "", _
            Optional ByVal Password As String = "", _
            Optional ByVal DataSource As String = "") As String
        Dim StrRegresa As String
        If cnnBDNom.State <> ConnectionState.Open Then
            Try
                cnnBDNom.ConnectionString = modstrcnnBDNom
                cnnBDNom.Open()
                StrRegresa = ""
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                StrRegresa = ex.Message
            Finally
                cnnBDNom.Close()
                cnnBDNom.Dispose()
            End Try
        Else
            StrRegresa = ""
        End If
        Return StrRegresa
    End Function

    ''' <summary>
    ''' Fills ctrlMenu positions 1 to 105 with the menu items, grouped by menu section. Position 0
    ''' is not assigned here, and any code that walks the array by index depends on this fixed
    ''' numbering.
    ''' </summary>
    Private Sub Carga_controles()
        'Catálogo
        ctrlMenu(1) = mnuAltNom
        ctrlMenu(2) = mnuAltCalcNomina
        ctrlMenu(3) = mnuAltaCveProt
        ctrlMenu(4) = mnuAltaNomProt
        ctrlMenu(5) = mnuGenNom
        ctrlMenu(6) = mnuAltPrestamos
        ctrlMenu(7) = mnuAltAhorros
        ctrlMenu(8) = mnuAltDefIngSujDed
        ctrlMenu(9) = mnuAltEmp
        ctrlMenu(10) = mnuAltRepPer
        ctrlMenu(11) = mnuAltClaCon
        ctrlMenu(12) = mnuAltDep
        ctrlMenu(13) = mnuAltPue
        ctrlMenu(14) = mnuAltGpo
        ctrlMenu(15) = mnuAltCiud
        ctrlMenu(16) = mnuAltaBancos
        ctrlMenu(17) = mnuAltCenCto
        ctrlMenu(18) = mnuAltTabIspt
        ctrlMenu(19) = mnuAltTabSubEmp
        ctrlMenu(20) = mnuAltPorImss
        ctrlMenu(21) = mnuAltTabAguVac
        ctrlMenu(22) = mnuAltTabAplCon
        ctrlMenu(23) = mnuAltConIngDed
        ctrlMenu(24) = mnuAltConDem
        ctrlMenu(25) = mnuAltCarta
        ctrlMenu(26) = mnuAltCont
        ctrlMenu(27) = mnuAltHist
        ctrlMenu(28) = mnuAltCurVit
        ctrlMenu(29) = mnuAltPatrones
        ctrlMenu(30) = mnuAltIncap
        'Reportes
        ctrlMenu(31) = mnuRepEmp
        ctrlMenu(32) = mnuRepAntig
        ctrlMenu(33) = mnuRepOnom
        ctrlMenu(34) = mnuRepPer
        ctrlMenu(35) = mnuRepClaCon
        ctrlMenu(36) = mnuRepDep
        ctrlMenu(37) = mnuRepPue
        ctrlMenu(38) = mnuRepGpo
        ctrlMenu(39) = mnuRepCiu
        ctrlMenu(40) = mnuRepBan
        ctrlMenu(41) = mnuRepCenCto
        ctrlMenu(42) = mnuRepTabIsp
        ctrlMenu(43) = mnuRepTabSubEmp
        ctrlMenu(44) = mnuRepPorImss
        ctrlMenu(45) = mnuRepTabAguVac
        ctrlMenu(46) = mnuRepTabAplCon
        ctrlMenu(47) = mnuRepConIngDed
        ctrlMenu(48) = mnuRepConDem
        ctrlMenu(49) = mnuRepNominas
        ctrlMenu(50) = mnuRepNomProt
        ctrlMenu(51) = mnuRepPreNom
        ctrlMenu(52) = mnuRepPreNomResumen
        ctrlMenu(53) = mnuRepPreNomNominas
        ctrlMenu(54) = mnuRepNom
        ctrlMenu(55) = mnuRepNomRes
        ctrlMenu(56) = mnuRepNominas
        ctrlMenu(57) = mnuDesgBill
        ctrlMenu(58) = mnuRepDistContab
        ctrlMenu(59) = mnuRepAcum
        ctrlMenu(60) = mnuRepAcumCon
        ctrlMenu(61) = mnuRepIngDed
        ctrlMenu(62) = mnuRepConPer
        ctrlMenu(63) = mnuRepDecAnual
        ctrlMenu(64) = mnuRepAnuPtu
        ctrlMenu(65) = mnuRepReciboNom
        ctrlMenu(66) = mnuRepRecLiq
        ctrlMenu(67) = mnuRepEti
        ctrlMenu(68) = mnuRepPrest
        ctrlMenu(69) = mnuRepAho
        ctrlMenu(70) = mnuRepVac
        ctrlMenu(71) = mnuRepCalcVac
        ctrlMenu(72) = mnuRepAgu
        ctrlMenu(73) = mnuRepListFirm
        ctrlMenu(74) = mnuRepAbm
        'Procesos
        ctrlMenu(75) = mnuAltCalcPtu
        ctrlMenu(76) = mnuAltCalIsptFav
        'Utilerias
        ctrlMenu(77) = mnuRepSalInt
        ctrlMenu(78) = mnuManCreArchTrf
        ctrlMenu(79) = mnuRepImsMen
        ctrlMenu(80) = mnuRepImsBim
        ctrlMenu(81) = mniImsInscTra
        ctrlMenu(82) = mnuImsBaj
        ctrlMenu(83) = mnuImsModSal
        ctrlMenu(84) = mnuCrearSua
        ctrlMenu(85) = mnuRepPatrones
        ctrlMenu(86) = mnuRepIncap
        ctrlMenu(87) = mnuRepCarta
        ctrlMenu(88) = mnuRepCont
        ctrlMenu(89) = mnuRepHist
        ctrlMenu(90) = mnuRepCurVi
        ctrlMenu(91) = mnuRepCred
        ctrlMenu(92) = mnuTarjTie
        ctrlMenu(93) = mnuRepTarEti
        ctrlMenu(94) = mnuRepTarjeton
        ctrlMenu(95) = mnuManPar
        ctrlMenu(96) = mnuManDatGrl
        ctrlMenu(97) = mnuManPer
        ctrlMenu(98) = mnuManDefCta
        ctrlMenu(99) = mnuManAltSvrSmtp
        ctrlMenu(100) = mnuManFolios
        ctrlMenu(101) = mnuManAbm
        ctrlMenu(102) = mnuManDiaIngPtu
        ctrlMenu(103) = mnuConSeg
        ctrlMenu(104) = mnuBorSeg
        ctrlMenu(105) = mnuCieAnu
    End Sub

    Private Sub Define_conexion()
        claLic.Leer_servidor()
        modstrBDSEG = "BDSeg"
        ' POOLING=FALSE makes each Close end the physical connection. The open-and-close pattern
        ' used by the other methods therefore really connects and disconnects every time.
        modstrCnnBDSEG = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDSEG & ";POOLING=FALSE"
        modstrBDNom = "BDNom"
        modstrcnnBDNom = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDNom & ";POOLING=FALSE"
        ' Asigna_modCnx has to run before the status bar is updated, because it sets strNomSvr
        ' shown in panel 4.
        Asigna_modCnx()
        sbaPrincipal.Panels(4).Text = strNomSvr
        sbaPrincipal.Panels(5).Text = modSvrSql
    End Sub

    Private Sub Asigna_modCnx()
        ' Maps the six-character access code to a connection mode and its label: 0 Local, 1 Red, 2
        ' Internet. Any unrecognised code falls back to mode 0, Local.
        Select Case modAccBD
            Case "010010"
                modCnx = 0
                strNomSvr = "Local"
            Case "010110"
                modCnx = 1
                strNomSvr = "Red"
            Case "011010"
                modCnx = 2
                strNomSvr = "Internet"
            Case Else
                modCnx = 0
                strNomSvr = "Local"
        End Select
    End Sub

    Private Sub Modifica_LicSvr()
        claLic.Leer_servidor()
        ' An empty server name is replaced by (local), the SQL Server name for the default
        ' instance on the same machine.
        If Len(modSvrSql) = 0 Then
            modSvrSql = "(local)"
        End If
        'Modificación para cambiar el SA
        modPswSql = modPswSqlNew
    End Sub

    Private Sub Crear_carpeta()
        If Not Directory.Exists("c:\Prueba") Then
            Directory.CreateDirectory("c:\Prueba")
        End If
        If Not Directory.Exists("c:\Prueba2\SubPrueba") Then
            Directory.CreateDirectory("c:\Prueba2\SubPrueba")
        End If
    End Sub

    ''' <summary>
    ''' Changes the SQL login password with the SQL Server system procedure sp_password (old
    ''' password, new password, login name). It passes them as parameters modPswSql, modPswSqlNew
    ''' and modSa over the cnnBDOpe connection.
    ''' </summary>
    Private Sub ModificaPasswordSql()
        ' Sub que se utiliza para modificar el nuevo sa capturado
        '--------------------------------------------------------------------------------------------------
        Try
            cnnBDOpe.ConnectionString = strcnnBDOpe
            cnnBDOpe.Open()
            strParametros = "EXEC sp_password @PswAnt, @PswNvo, @Usuario"
            cmdParametros = New SqlCommand(strParametros, cnnBDOpe)
            cmdParametros.Parameters.AddWithValue("@PswAnt", modPswSql)
            cmdParametros.Parameters.AddWithValue("@PswNvo", modPswSqlNew)
            cmdParametros.Parameters.AddWithValue("@Usuario", modSa)
            dapParametros.UpdateCommand = New SqlCommand(strParametros, cnnBDSEG)
            dapParametros.UpdateCommand.Parameters.AddWithValue("@PswAnt", modPswSql)
            dapParametros.UpdateCommand.Parameters.AddWithValue("@PswNvo", modPswSqlNew)
            dapParametros.UpdateCommand.Parameters.AddWithValue("@Usuario", modSa)
            ' The password change happens only here, through cmdParametros on the cnnBDOpe
            ' connection.
            cmdParametros.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapParametros.Dispose()
            cmdParametros.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Prepares a text value for use in SQL. Blank or all-whitespace input becomes the literal text
    ''' NULL; anything else has every single quote removed and is trimmed. For example, " O'Neil "
    ''' becomes "ONeil".
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String
        Dim regresaString As String
        If strValor.Trim = "" Then
            regresaString = "NULL"
        Else
            regresaString = Replace(strValor, "'", "").Trim()
        End If
        Return regresaString
    End Function

    ''' <summary>
    ''' Same open-then-close test for the accounting database, but with no message box; the caller
    ''' gets only the returned message.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", _
               Optional ByVal Password As String = "", _
               Optional ByVal DataSource As String = "") As String
        Dim StrRegresa As String
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                StrRegresa = ""
            Catch ex As Exception
                StrRegresa = ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            StrRegresa = ""
        End If
        Return StrRegresa
    End Function

    Private Sub Conexion_a_Contabilidad()
        Dim strRes As String
        strRes = PruebaConexion_BDCnt()
        ' A non-empty result means the accounting database could not be opened. The label turns
        ' red, and staCnx is set to 0.
        If Not strRes = "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            staCnx = 0
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            staCnx = 1
        End If
        'Verificar que en nómina esté activada la conexión a contabilidad
        If Mid(modVecNom, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.")
            staCnx = 0
        End If
        ' The final state is copied to the module-level field so other code sees the combined
        ' result of the test and the switch.
        modStaCnx = staCnx
    End Sub

    Private Sub ConceptosDefinidos_PorSistema()
        'Variables para ingresos
        '--------------------------------------------------
        modCveOrd = "01"
        modCveSep = "02"
        modCveHorExt = "03"
        modCveAgu = "11"
        modCvePtu = "12" 'Participación de las  Utilidades
        modCvePriDom = "13"
        modCveVac = "14"
        modCvePriVac = "15"
        modCveIndem = "16"
        modCvePriAntig = "17"
        'Para empresas que se dividen sus trabajadores en términos de reparto de utilidades, se debe considerar
        'una cve computable
        modCveComp = "18"
        'Variables para deducciones
        '--------------------------------------------------
        modCveIspt = "01"
        modCveImss = "02"
        modCveInfo = "03"
    End Sub


    ''' <summary>
    ''' Looks up a city by modCveCiu and sets bolExisteRegistro to True only when a row is found.
    ''' strCiu and strEdo are not cleared beforehand, so callers must check bolExisteRegistro rather
    ''' than the strings.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            bolExisteRegistro = False
            'Asigna valores a la conexión
            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()
            strCiudades = "SELECT * FROM NomCiu WHERE NomCiu_Cve = @NomCiu_Cve"
            cmdCiudades = New SqlCommand(strCiudades, cnnBDNomCiu)
            cmdCiudades.Parameters.AddWithValue("@NomCiu_Cve", modCveCiu)
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDNomCiu)
            dapCiudades.SelectCommand.Parameters.AddWithValue("@NomCiu_Cve", modCveCiu)
            darCiudades = cmdCiudades.ExecuteReader()
            If darCiudades.HasRows = True Then
                If darCiudades.Read() Then
                    Try
                        ' Column 1 is read as the city name and column 2 as the state. A NULL or
                        ' non-string value is caught and stored as an empty string.
                        strCiu = darCiudades.GetString(1).Trim()
                    Catch ex As Exception
                        strCiu = ""
                    End Try
                    Try
                        strEdo = darCiudades.GetString(2).Trim()
                    Catch ex As Exception
                        strEdo = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' As in Leer_Banco, the reader is closed before the connection is closed and disposed,
            ' on both the success and the error path.
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()
        End Try
    End Sub

End Class
