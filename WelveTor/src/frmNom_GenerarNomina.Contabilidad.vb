' Connects payroll generation to the accounting database, and also opens bank websites and
' launches an external program. Conexion_a_Contabilidad tests the connection, reads the audit
' flags and checks the manual switch, leaving the result in staCnx and modStaCnx that the other
' routines consult. Grabar_poliza saves a policy in a fixed order: it picks the monthly folio
' procedure, takes a folio, builds the key, reads the policy type description, inserts the CntPol
' header, and only if that succeeds inserts the detail rows held in dasCdx2. Each routine opens
' and closes its own connection from a shared connection string, and they exchange results through
' form-level fields rather than return values.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Xml.Serialization
Imports System.Text
Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Three checks run in order and a later one can override an earlier one, so the final staCnx
    ''' ("1" or "0") is copied to modStaCnx only at the end. An audited month sets only staCnx to
    ''' "0" and leaves modIntCnx and mIntCnt at 1. The manual switch also clears mIntCnt.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        ' An empty string means the test connection opened. Any other text is the error message.
        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            staCnx = "0"
            modIntCnx = 0
            mIntCnt = 0
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            staCnx = "1"
            modIntCnx = 1
            mIntCnt = 1
            ' Refreshes modVecAud from CntPr. If the read fails, modVecAud keeps whatever value it
            ' had before.
            Leer_ParametrosCnt()
            ' modVecAud holds one flag per month, indexed by the operating month. For example,
            ' with modMesOpe "03" and modVecAud "001000000000", the third character is "1", so the
            ' month counts as audited.
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Si hay conexión a la Base de Datos, " & Chr(13) & "pero no se permiten movimientos porque" & Chr(13) & "el mes contable está auditado.")
                staCnx = "0"
            End If

        End If

        ' The tenth character of modVecNom is the manual on/off switch. "0" disables the interface
        ' even when the connection test passed.
        If Mid(modVecNom, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.")
            staCnx = "0"
            mIntCnt = 0
        End If
        modStaCnx = staCnx
    End Sub

    ''' <summary>
    ''' Returns an empty string on success, or when the connection is already open. If the open
    ''' fails, it returns the exception message. In the test path, Finally closes and disposes the
    ''' connection even after the successful Return, so a test never leaves it open.
    ''' </summary>
    Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""      'regresa cadena vacía si no hay error
            Catch ex As Exception
                Return ex.Message   'regresa el mensaje de error
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return "" 'regresa cadena vacía si ya esta abierta la conexión 
        End If
    End Function

    ''' <summary>
    ''' Reads the CntPrm row whose key is strClaveCnt and stores its third column in modVecAud.
    ''' bolExisteRegistro becomes True only when that column reads as a string.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()

            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            ' The reader is closed before the connection. The null check covers an Open or query
            ' failure that happens before ExecuteReader assigns darCnt.
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the vwPolCdx row layout into table tblCdx2 and binds the grid to its default view.
    ''' Clearing dasCdx2 first keeps rows from earlier loads out of the table that Grabar_CdxCnt
    ''' later sends to CntCdx.
    ''' </summary>
    Private Sub Carga_FormatoGrid2()
        Try
            dasCdx2.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve='0000000000'"
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCnt)
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
            grdCdx2.DataSource = davCdx2
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx2.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the NomBan row for modCveBan into form fields. Each column is read inside its own Try,
    ''' so a null or mistyped value falls back to a default instead of aborting the read.
    ''' bolExisteBan reports whether a row was found.
    ''' </summary>
    Private Sub Leer_Banco()
        Try
            bolExisteBan = False
            strCveSat = ""

            cnnBDNomBan.ConnectionString = modstrcnnBDNom
            cnnBDNomBan.Open()

            strBan = "SELECT * FROM NomBan WHERE NomBan_Num = " & PreparaStr(modCveBan)
            cmdBan = New SqlClient.SqlCommand(strBan, cnnBDNomBan)
            dapBan.SelectCommand = New SqlClient.SqlCommand(strBan, cnnBDNomBan)
            darBan = cmdBan.ExecuteReader()

            If darBan.HasRows Then
                If darBan.Read Then

                    Try
                        strCtaBanco = darBan.GetString(3).Trim
                    Catch ex As Exception
                        strCtaBanco = ""
                    End Try
                    ' mNumCtaPago gets the same account text as strCtaBanco, including the empty
                    ' fallback.
                    mNumCtaPago = strCtaBanco

                    Try
                        strCtaBanBanco = darBan.GetString(4).Trim
                    Catch ex As Exception
                        strCtaBanBanco = ""
                    End Try

                    strCtaContab = strCtaBanBanco
                    ' The accounting description is looked up only when the interface is active.
                    ' Otherwise it is blanked, and either way strDesCtaBan copies it.
                    If modStaCnx = "1" Then
                        Leer_CtaContab()
                    Else
                        strDCtaContab = ""
                    End If
                    strDesCtaBan = strDCtaContab

                    Try
                        strPagMas = darBan.GetString(12).Trim
                    Catch ex As Exception
                        strPagMas = ""
                    End Try

                    Try
                        strNumCli = darBan.GetString(13).Trim
                    Catch ex As Exception
                        strNumCli = ""
                    End Try

                    Try
                        strNumSuc = darBan.GetString(14).Trim
                    Catch ex As Exception
                        strNumSuc = ""
                    End Try

                    Try
                        strTipBan = darBan.GetString(15).Trim
                    Catch ex As Exception
                        strTipBan = "0"
                    End Try

                    Try
                        strCveSat = darBan.GetString(16).Trim
                    Catch ex As Exception
                        strCveSat = "002"
                    End Try

                    Try
                        strEmiNom = darBan.GetString(17).Trim
                    Catch ex As Exception
                        strEmiNom = "12345"
                    End Try

                    ' The stored consecutive is incremented before it is formatted. For example, a
                    ' stored 7 gives intConsec 8 and strConsec "8". A null or non-integer column
                    ' gives "00".
                    Try
                        intConsec = darBan.GetInt32(18)
                        intConsec = intConsec + 1
                        strConsec = intConsec.ToString
                    Catch ex As Exception
                        strConsec = "00"
                    End Try
                    ' Left-pads to two digits. "8" becomes "08", "12" stays "12", and "00" stays
                    ' "00".
                    strConsec = StrDup(2 - Len(strConsec.Trim), "0") & strConsec.Trim

                    ' Set only after every field is read. Any other error reaches the outer Catch,
                    ' which reports it and leaves this False with the fields partly filled.
                    bolExisteBan = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdBan.Dispose()
            dapBan.Dispose()
            If darBan IsNot Nothing Then darBan.Close()
            cnnBDNomBan.Close()
            cnnBDNomBan.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the NomCon concept by strCveCon and strPosCon and reads its name (column 4) and its
    ''' type code (column 20). The type code defaults to "001" when there is no row or the column
    ''' cannot be read. The routine runs on cnnBDNomTipo as the caller left it, neither opening nor
    ''' closing that connection.
    ''' </summary>
    Private Sub Leer_TipPerDed()
        Try
            strTipPerDed = "001"
            strNomCon = ""
            bolExisteBan = False

            strTipo = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr(strCveCon) & " AND NomCon_Pos = " & PreparaStr(strPosCon)

            cmdTipo = New SqlClient.SqlCommand(strTipo, cnnBDNomTipo)
            dapTipo.SelectCommand = New SqlClient.SqlCommand(strTipo, cnnBDNomTipo)
            darTipo = cmdTipo.ExecuteReader()

            If darTipo.HasRows Then
                If darTipo.Read Then

                    Try
                        strNomCon = darTipo.GetString(4).Trim
                    Catch ex As Exception
                        strNomCon = ""
                    End Try

                    Try
                        strTipPerDed = darTipo.GetString(20).Trim
                    Catch ex As Exception
                        strTipPerDed = "001"
                    End Try

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdTipo.Dispose()
            dapTipo.Dispose()
            ' Only the reader is closed here. The connection stays in whatever state the caller
            ' gave it.
            darTipo.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each failing step leaves bolErrorPol True and strClavePol empty, which tells the caller that
    ''' no policy key exists. Detail rows are written only after the header insert reports no error.
    ''' </summary>
    Private Sub Grabar_poliza()
        Try
            bolErrorPol = False
            ' The folio procedure must be chosen before Genera_folioCnt runs, because that routine
            ' executes whatever strIncFolio holds.
            Selecciona_strIncFolio()
            Genera_folioCnt()
            If bolErrorPol = True Then
                strClavePol = ""
                Exit Sub
            End If

            ' Left-pads the folio to six digits. For example, 42 becomes "000042".
            strFolio = StrDup(6 - Len(intFolio.ToString.Trim), "0") & intFolio.ToString.Trim

            strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd")

            ' The month is padded to two digits ("3" becomes "03") before it is used in the key
            ' and inserted. Because modMesOpe itself is overwritten, later readers see the padded
            ' value.
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim

            ' The key is the policy type, then the month, then the folio. For example, type
            ' modTipPol, month "03" and folio "000042" give modTipPol & "03000042".
            strClavePol = modTipPol & modMesOpe & strFolio

            strDescPol = "POLIZA DE NOMINA"

            ' Replaces strDescPol with the CntTipPol description when one is found, so the fixed
            ' text above is only the fallback.
            Leer_TipPol()


            ' The values are positional, with no column list, so their order and count must match
            ' the CntPol column order exactly.
            strPol = "INSERT INTO CntPol VALUES (" & PreparaStr(strClavePol) & "," & PreparaStr(modTipPol) & "," & PreparaStr(modMesOpe) & "," & PreparaStr(strFolio) & "," & PreparaStr(strFechaG) & "," & PreparaStr("NOM") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr(strDescPol) & "," & PreparaStr(1) & "," & PreparaStr("01") & "," & PreparaStr("N") & ")"
            dapPol.InsertCommand = New SqlClient.SqlCommand(strPol, cnnBDCnt)
            strDatos = strPol
            ' Runs the insert held in strDatos. That call sets bolErrorPol, which the next test
            ' reads.
            Actualiza_DatosCnt()

            If bolErrorPol = False Then
                Grabar_CdxCnt()
            End If

        Catch ex As Exception
            bolErrorPol = True
            strClavePol = ""
            MessageBox.Show(ex.Message)
        Finally
            dapPol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the description (second column) of the CntTipPol row for modTipPol into strDescPol.
    ''' bolExisteTipPol reports whether a row was read.
    ''' </summary>
    Private Sub Leer_TipPol()
        Try
            bolExisteTipPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strTipPol = "SELECT * FROM CntTipPol WHERE CntTipPol_Clave = " & PreparaStr(modTipPol)
            cmdTipPol = New SqlClient.SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand = New SqlClient.SqlCommand(strTipPol, cnnBDCnt)
            darTipPol = cmdTipPol.ExecuteReader()
            If darTipPol.HasRows Then
                If darTipPol.Read Then
                    Try
                        strDescPol = darTipPol.GetString(1).Trim

                    Catch ex As Exception
                        strDescPol = "POLIZA DE NOMINA"
                    End Try
                    bolExisteTipPol = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdTipPol.Dispose()
            dapTipPol.Dispose()
            darTipPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the month's folio procedure on its own connection and stores the returned value in
    ''' intFolio, converting it implicitly.
    ''' </summary>
    Private Sub Genera_folioCnt()
        Try
            cnnBDCntfolio.ConnectionString = modstrcnnBDCnt
            cnnBDCntfolio.Open()

            cmdFolio = New SqlClient.SqlCommand(strIncFolio, cnnBDCntfolio)
            ' The first column of the first row returned becomes the folio. If the call throws or
            ' returns no value, bolErrorPol is set and Grabar_poliza saves no policy.
            Dim objFolio As Object = cmdFolio.ExecuteScalar
            If objFolio Is Nothing OrElse IsDBNull(objFolio) Then
                Throw New Exception("El procedimiento de folio no regresó valor.")
            End If
            intFolio = objFolio

        Catch ex As Exception
            bolErrorPol = True
            MessageBox.Show(ex.Message)
        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts every newly added row of tblCdx2 into CntCdx through the adapter's InsertCommand.
    ''' Rows loaded by Fill are in the Unchanged state, so Update does not insert them again. Errors
    ''' are only shown: they do not set bolErrorPol or clear the key.
    ''' </summary>
    Private Sub Grabar_CdxCnt()
        Try
            Dim cmmGrabar As SqlCommand
            Dim strFecha As String

            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()

            strFecha = Format(CDate(dtpFec.Text), "yyyyMMdd")

            'Insertar
            cmmGrabar = New SqlClient.SqlCommand("Insert CntCdx (CntCdx_Clave,CntCdx_Cta,CntCdx_Nom,CntCdx_Des,CntCdx_Ref,CntCdx_Deb,CntCdx_Hab,CntCdx_Uuid,CntCdx_Rfc,CntCdx_Tc) values (@aClavePol,@aCta,@aNom,@aDes,@aRef,@aDeb,@aHab,@aUuidCdx,@aRfcCdx,@aTcCdx)")
            ' The policy key is a fixed value shared by every detail row. The other parameters
            ' take their value per row from the tblCdx2 column named as their source column.
            cmmGrabar.Parameters.AddWithValue("@aClavePol", strClavePol)
            cmmGrabar.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            cmmGrabar.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            cmmGrabar.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            cmmGrabar.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef")
            cmmGrabar.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            cmmGrabar.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")
            cmmGrabar.Parameters.Add("@aUuidCdx", SqlDbType.Char, 36, "aUuidCdx")
            cmmGrabar.Parameters.Add("@aRfcCdx", SqlDbType.Char, 20, "aRfcCdx")
            cmmGrabar.Parameters.Add("@aTcCdx", SqlDbType.Decimal, 9, "aTcCdx")
            cmmGrabar.Connection = cnnBDCntCdx
            dapCdx2.InsertCommand = cmmGrabar
            ' Update calls InsertCommand once for each row in the Added state, then marks those
            ' rows as accepted.
            dapCdx2.Update(dasCdx2, "tblCdx2")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx2.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Chooses one of twelve monthly folio procedures from the numeric month. For example,
    ''' Val("03") is 3, so the March procedure runs. A month outside 1 to 12 leaves strIncFolio
    ''' unchanged from its previous value.
    ''' </summary>
    Private Sub Selecciona_strIncFolio()
        Select Case Val(modMesOpe)
            Case 1
                strIncFolio = "EXEC dbo.sp_Folio01Cnt " & PreparaStr(modTipPol)

            Case 2
                strIncFolio = "EXEC dbo.sp_Folio02Cnt " & PreparaStr(modTipPol)

            Case 3
                strIncFolio = "EXEC dbo.sp_Folio03Cnt " & PreparaStr(modTipPol)

            Case 4
                strIncFolio = "EXEC dbo.sp_Folio04Cnt " & PreparaStr(modTipPol)

            Case 5
                strIncFolio = "EXEC dbo.sp_Folio05Cnt " & PreparaStr(modTipPol)

            Case 6
                strIncFolio = "EXEC dbo.sp_Folio06Cnt " & PreparaStr(modTipPol)

            Case 7
                strIncFolio = "EXEC dbo.sp_Folio07Cnt " & PreparaStr(modTipPol)

            Case 8
                strIncFolio = "EXEC dbo.sp_Folio08Cnt " & PreparaStr(modTipPol)

            Case 9
                strIncFolio = "EXEC dbo.sp_Folio09Cnt " & PreparaStr(modTipPol)

            Case 10
                strIncFolio = "EXEC dbo.sp_Folio10Cnt " & PreparaStr(modTipPol)

            Case 11
                strIncFolio = "EXEC dbo.sp_Folio11Cnt " & PreparaStr(modTipPol)

            Case 12
                strIncFolio = "EXEC dbo.sp_Folio12Cnt " & PreparaStr(modTipPol)

        End Select
    End Sub

    ''' <summary>
    ''' Executes the SQL text in strDatos as a non-query. bolErrorPol is reset first, so after the
    ''' call it reflects only this statement. On failure the policy key is also cleared.
    ''' </summary>
    Private Sub Actualiza_DatosCnt()
        Try
            bolErrorPol = False

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()


        Catch ex As Exception
            bolErrorPol = True
            strClavePol = ""
            MessageBox.Show("Error al grabar la poliza: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Rango_Fecha()
        dtpFec.Value = Today
    End Sub

    ''' <summary>
    ''' intMax must be set before this is called. With Step 1, each PerformStep advances the bar by
    ''' one item, up to intMax.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub


    ''' <summary>
    ''' Each picture-box handler below opens a bank's public website in the default browser through
    ''' the shell. The wait cursor covers only the launch, not the page load.
    ''' </summary>
    Private Sub picBanamex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBanamex.Click
        Cursor.Current = Cursors.WaitCursor
        Process.Start("https://www.banamex.com/")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub picBancomer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBancomer.Click
        Cursor.Current = Cursors.WaitCursor
        Process.Start("https://www.bancomer.com/")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub picBanorte_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBanorte.Click
        Cursor.Current = Cursors.WaitCursor
        Process.Start("www.banorte.com/wps/portal/banorte/Home/inicio/!ut/p/a1/04_Sj9CPykssy0xPLMnMz0vMAfGjzOLdjQwtPIydDbz9A0KNDRyd_UOdA0xdjELMzIEKIoEKDHAARwNC-sP1o8BKnN0dPUzMfQwM_E3cjQwcLfy8TIJNLY0MPM2gCvBYUZAbYZDpqKgIALNrqj4!/dl5/d5/L2dBISEvZ0FBIS9nQSEh/")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub picHsbc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picHsbc.Click
        Cursor.Current = Cursors.WaitCursor
        Process.Start("https://www.hsbc.com.mx/1/2/")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub picSantander_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picSantander.Click
        Cursor.Current = Cursors.WaitCursor
        Process.Start("https://www.santander.com.mx/mx/home/")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub picScotiabank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picScotiabank.Click
        Cursor.Current = Cursors.WaitCursor
        Process.Start("https://www.scotiabank.com.mx/es-mx/personas/default.aspx")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub picBanregio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBanregio.Click
        Cursor.Current = Cursors.WaitCursor
        Process.Start("https://www.banregio.com/")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub picBajio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBajio.Click
        Cursor.Current = Cursors.WaitCursor
        Process.Start("https://www.bb.com.mx/webcenter/portal/BanBajio/home")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub picAfirme_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picAfirme.Click
        Cursor.Current = Cursors.WaitCursor
        Process.Start("https://www.afirme.com/afirme")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Starts the program named by strPrg. Close releases the Process object's resources without
    ''' ending the launched program. A launch failure is shown as a warning and is not passed on.
    ''' </summary>
    Private Sub Ejecuta_programa()
        Try
            proProc = New Process
            proProc.StartInfo.FileName = strPrg
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

End Class
