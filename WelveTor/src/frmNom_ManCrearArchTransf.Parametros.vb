' Partial form code that fills employee rows with class, department and position data, checks
' whether the accounting interface may be used, reads bank settings, and prepares the date picker
' and progress bar. Asigna_ClaDepPue walks the rows of davEmp, sets strCveEmp, calls Leer_Emp and
' copies the resulting key and name fields into each row. Conexion_a_Contabilidad probes the
' accounting connection, reads the CntPrm parameters through Leer_ParametrosCnt, then applies the
' audit and manual switches to get the final status in modStaCnx. Methods pass data through shared
' form and module fields rather than through arguments or return values.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class frmNom_ManCrearArchTransf
    Inherits System.Windows.Forms.Form
    'Conexion y comando para la base de datos

    Private Sub Asigna_ClaDepPue()

        ' The five payroll connections are opened with the same string before the loop, and
        ' Finally closes and disposes all of them whether the loop ends normally or throws.
        Try
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()

        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()

        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()

        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()

        cnnBDNomCiu.ConnectionString = modstrcnnBDNom
        cnnBDNomCiu.Open()

        For intI = 0 To davEmp.Count - 1
            ' A null key gives an empty string through ToString, and any failure reading aCve also
            ' falls back to an empty key, so the row is still processed.
            Try
                strClave = davEmp(intI).Item("aCve").ToString
            Catch ex As Exception
                strClave = ""
            End Try

            strCveEmp = strClave

            ' After Leer_Emp runs for strCveEmp, the six class, department and position columns of
            ' the current row are overwritten from the shared strCve and strNom fields.
            Leer_Emp()
            davEmp(intI).Item("aCla") = strCveCla
            davEmp(intI).Item("aNdaCon") = strNomCla
            davEmp(intI).Item("aDep") = strCveDep
            davEmp(intI).Item("aNde") = strNomDep
            davEmp(intI).Item("aPue") = strCvePue
            davEmp(intI).Item("aNpu") = strNomPue
        Next intI

        Finally
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()

        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()

        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()

        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()

        cnnBDNomCiu.Close()
        cnnBDNomCiu.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Runs whatever SQL text is already in strDatos, so the caller must build it first. A failure
    ''' is shown to the user and is not passed on to the caller.
    ''' </summary>
    Private Sub Actualiza_datos()
        Dim ex As Exception
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()

        Catch ex
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Clears the key box, its description and its error marker, and marks the folio as not found
    ''' before Verificar_Folio and Rango_Fecha run.
    ''' </summary>
    Private Sub Inicializar_filtros()
        bolExisteFolNom = False
        txtCve.Text = ""
        lblDescNom.Text = ""
        ErrorProv.SetError(txtCve, "")
        Verificar_Folio()
        Rango_Fecha()
    End Sub
    ''' <summary>
    ''' Builds an inline SQL literal. Blank input becomes NULL. Otherwise single quotes are doubled
    ''' and the text is trimmed, so " O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' Nothing or a blank string becomes DBNull.Value so the parameter is sent as SQL NULL. Other
    ''' input is trimmed, so "  12 " is sent as "12".
    ''' </summary>
    Private Function ValorParametroSql(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            ValorParametroSql = DBNull.Value
        Else
            ValorParametroSql = strValor.Trim
        End If
    End Function
    Private Sub Conexion_a_Contabilidad()
        ' A non-empty result from the probe is an error message, so the interface is shown as
        ' inactive and both the form status and modIntCnx are set to 0.
        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            staCnx = "0"
            modIntCnx = 0
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            staCnx = "1"
            modIntCnx = 1
            Leer_ParametrosCnt()
            ' modVecAud holds one flag character per month. If the character at position modMesOpe
            ' is "1", the month is audited and only staCnx drops to 0, while modIntCnx stays 1.
            ' For example, with modMesOpe 3 and a third character of "1", posting is blocked.
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Si hay conexión a la Base de Datos, " & Chr(13) & "pero no se permiten movimientos porque" & Chr(13) & "el mes contable está auditado.")
                staCnx = "0"
            End If
        End If

        ' A "0" in the tenth character of modVecNom is a manual switch that overrides both earlier
        ' outcomes.
        If Mid(modVecNom, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.")
            staCnx = "0"
        End If

        modStaCnx = staCnx
    End Sub
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Returns an empty string when the connection is already open or opens without error, and
        ' returns the exception text otherwise. The connection is closed and disposed right after
        ' the test, so it only checks reachability.
        If cnnBDCnt.State <> ConnectionState.Open Then
            PruebaConexion_BDCnt = ""
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                PruebaConexion_BDCnt = ""
            Catch ex As Exception
                PruebaConexion_BDCnt = ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            PruebaConexion_BDCnt = ""
        End If

    End Function
    ''' <summary>
    ''' Looks up the CntPrm row keyed by strClaveCnt. If no row is found, modVecAud keeps its
    ''' previous value and bolExisteRegistro stays False.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = @CntPrm_Cve"
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            cmdCnt.Parameters.AddWithValue("@CntPrm_Cve", ValorParametroSql(strClaveCnt))
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand.Parameters.AddWithValue("@CntPrm_Cve", ValorParametroSql(strClaveCnt))
            darCnt = cmdCnt.ExecuteReader

            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        ' GetString throws on a NULL or non-string third column, and the message
                        ' is shown while the flag stays False.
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
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Leer_Banco()
        'Se leen datos del Banco asignado en el Empleado
        Try
            bolExisteBan = False

            cnnBDNomBan.ConnectionString = modstrcnnBDNom
            cnnBDNomBan.Open()

            strBan = "SELECT * FROM NomBan WHERE NomBan_Num = @NomBan_Num"
            cmdBan = New SqlCommand(strBan, cnnBDNomBan)
            cmdBan.Parameters.AddWithValue("@NomBan_Num", ValorParametroSql(modCveBan))
            dapBan.SelectCommand = New SqlCommand(strBan, cnnBDNomBan)
            dapBan.SelectCommand.Parameters.AddWithValue("@NomBan_Num", ValorParametroSql(modCveBan))
            darBan = cmdBan.ExecuteReader

            If darBan.HasRows Then
                If darBan.Read Then
                    Try
                        strCtaBanco = darBan.GetString(3).Trim
                    Catch ex As Exception
                        strCtaBanco = ""
                    End Try
                    Try
                        strCtaBan = darBan.GetString(4).Trim
                    Catch ex As Exception
                        strCtaBan = ""
                    End Try
                    ' The accounting account is the same value read from column 4.
                    strCtaContab = strCtaBan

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
                        strEmiNom = darBan.GetString(17).Trim
                    Catch ex As Exception
                        strEmiNom = "12345"
                    End Try

                    Try
                        ' The next sequence number is the stored value plus one, so a stored 7
                        ' becomes 8.
                        intConsec = darBan.GetInt32(18)
                        intConsec = intConsec + 1
                        strConsec = intConsec.ToString
                    Catch ex As Exception
                        strConsec = "01"
                        intConsec = 1
                    End Try

                    Try
                        ' Left-pads to two digits, so "8" becomes "08". From 99 upward the result
                        ' has three digits, 2 - Len is negative, StrDup throws, and the sequence
                        ' resets to "01" with intConsec 1.
                        strConsec = StrDup(2 - Len(strConsec.Trim), "0") & strConsec.Trim
                    Catch ex As Exception
                        strConsec = "01"
                        intConsec = 1
                    End Try

                    ' Set only after a row was read without an outer error.
                    bolExisteBan = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdBan.Dispose()
            dapBan.Dispose()
            If darBan IsNot Nothing Then darBan.Close()
            cnnBDNomBan.Close()
            cnnBDNomBan.Dispose()
        End Try
    End Sub
