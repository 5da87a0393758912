' Serves as the payroll main menu form. Each menu item opens a modal dialog, first setting shared
' module variables such as modStaRep, modTipNom, modTipRep, modFol, mStaOpc or mCieAnu, which tell
' the dialog which report or mode to use. After the dialogs that can change the operating month,
' the handlers pad modMesOpe, then call Nombre_Mes and Calcular_UltDia to refresh the month label
' and the last day of the month. The helper methods read year and option vectors from the security
' database and run the SQL held in strDatos against one of three connections. Autoriza_Opciones
' enables menus from strVectorOpciones, so Leer_Opciones has to run before it.
Imports System.Management
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmNom_MenuPrincipal
	Inherits System.Windows.Forms.Form
	'--------------------------------------------------------------
	'---------------------------------------------------------------
	'----------------------------------------------------------------

    Private Sub mnuRepReciboNom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepReciboNom.Click
        ' Opens the receipt query dialog in report mode 0. The four receipt menus below share this
        ' dialog and differ only in modTipRep (0 to 3). The flags are set after the form is
        ' constructed but before ShowDialog, so the dialog can only read them from its Load event
        ' or later, not from its constructor.
        Dim frm As frmNom_ConsultarRecibosNomina
        Cursor.Current = Cursors.WaitCursor
        ' Clears modFol so the dialog does not start with a folio left over from an earlier
        ' report.
        modFol = ""
        frm = New frmNom_ConsultarRecibosNomina
        modStaRep = 1
        modTipNom = 1
        modTipRep = 0
        ' ShowDialog blocks until the dialog closes, so the cursor reset below runs only after the
        ' user is done.
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepListFirm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepListFirm.Click
        Dim frm As frmNom_ConsultarRecibosNomina
        Cursor.Current = Cursors.WaitCursor
        modFol = ""
        frm = New frmNom_ConsultarRecibosNomina
        modStaRep = 1
        modTipNom = 1
        ' Same dialog as the receipt report, with modTipRep = 1.
        modTipRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepRecLiq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepRecLiq.Click
        Dim frm As frmNom_ConsultarRecibosNomina
        Cursor.Current = Cursors.WaitCursor
        modFol = ""
        frm = New frmNom_ConsultarRecibosNomina
        modStaRep = 1
        modTipNom = 1
        ' Same dialog, with modTipRep = 2.
        modTipRep = 2
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepEti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepEti.Click
        Dim frm As frmNom_ConsultarRecibosNomina
        Cursor.Current = Cursors.WaitCursor
        modFol = ""
        frm = New frmNom_ConsultarRecibosNomina
        modStaRep = 1
        modTipNom = 1
        ' Same dialog, with modTipRep = 3.
        modTipRep = 3
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepNominas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepNominas.Click
        Dim frm As frmNom_ConsultarNominas
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarNominas
        modStaRep = 1
        ' Selects payroll type 2 for the payroll query dialog. modTipRep is not set here, so it
        ' keeps whatever value the last handler left.
        modTipNom = 2
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManPar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuManPar.Click
        Dim frm As frmNom_ManParametros
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ManParametros
        frm.ShowDialog()
        ' After the parameters dialog closes, the accounting connection is rebuilt and the
        ' parameters are reread, so saved changes take effect without restarting the form.
        Conexion_a_Contabilidad()
        Leer_Parametros()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManDatGrl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuManDatGrl.Click
        Dim frm As frmNom_ManDatGrl2
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ManDatGrl2
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManPer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuManPer.Click
        Dim frm As frmNom_ManPeriodo
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ManPeriodo
        frm.ShowDialog()
        ' The label is set once before normalizing and again after Nombre_Mes. modNomMes keeps its
        ' old value when the month does not map to a name.
        lblNomMes.Text = modNomMes
        ' Left-pads the month to two digits. For example, "3" becomes StrDup(1, "0") & "3" = "03",
        ' "11" stays "11", and an empty value becomes "00". Val("00") = 0 then matches no case in
        ' Nombre_Mes or Calcular_UltDia, so modNomMes and modDia stay unchanged.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
        Nombre_Mes()
        Calcular_UltDia()
        lblNomMes.Text = modNomMes
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManDefCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuManDefCta.Click
        Dim frm As frmNom_DefinirCtaContab
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_DefinirCtaContab
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManCreArchTrf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuManCreArchTrf.Click
        Dim frm As frmNom_ManCrearArchTransf
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ManCrearArchTransf
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepImsMen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepImsMen.Click
    End Sub

    Private Sub mnuRepImsBim_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepImsBim.Click
    End Sub

    Private Sub mnuImsComp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mnuImsPerEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mniImsInscTra_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniImsInscTra.Click
        Dim frm As frmNom_ConsultarModSal
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarModSal
        ' mStaOpc chooses the mode of the shared dialog: 0 here, then 1, 2 and 3 in the next three
        ' handlers.
        mStaOpc = 0
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuImsBaj_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImsBaj.Click
        Dim frm As frmNom_ConsultarModSal
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarModSal
        mStaOpc = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuImsModSal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImsModSal.Click
        Dim frm As frmNom_ConsultarModSal
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarModSal
        mStaOpc = 2
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuCrearSua_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCrearSua.Click
        Dim frm As frmNom_ConsultarModSal
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarModSal
        mStaOpc = 3
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuDesgBill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDesgBill.Click
        Dim frm As frmNom_ConsultarNomCdx
        Cursor.Current = Cursors.WaitCursor
        modFol = ""
        frm = New frmNom_ConsultarNomCdx
        modStaRep = 1
        modTipNom = 1
        ' Uses the same flag values as the signature list, but opens a different dialog.
        modTipRep = 1
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuRepDistContab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepDistContab.Click
        Dim frm As frmNom_ConsultarAcumulados
        Cursor.Current = Cursors.WaitCursor
        modFol = ""
        frm = New frmNom_ConsultarAcumulados
        modStaRep = 1
        modTipNom = 1
        ' Opens the accumulated totals dialog with modTipRep = 3.
        modTipRep = 3
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManFolios_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuManFolios.Click
        Dim frm As frmNom_ManFolios
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ManFolios
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManAbm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuManAbm.Click
        Dim frm As frmNom_ManModAbm
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ManModAbm
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuManDiaIngPtu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuManDiaIngPtu.Click
        Dim frm As frmNom_ManModificarPtu
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ManModificarPtu
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuModif_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuModif.Click
    End Sub

    Private Sub mnuBorrar_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mnuManAltSvrSmtp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuManAltSvrSmtp.Click
        Dim frm As frmNom_ManEmail
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ManEmail
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConSeg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConSeg.Click
        Dim frm As frmNom_ConsultarSeguridad
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ConsultarSeguridad
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuBorSeg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBorSeg.Click
        Dim frm As frmNom_BorrarSeguridad
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_BorrarSeguridad
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuCieAnu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCieAnu.Click
        Dim frm As frmNom_ManCierreAnual
        Cursor.Current = Cursors.WaitCursor
        frm = New frmNom_ManCierreAnual
        ' Resets the flag before the dialog opens. A value of 1 after the dialog returns is
        ' therefore taken to come from this run of the year-end close.
        mCieAnu = 0
        frm.ShowDialog()
        lblNomMes.Text = modNomMes
        ' Normalizes and refreshes the month exactly as the period handler does, because the close
        ' can change modMesOpe.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
        Nombre_Mes()
        Calcular_UltDia()
        lblNomMes.Text = modNomMes
        Cursor.Current = Cursors.Default
        ' When the close reports completion, the main form is hidden and closed, and frmfin is
        ' shown modally in its place.
        If mCieAnu = 1 Then
            Me.Visible = False
            Me.Close()
            frmfin.ShowDialog()
        End If
    End Sub

    Private Sub mnuAcercaDe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAcercaDe.Click
        Cursor.Current = Cursors.WaitCursor
        frmAcercaDe.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

	''' <summary>
	''' Loads the year vector for key strClaveAnos from SegAnos. The second column (index 1) of the
	''' first matching row is stored in both strVectorAnos and modVectorAnos. If there is no row or
	''' the read fails, only a message is shown, and both variables keep their previous values.
	''' </summary>
	Private Sub Leer_VectorAnos()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            ' The key goes through PreparaStr before it is concatenated into the SQL text.
            strAnos = "SELECT * FROM SegAnos WHERE SegAnos_Clave = " & PreparaStr(strClaveAnos)
            cmdDatos = New System.Data.SqlClient.SqlCommand(strAnos, cnnBDSEG)
            darTemp = cmdDatos.ExecuteReader()
            If (darTemp.HasRows) Then
                If (darTemp.Read()) Then
                    strVectorAnos = darTemp.GetString(1)
                    modVectorAnos = strVectorAnos
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("No existe: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block runs whether the query succeeded or failed. It releases the
            ' command, reader and connection that the shared fields hold.
            cmdDatos.Dispose()
            darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try
    End Sub
	''' <summary>
	''' Runs the statement that the caller placed in strDatos against the security database. The
	''' caller must set strDatos first. No row count or result is returned, and a failure only shows
	''' a message.
	''' </summary>
	Private Sub Actualiza_datos()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            cmdDatos = New System.Data.SqlClient.SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDSEG.Close()
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same as Actualiza_datos, but uses the operations connection and connection string.
    ''' </summary>
    Private Sub Actualiza_datosOpe()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New System.Data.SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same as Actualiza_datos, but uses the payroll connection and connection string.
    ''' </summary>
    Private Sub Actualiza_datosNom()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New System.Data.SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Unlike Actualiza_datosNom, this neither sets the connection string nor opens or closes
    ''' cnnBDNom. The caller must have cnnBDNom open already and closes it afterward, which lets
    ''' several statements share one open connection.
    ''' </summary>
    Private Sub Actualiza_datosNom2()
        Try
            cmdDatos = New System.Data.SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub
	''' <summary>
	''' Only builds the full logo paths by appending file names to modPathImag. No file is opened or
	''' checked here.
	''' </summary>
	Private Sub Carga_ParametrosImagenes()
		modLogoChico = modPathImag & "\Sierra1x.png"
		modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
		modSierraNet = modPathImag & "\SierraNet.png"
	End Sub
	''' <summary>
	''' Sets bolExisteLicPc to True when mLicPc matches one of slots 1 to 10 of modLicMacAdr, and
	''' leaves it False otherwise. When modCnx is 1, the check is skipped and the flag is set to
	''' True.
	''' </summary>
	Private Sub Leer_mLicPc()
		bolExisteLicPc = False
		If modCnx <> 1 Then
            ' After this call, each slot is compared in turn. The method exits at the first match,
            ' so the second lookup below runs only when the first finds nothing.
            Call claLicMacAdr.Licencia_MacAdr()
            For intI = 1 To 10
				If modLicMacAdr(intI) = mLicPc Then
					bolExisteLicPc = True
					Exit Sub
				End If
			Next
			' This is a string comparison, not a numeric one. For example, "6.1" >= "6" is True
			' and "5.1" >= "6" is False.
			If strVerSO >= "6" Then
                Call claLicMacAdrVista.Licencia_MacAdrVista()
                For intI = 1 To 10
					If modLicMacAdr(intI) = mLicPc Then
						bolExisteLicPc = True
						Exit Sub
					End If
				Next
			End If
		Else
			bolExisteLicPc = True
		End If
	End Sub
	''' <summary>
	''' Loads the user name and the option vector for strUsuarioSistema from SegOpciones. intOpc
	''' becomes the sum of the first intMaxOpc characters read as digits. For example, with
	''' intMaxOpc = 4, "1101" gives 3, and a missing row gives 0.
	''' </summary>
	Private Sub Leer_Opciones()
		Try
			cnnBDSEG.ConnectionString = modstrCnnBDSEG
			cnnBDSEG.Open()
			strOpciones = "SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = " & PreparaStr(strUsuarioSistema)
			cmdDatos = New System.Data.SqlClient.SqlCommand(strOpciones, cnnBDSEG)
			darTemp = cmdDatos.ExecuteReader()
			If (darTemp.HasRows) Then
				If (darTemp.Read()) Then
					strNombre = darTemp.GetString(1).Trim
					strVectorOpciones = darTemp.GetString(2)
					intOpc = 0
					For intI = 1 To intMaxOpc
						' Mid returns "" for positions past the end of the string, and Val("") =
						' 0, so a short vector only counts the digits it has.
						intOpc = intOpc + Val(Mid(strVectorOpciones, intI, 1))
					Next
				Else
					MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End If
			Else
				intOpc = 0
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			cmdDatos.Dispose()
			darTemp.Close()
			cnnBDSEG.Close()
			cnnBDSEG.Dispose()
		End Try
		' strNombre is only assigned when a row is read, so this test sees whatever value it held
		' before the call when no row came back. An empty name marks the user as having no record
		' and falls back to 100 "0" flags, which disables every option.
		If strNombre = "" Then
			bolExisteRegistro = False
			strVectorOpciones = StrDup(100, "0")
		Else
			bolExisteRegistro = True
			If strVectorOpciones = "" Then
				strVectorOpciones = StrDup(100, "0")
			End If
		End If
		' modOpciones publishes the final vector, including the all-zero fallback, to the other
		' forms.
		modOpciones = strVectorOpciones
	End Sub
	''' <summary>
	''' Maps months 1 to 12 to Spanish month names. Any other value, such as 0 from an empty month,
	''' leaves modNomMes unchanged.
	''' </summary>
	Private Sub Nombre_Mes()
		Select Case Val(modMesOpe)
			Case 1
				modNomMes = "Enero"
			Case 2
				modNomMes = "Febrero"
			Case 3
				modNomMes = "Marzo"
			Case 4
				modNomMes = "Abril"
			Case 5
				modNomMes = "Mayo"
			Case 6
				modNomMes = "Junio"
			Case 7
				modNomMes = "Julio"
			Case 8
				modNomMes = "Agosto"
			Case 9
				modNomMes = "Septiembre"
			Case 10
				modNomMes = "Octubre"
			Case 11
				modNomMes = "Noviembre"
			Case 12
				modNomMes = "Diciembre"
		End Select
	End Sub
	''' <summary>
	''' Sets modDia to the last day of modMesOpe. For February, a year divisible by 4 gives 29. For
	''' example, 2024 gives (2024 - 1900) Mod 4 = 124 Mod 4 = 0, so 29, while 2023 gives 123 Mod 4 =
	''' 3, so 28. A month outside 1 to 12 leaves modDia unchanged.
	''' </summary>
	Private Sub Calcular_UltDia()
		Select Case Val(modMesOpe)
			Case 1, 3, 5, 7, 8, 10, 12
				modDia = 31
			Case 4, 6, 9, 11
				modDia = 30
			Case 2
				If (Val(modAno) - 1900) Mod 4 = 0 Then
					modDia = 29
				Else
					modDia = 28
				End If
		End Select
	End Sub
	''' <summary>
	''' Enables menu j only when character j of strVectorOpciones is "1". For example, "101" enables
	''' menus 1 and 3 and disables menu 2. Positions past the end of the string give "", so those
	''' menus are disabled. ctrlMenu must hold an entry for each index from 1 to intMaxOpc.
	''' </summary>
	Private Sub Autoriza_Opciones()
		For intJ = 1 To intMaxOpc
			If Mid(strVectorOpciones, intJ, 1) = "1" Then
				ctrlMenu(intJ).Enabled = True
			Else
				ctrlMenu(intJ).Enabled = False
			End If
		Next
	End Sub

End Class
