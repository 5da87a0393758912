Option Strict Off
Option Explicit On
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System
Imports SF_ConectorWS_TypeLib
'Imports ZXing.BarcodeFormat
Imports ZXing
Imports System.IO
Imports System.Text
Partial Public Class frmNom_ManParametros
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Builds a SQL literal from text: blank or whitespace-only input gives the bare word NULL, and
	''' anything else is trimmed and wrapped in single quotes. For example, " O'Neil " becomes
	''' 'O''Neil'. Every query in this class is built by joining these literals into the SQL text.
	''' </summary>
	Private Function PreparaStr(ByVal strValor As String) As String
		'*************************************************************************
		'*Prepara los campos tipo TEXT para ser insertados o actualizados en SQL *
		'*************************************************************************
		If strValor.Trim = "" Then
			PreparaStr = "NULL"
			Exit Function
		End If
		
		' Doubling each single quote keeps a quote inside the value from closing the literal
		' early. The doubling happens before the trim, so only the outer spaces are removed.
		strValor = Replace(strValor, "'", "''")
		PreparaStr = "'" & strValor.Trim & "'"
	End Function
	
	''' <summary>
	''' Returns an empty string when the accounting database can be reached, or the exception
	''' message when it cannot. Callers test the result against "".
	''' </summary>
	Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
		' An already open connection is taken as proof of access and is not tested again. Only a
		' closed connection gets a trial open, followed by a close and dispose.
		If cnnBDCnt.State <> ConnectionState.Open Then
			Try 
				cnnBDCnt.ConnectionString = modstrcnnBDCnt 
				cnnBDCnt.Open()
				PruebaConexion_BDCnt = ""
			Catch Excepcion As Exception
				PruebaConexion_BDCnt = Excepcion.Message
			Finally
				cnnBDCnt.Close()
				cnnBDCnt.Dispose()
			End Try
			Exit Function
		End If
		' Reached only when the connection was already open, and it is left open.
		PruebaConexion_BDCnt = ""
	End Function
	
	''' <summary>
	''' Sets the status label, the tooltip and staCnx from two checks run in order. The connection
	''' test comes first, and the manual switch in modVecNom runs second, so the manual switch can
	''' override a successful test.
	''' </summary>
	Private Sub Conexion_a_Contabilidad()

		If PruebaConexion_BDCnt <> "" Then
			lblMsgBD.ForeColor = System.Drawing.Color.Red
			lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
			ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
			' modIntCnx is cleared only on a failed connection. The manual switch further down
			' changes staCnx but leaves modIntCnx as it is.
			staCnx = "0"
            modIntCnx = 0
        Else
			lblMsgBD.ForeColor = System.Drawing.Color.Blue
			lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
			ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
			staCnx = "1"
		End If
		
		' Mid is 1-based, so this reads the tenth character. If modVecNom is shorter than ten
		' characters, Mid returns "" and the override is skipped.
		If Mid(modVecNom, 10, 1) = "0" Then
			lblMsgBD.ForeColor = System.Drawing.Color.Red
			lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
			ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.")
			staCnx = "0"
		End If
		
		' The module-level copy gets the final value of staCnx, after both checks have run.
		modStaCnx = staCnx
	End Sub
	
	''' <summary>
	''' Looks up the accounting parameter row whose key is strClaveCnt and stores its third column
	''' in modVecAud. bolExisteRegistro becomes True only when that column is read without error.
	''' </summary>
	Private Sub Leer_ParametrosCnt()
		Try 
			bolExisteRegistro = False
			
			cnnBDCnt.ConnectionString = modstrcnnBDCnt 
			cnnBDCnt.Open()
			
			strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
			
			cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
			dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
			darCnt = cmdCnt.ExecuteReader
			If darCnt.HasRows Then
				If darCnt.Read Then
					Try 
						' GetString takes a zero-based ordinal and throws on a DBNull or a
						' non-string column. In that case the inner catch shows the message and
						' bolExisteRegistro stays False.
						modVecAud = darCnt.GetString(2)
						
						bolExisteRegistro = True
					Catch excep As Exception
						MessageBox.Show(excep.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
						
					End Try
				End If
			End If
		Catch Excepcion As Exception
			MessageBox.Show(Excepcion.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
			
		Finally
			cmdCnt.Dispose()
			dapCnt.Dispose()
			If darCnt IsNot Nothing Then darCnt.Close()
			cnnBDCnt.Close()
			cnnBDCnt.Dispose()
		End Try
	End Sub
	
	''' <summary>
	''' Looks up the policy type in modTipPol, shows its second column in lblTipPol and sets
	''' bolExisteTipPol. If no row matches, the label keeps its previous text.
	''' </summary>
	Private Sub Leer_TipPol()
		Try 
			bolExisteTipPol = False
			
			cnnBDCnt.ConnectionString = modstrcnnBDCnt 
			cnnBDCnt.Open()
			
			strTipPol = "SELECT * FROM CntTipPol WHERE CntTipPol_Clave = " & PreparaStr(modTipPol)
			
			cmdTipPol = New SqlClient.SqlCommand(strTipPol, cnnBDCnt)
			dapTipPol.SelectCommand = New SqlClient.SqlCommand(strTipPol, cnnBDCnt)
			darTipPol = cmdTipPol.ExecuteReader
			If darTipPol.HasRows Then
				If darTipPol.Read Then
					' Only the first matching row is read. Any further rows with the same key are
					' ignored.
					lblTipPol.Text = darTipPol.GetString(1)
					bolExisteTipPol = True
				End If
			End If
		Catch Excepcion As Exception
			MessageBox.Show(Excepcion.Message)
		Finally
			cmdTipPol.Dispose()
			dapTipPol.Dispose()
			If darTipPol IsNot Nothing Then darTipPol.Close()
			cnnBDCnt.Close()
			cnnBDCnt.Dispose()
		End Try
		
	End Sub

    ''' <summary>
    ''' Assigns the fixed two-character keys of the system-defined concepts to module fields.
    ''' </summary>
    Private Sub ConceptosDefinidos_PorSistema()
        modCveOrd = "01"
        modCveSep = "02"
        modCveHorExt = "03"
        modCveAgu = "11"
        modCvePtu = "12"
        modCvePriDom = "13"
        modCveVac = "14"
        modCvePriVac = "15"
        modCveIndem = "16"
        modCvePriAntig = "17"
        modCveComp = "18"

        ' These three reuse the values 01 to 03 from the group above.
        modCveIspt = "01"
        modCveImss = "02"
        modCveInfo = "03"
    End Sub

	''' <summary>
	''' Builds the report file path for the format picked by intFor (1 to 7) from the matching text
	''' box, and returns whether that file exists. If intFor is outside 1 to 7, strArchivo keeps
	''' whatever value it had before.
	''' </summary>
	Private Function Valida_Formato() As Boolean
		Select Case intFor
			Case 1
				If chkRecCfdi.Checked Then
					' For example, with txtRecNom holding "2" and chkRecCfdi unchecked, the path
					' ends in \ReciboNom2.rpt. With chkRecCfdi checked, it ends in
					' \cyrRecNomCfdi2.rpt.
					strArchivo = strPF & strDirSie & strDirRep & "\cyrRecNomCfdi" & txtRecNom.Text & ".rpt"
				Else
					strArchivo = strPF & strDirSie & strDirRep & "\ReciboNom" & txtRecNom.Text & ".rpt"
				End If
			Case 2
				strArchivo = strPF & strDirSie & strDirRep & "\ReciboLiq" & txtForLiq.Text & ".rpt"
			Case 3
				strArchivo = strPF & strDirSie & strDirRep & "\Etiquetas" & txtForEti.Text & ".rpt"
			Case 4
				strArchivo = strPF & strDirSie & strDirRep & "\Credencial" & txtForCred.Text & ".rpt"
			Case 5
				strArchivo = strPF & strDirSie & strDirRep & "\Tarjeton" & txtForTarj.Text & ".rpt"
			Case 6
				strArchivo = strPF & strDirSie & strDirRep & "\TarjetaTiempo" & txtForTti.Text & ".rpt"
			Case 7
				strArchivo = strPF & strDirSie & strDirRep & "\EtiquetasTarjeta" & txtForEtTt.Text & ".rpt"
		End Select
		' On success, only the error marks on txtRecNom, txtForEti and txtForLiq are cleared.
		If System.IO.File.Exists(strArchivo) Then
			ErrorProv.SetError(txtRecNom, "")
			ErrorProv.SetError(txtForEti, "")
			ErrorProv.SetError(txtForLiq, "")
		Else
			' On failure, the error text goes on the text box that matches intFor, and the
			' ErrorProvider keeps showing it until it is cleared.
			Beep()
			Select Case intFor
				Case 1
					ErrorProv.SetError(txtRecNom, "No existe el recibo de nómina")
				Case 2
					ErrorProv.SetError(txtForLiq, "No existe el recibo de liquidación")
				Case 3
					ErrorProv.SetError(txtForEti, "No existe el formato de etiquetas")
				Case 4
					ErrorProv.SetError(txtForCred, "No existe el formato de credencial")
				Case 5
					ErrorProv.SetError(txtForTarj, "No existe el formato de tarejetón")
				Case 6
					ErrorProv.SetError(txtForTti, "No existe el formato de tarjeta de tiempo")
				Case 7
					ErrorProv.SetError(txtForEtTt, "No existe el formato de etiquetas para tarjeta de tiempo")
			End Select
			Valida_Formato = False
			Exit Function
		End If
		
		Valida_Formato = True
	End Function
	
	
	''' <summary>
	''' Any text that CDec cannot convert, including an empty box, becomes 0. The box is then
	''' rewritten with two decimals, so "7.456" shows as 7.46 and "abc" shows as 0.00.
	''' </summary>
	Private Sub txtModSal_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtModSal.LostFocus
		Try
			mDecModSal = CDec(txtModSal.Text)
		Catch excep As Exception
			mDecModSal = 0
		End Try
		txtModSal.Text = Format(mDecModSal, "##0.00")
	End Sub
	
	Private Sub cmbMetCal_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMetCal.SelectedIndexChanged
		Verificar_MetPag()
	End Sub
	
	''' <summary>
	''' Sets which toolbar button, frame, fields and concept check boxes are usable for the selected
	''' calculation method. A check box that is disabled here is also unchecked, so no hidden option
	''' stays selected. No selection (-1) or an index above 5 leaves everything unchanged.
	''' </summary>
	Private Sub Verificar_MetPag()
		Select Case cmbMetCal.SelectedIndex
			Case Is = 0
				'*** Mensual
				tbaPrincipal.Buttons.Item(4).Enabled = False '* Punto
				fraParEsp.Enabled = False
				chkI08.Checked = False
				chkI08.Enabled = False
				chkI25.Checked = False
				chkI25.Enabled = False
				chkI26.Enabled = True
				chkI27.Enabled = True
				chkI28.Enabled = True
				chkI29.Enabled = True
				chkI35.Checked = False
				chkI35.Enabled = False
				chkD13.Checked = False
				chkD13.Enabled = False
				chkD16.Enabled = True
				' Each case ends with Validar_AltaConcEsp, which runs after the enabling above. It
				' can therefore still disable any box whose concept is not registered.
				Validar_AltaConcEsp()
			Case Is = 1
				'*** Quincena
				tbaPrincipal.Buttons.Item(4).Enabled = True '* Punto
				fraParEsp.Enabled = False
				chkI08.Checked = False
				chkI08.Enabled = False
				chkI25.Enabled = True
				chkI26.Enabled = True
				chkI27.Checked = False
				chkI27.Enabled = False
				chkI28.Enabled = True
				chkI29.Checked = False
				chkI29.Enabled = False
				chkI35.Checked = False
				chkI35.Enabled = False
				chkD13.Enabled = True
				chkD16.Checked = False
				chkD16.Enabled = False
				Validar_AltaConcEsp()
			Case Is = 2
				'*** Comisiones...
				tbaPrincipal.Buttons.Item(4).Enabled = False
				fraParEsp.Enabled = True
				' Habilitar_CamposEsp enables all eight fields first. Case 5 relies on this order
				' when it switches some of them back off just after.
				Habilitar_CamposEsp()
				chkI08.Enabled = True
				chkI25.Checked = False
				chkI25.Enabled = False
				chkI26.Enabled = True
				chkI27.Checked = False
				chkI27.Enabled = False
				chkI28.Enabled = True
				chkI29.Checked = False
				chkI29.Enabled = False
				chkI35.Checked = False
				chkI35.Enabled = False
				chkD13.Enabled = True
				chkD16.Checked = False
				chkD16.Enabled = False
				Validar_AltaConcEsp()
			Case Is = 3
				'*** Partes de recepcion...
				tbaPrincipal.Buttons.Item(4).Enabled = False
				fraParEsp.Enabled = True
				Habilitar_CamposEsp()
				chkI08.Checked = False
				chkI08.Enabled = False
				chkI25.Checked = False
				chkI25.Enabled = False
				chkI26.Enabled = True
				chkI27.Enabled = True
				chkI28.Checked = False
				chkI28.Enabled = False
				chkI29.Checked = False
				chkI29.Enabled = False
				chkI35.Enabled = True
				chkD13.Checked = False
				chkD13.Enabled = False
				chkD16.Checked = False
				chkD16.Enabled = False
				Validar_AltaConcEsp()
			Case Is = 4
				'*** Recibos
				tbaPrincipal.Buttons.Item(4).Enabled = False
				fraParEsp.Enabled = True
				Habilitar_CamposEsp()
				chkI08.Checked = False
				chkI08.Enabled = False
				chkI25.Checked = False
				chkI25.Enabled = False
				chkI26.Enabled = True
				chkI27.Enabled = True
				chkI28.Enabled = True
				chkI29.Checked = False
				chkI29.Enabled = False
				chkI35.Checked = False
				chkI35.Enabled = False
				chkD13.Enabled = True
				chkD16.Checked = False
				chkD16.Enabled = False
				Validar_AltaConcEsp()
			Case Is = 5
				'*** Servicios por horas...
				tbaPrincipal.Buttons.Item(4).Enabled = False
				fraParEsp.Enabled = True
				Habilitar_CamposEsp()
				txtPunt.Enabled = False
				txtPorPunt.Enabled = True
				txtDesp1.Enabled = False
				txtDesp2.Enabled = False
				txtPorcDesp2.Enabled = False
				txtFondAho.Enabled = False
				txtPorcFondAho.Enabled = False
				txtPorAsist.Enabled = True
				chkI08.Checked = False
				chkI08.Enabled = False
				chkI25.Checked = False
				chkI25.Enabled = False
				chkI26.Enabled = True
				chkI27.Enabled = True
				chkI28.Enabled = False
				chkI29.Checked = False
				chkI29.Enabled = False
				chkI35.Checked = False
				chkI35.Enabled = False
				chkD13.Enabled = False
				chkD16.Checked = False
				chkD16.Enabled = False
				Validar_AltaConcEsp()
		End Select
	End Sub
	
	''' <summary>
	''' Enables all eight special-parameter fields without checking the selected method. Callers
	''' narrow the set afterwards where needed.
	''' </summary>
	Private Sub Habilitar_CamposEsp()
		txtPunt.Enabled = True
		txtPorPunt.Enabled = True
		txtDesp1.Enabled = True
		txtDesp2.Enabled = True
		txtPorcDesp2.Enabled = True
		txtFondAho.Enabled = True
		txtPorcFondAho.Enabled = True
		txtPorAsist.Enabled = True
	End Sub
	
	Private Sub Validar_AltaConcEsp()
		' The loop counter is the class field intI, not a local variable.
		For intI = 1 To 9
			Select Case intI
				Case Is = 1
					strTip = "0"
					strCveCon = "08"
					Leer_Con()
					If Not bolExisteCon Then
						chkI08.Checked = False
						chkI08.Enabled = False
					End If
				Case Is = 2
					strTip = "0"
					strCveCon = "25"
					Leer_Con()
					If Not bolExisteCon Then
						chkI25.Checked = False
						chkI25.Enabled = False
					End If
				Case Is = 3
					strTip = "0"
					strCveCon = "26"
					Leer_Con()
					If Not bolExisteCon Then
						chkI26.Checked = False
						chkI26.Enabled = False
					End If
				Case Is = 4
					strTip = "0"
					strCveCon = "27"
					Leer_Con()
					If Not bolExisteCon Then
						chkI27.Checked = False
						chkI27.Enabled = False
					End If
				Case Is = 5
					strTip = "0"
					strCveCon = "28"
					Leer_Con()
					If Not bolExisteCon Then
						chkI28.Checked = False
						chkI28.Enabled = False
					End If
				Case Is = 6
					strTip = "0"
					strCveCon = "29"
					Leer_Con()
					If Not bolExisteCon Then
						chkI29.Checked = False
						chkI29.Enabled = False
					End If
				Case Is = 7
					strTip = "0"
					strCveCon = "35"
					Leer_Con()
					If Not bolExisteCon Then
						chkI35.Checked = False
						chkI35.Enabled = False
					End If
				Case Is = 8
					strTip = "1"
					strCveCon = "13"
					Leer_Con()
					If Not bolExisteCon Then
						chkD13.Checked = False
						chkD13.Enabled = False
					End If
				Case Is = 9
					strTip = "1"
					strCveCon = "16"
					Leer_Con()
					If Not bolExisteCon Then
						chkD16.Checked = False
						chkD16.Enabled = False
					End If
			End Select
		Next intI
	End Sub
    Private Sub btnDemo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDemo.Click
        Beep()
        Respuesta = MessageBox.Show("El sistema asignará el usuario y contraseña de demo." & Chr(13) & "Sustituirá su datos, y se conectará al servidor de pruebas." & Chr(13) & "Confirmar...", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' MessageBox.Show returns DialogResult.Yes, and with Option Strict Off it compares equal
        ' to MsgBoxResult.Yes because both have the value 6.
        If Respuesta = MsgBoxResult.Yes Then
            ' Only provider index 0 fills in the demo credentials and checks chkDemo. The other
            ' branches are empty, so answering Yes there changes nothing.
            Select Case cmbPac.SelectedIndex
                Case Is = 0
                    '*** SF
                    txtUsuPac.Text = "<SF_DEMO_USER>"
                    txtPswPac.Text = "<SF_DEMO_PASSWORD>"
                    chkDemo.Checked = True
                Case Is = 1
                    '*** Masterdominios

                Case Is = 2
                    '*** EdiCommerce
            End Select
        End If
    End Sub

    Private Sub cmbPac_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPac.SelectedIndexChanged
        Select Case cmbPac.SelectedIndex
            Case Is = 0
                '*** SF
                lblUsu.Text = "Usuario"
                ToolTip1.SetToolTip(lblUsu, "Número de usuario Pac")
                ToolTip1.SetToolTip(txtUsuPac, "Número de usuario Pac")

                txtUsuPac.Enabled = True
                btnPath.Visible = False

            Case Is = 1
                '*** Masterdominios
                lblUsu.Text = "Path Pfx"
                ToolTip1.SetToolTip(lblUsu, "Ruta de archivo Pfx")
                ToolTip1.SetToolTip(txtUsuPac, "Ruta de archivo Pfx")

                ' With index 1 this box holds a .pfx path that the user cannot type in, so it can
                ' only be filled through btnPath.
                txtUsuPac.Enabled = False
                btnPath.Visible = True

            Case Is = 2
                '*** EdiCommerce
                lblUsu.Text = "Usuario"
                ToolTip1.SetToolTip(lblUsu, "Número de usuario Pac")
                ToolTip1.SetToolTip(txtUsuPac, "Número de usuario Pac")

                txtUsuPac.Enabled = True
                btnPath.Visible = False

        End Select

    End Sub
    ''' <summary>
    ''' Lets the user pick a .pfx file under mPathCer\Pac. The file is opened only to confirm that
    ''' it can be read, and it is closed on every path.
    ''' </summary>
    Private Sub btnPath_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPath.Click

        opfExplorador.InitialDirectory = mPathCer & "Pac\"

        opfExplorador.Filter = ("key files (*.pfx)|*.pfx")
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True

        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile()
            If (stmRuta IsNot Nothing) Then
                txtUsuPac.Text = opfExplorador.FileName.Trim
                ' A path longer than 100 characters is rejected: the box is cleared and mFeRutSel
                ' keeps its previous value.
                If Len(txtUsuPac.Text.Trim) > 100 Then
                    Beep()
                    MessageBox.Show("La longitud es mayor de 100 caracteres.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtUsuPac.Text = ""
                    stmRuta.Close()
                    Exit Sub
                End If
                mFeRutSel = txtUsuPac.Text
                stmRuta.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handler and the next one keep the two receipt options mutually exclusive, while still
    ''' allowing both to be unchecked. Unchecking the other box fires its handler, which does
    ''' nothing when its box is unchecked, so the two never loop.
    ''' </summary>
    Private Sub chkRecCfdi_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRecCfdi.CheckedChanged
        If chkRecCfdi.Checked Then
            chkRecCfdiEsp.Checked = False
        End If
    End Sub
    Private Sub chkRecCfdiEsp_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRecCfdiEsp.CheckedChanged
        If chkRecCfdiEsp.Checked Then
            chkRecCfdi.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Imports ISPT balances from a CSV file into NomEmp, after an access key and a confirmation
    ''' whose default button is No. Each line is read as employee key, name, amount in favor and
    ''' balance.
    ''' </summary>
    Private Sub PicLogo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PicLogo.Click
        Beep()
        strPsw = InputBox("Para uso exclusivo de Contoso...", "Clave de acceso...")

        ' Any input other than the expected key, including a cancelled prompt, ends the process
        ' here.
        If strPsw <> (Now.Year + Now.Month + Now.Day + 1991).ToString Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Respuesta = MessageBox.Show("Este proceso registra los saldos a favor. " & Chr(13) & "Nota: No debe haber nóminas aplicadas. " & Chr(13) & Chr(13) & "Confirmar...", "Registar saldos a favor...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            ' The initial folder is built on the drive of the current directory, taken from its
            ' first two characters.
            strTxt = Mid(CurDir, 1, 2) & "\ContosoDocs\FE\Nomina"

            opfExplorador.InitialDirectory = strTxt
            opfExplorador.Filter = ("key files (*.csv)|*.csv")
            opfExplorador.FilterIndex = 2
            opfExplorador.RestoreDirectory = True

            ' Cancelling the dialog exits before any connection is opened.
            If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
                stmRuta = opfExplorador.OpenFile()
                If (stmRuta IsNot Nothing) Then
                    strTxt = opfExplorador.FileName.Trim
                    stmRuta.Close()

                End If
            Else
                Exit Sub
            End If

            ' Employee lookups through Leer_Emp use cnnBDNomEmp, and updates through
            ' Actualiza_datos2 use cnnBDNom. Both connections must be open before the loop starts.
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            FileOpen(1, strTxt, OpenMode.Input)
            Try
            While Not EOF(1)
                '*** Lee las lineas de la primera a la última
                strLinea = LineInput(1)

                ' A plain split on commas has no quoting, so a field that contains a comma shifts
                ' every later field by one.
                arrValores = Split(strLinea, ",")

                Try
                    strCveEmp = arrValores(0).Trim
                    ' Keys are left-padded with zeros to five characters, so "42" becomes "00042".
                    ' A key longer than five characters makes StrDup throw, and the key becomes
                    ' "".
                    strCveEmp = StrDup(5 - Len(strCveEmp), "0") & strCveEmp
                Catch excep As Exception
                    strCveEmp = ""
                End Try

                Try
                    strNomEmp = arrValores(1).Trim
                Catch excep As Exception
                    strNomEmp = ""
                End Try

                ' A missing or non-numeric field is stored as 0. For example, the line
                ' "42,Ana,125.50" gives 125.50 in favor and 0 as the balance.
                Try
                    decIsptFav = CDec(arrValores(2))
                Catch excep As Exception
                    decIsptFav = 0
                End Try

                Try
                    decIsptSal = CDec(arrValores(3))
                Catch excep As Exception
                    decIsptSal = 0
                End Try

                ' Only employees that already exist are updated. Lines with an unknown key are
                ' skipped without any message.
                Leer_Emp()
                If bolExisteEmp Then
                    ' The amounts go into the SQL as quoted text through PreparaStr, and 0 becomes
                    ' '0', not NULL, because "0" is not blank.
                    strEmp = "UPDATE NomEmp SET " _
                    & "NomEmp_IsptFavor = " & PreparaStr(CStr(decIsptFav)) & " ," _
                    & "NomEmp_IsptSaldo = " & PreparaStr(CStr(decIsptSal)) _
                    & " WHERE NomEmp_Cve = " & PreparaStr(strCveEmp)
                    dapEmp.UpdateCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
                    strDatos = strEmp
                    ' Actualiza_datos2 catches its own errors, so a failed row shows a message and
                    ' the loop moves on to the next line.
                    Actualiza_datos2()
                End If


            End While
            Finally
            ' File number 1 and both connections are released whether the loop finishes or throws.
            FileClose(1)
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            End Try
            ' The closing message appears even when some rows showed errors.
            Beep()
            MessageBox.Show("Fin de actualización...", "Fin de proceso...", MessageBoxButtons.OK)
        End If
    End Sub
    ''' <summary>
    ''' Runs the SQL in strDatos on cnnBDNom, which the caller must have opened, and reports any
    ''' failure in a message box instead of throwing.
    ''' </summary>
    Private Sub Actualiza_datos2()

        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch excep As Exception
            MessageBox.Show(excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Sets bolExisteEmp according to whether NomEmp has a row for strCveEmp. It only checks that
    ''' the row exists; no column is read.
    ''' </summary>
    Private Sub Leer_Emp()
        Try

            bolExisteEmp = False

            ' An empty strCveEmp becomes the bare word NULL here, so the query compares the key
            ' with = NULL.
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strCveEmp)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    bolExisteEmp = True
                End If
            End If

        Catch excep As Exception
            MessageBox.Show(excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            ' The reader is closed on every path so that the next call can open a new reader on
            ' the same connection.
            darEmp.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs strDatos on cnnBDNom, which must already be open, shows any error in a message box, and
    ''' disposes the command afterwards.
    ''' </summary>
    Private Sub Actualiza_DatosNom()

        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch excep As Exception
            MessageBox.Show(excep.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub
End Class