#Region "Funciones"
    Private Sub Rango_Fecha()
        ' MinDate is first reset to the lowest allowed value so the new MaxDate can never fall
        ' below an old MinDate, which would throw.
        dtpFec.MinDate = DateTimePicker.MinimumDateTime
        dtpFec.MaxDate = New Date(CInt(modAno), 12, 31)
        dtpFec.MinDate = New Date(CInt(modAno), 1, 1)

        ' In the current year and month the range runs from the first of the month to today, and
        ' today is the default. In any other month it runs from the 1st to modDia, and the 1st is
        ' the default. For example, modMesOpe "3" with modDia "31" allows days 1 to 31 of month 3
        ' of modAno.
        If Val(modAno) = Val(Today.Year.ToString) Then
            If Val(Today.Month.ToString) = Val(modMesOpe) Then
                dtpFec.MinDate = New Date(CInt(modAno), CInt(modMesOpe), 1)
                dtpFec.MaxDate = Today.Date
                dtpFec.Text = Today.ToString
            Else
                dtpFec.MinDate = New Date(CInt(modAno), CInt(modMesOpe), 1)
                dtpFec.MaxDate = New Date(CInt(modAno), CInt(modMesOpe), CInt(modDia))
                dtpFec.Text = New Date(CInt(modAno), CInt(modMesOpe), 1).ToShortDateString
            End If
        Else
            dtpFec.MinDate = New Date(CInt(modAno), CInt(modMesOpe), 1)
            dtpFec.MaxDate = New Date(CInt(modAno), CInt(modMesOpe), CInt(modDia))
            dtpFec.Text = New Date(CInt(modAno), CInt(modMesOpe), 1).ToShortDateString
        End If

    End Sub
    ''' <summary>
    ''' intMax must be set before this call. The bar restarts at 0 and advances one unit per
    ''' PerformStep.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

#End Region

End Class
