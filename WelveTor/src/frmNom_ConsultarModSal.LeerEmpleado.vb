Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarModSal
    Inherits System.Windows.Forms.Form

#Region "Declaraciones Generales"

#End Region

#Region "Leer Empleado"

    ''' <summary>
    ''' Realiza la lectura de las claves de todos los empleados
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            ' This is reset first so that a key with no matching record reports False.
            bolExisteEmp = False                                            'Inicialización de Variable a Falso
            strEmp = "SELECT * FROM NomEmp WHERE " & _
            "NomEmp_Cve = @NomEmp_Cve"                                      'Crea la cadena de comando para verificar la existencia del empleado
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)                    'Crea el comando que ejecutará la cadena de búsqueda del empleado
            ' A blank key is sent as DBNull, and "= NULL" matches no row in SQL, so a blank key
            ' always leaves bolExisteEmp False.
            cmdEmp.Parameters.AddWithValue("@NomEmp_Cve", If(strCveEmp.Trim = "", CObj(DBNull.Value), CObj(strCveEmp.Trim)))
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)      'Crea el dataAdapter
            ' A parameter can belong to only one command, so the adapter's command gets its own
            ' copy of the same value.
            dapEmp.SelectCommand.Parameters.AddWithValue("@NomEmp_Cve", If(strCveEmp.Trim = "", CObj(DBNull.Value), CObj(strCveEmp.Trim)))
            darEmp = cmdEmp.ExecuteReader()                                 'Crea el dataReader que leerá el registro del empleado
            '--------Sí existe el empleado-----------
            If darEmp.HasRows Then
                If darEmp.Read Then

                    Try
                        ' Columns are read by position from SELECT *, so these indexes depend on
                        ' the column order of NomEmp. GetString throws on NULL, and the catch
                        ' turns that into an empty string.
                        strNom = darEmp.GetString(3).Trim                   'NOMBRE
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    ' The row written is the grid's current row, so CurrentRowIndex must point
                    ' into davEmp.
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aNom") = strNom

                    Try
                        strPat = darEmp.GetString(4).Trim                   'Almacena el apellido paterno del empleado
                    Catch ex As Exception
                        strPat = ""
                    End Try
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aPat") = strPat

                    Try
                        strMat = darEmp.GetString(5).Trim                   'Almacena el apellido materno del empleado
                    Catch ex As Exception
                        strMat = ""
                    End Try
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aMat") = strMat

                    Try
                        'Checar si está escogido la opción de nombre primero
                        If Mid(modVecNom, 1, 1) = "1" Then
                            strNomCom = strPat & " " & _
                                        strMat & " " & _
                                        strNom
                        Else
                            strNomCom = strNom & " " & _
                                        strPat & " " & _
                                        strMat
                        End If
                    Catch ex As Exception
                        strNomCom = ""
                    End Try
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aNomC") = strNomCom

                    Try
                        strRfc = darEmp.GetString(1).Trim  'RFC
                        strTemp = strRfc
                        ' The value is passed to Eliminar_Caracteres and read back through
                        ' strTemp, so strTemp is loaded before the call and copied out after it.
                        Eliminar_Caracteres()
                        strRfc = strTemp
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aRfc") = strRfc

                    Try
                        strIms = darEmp.GetString(15).Trim  'IMSS
                    Catch ex As Exception
                        strIms = ""
                    End Try
                    ' This runs outside the Try, so strIms is cleaned even when the read fell back
                    ' to an empty string.
                    strTemp = strIms
                    Eliminar_Caracteres()
                    strIms = strTemp
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aIms") = strIms

                    Try
                        ' Mid returns whatever is available. An 11-character number such as
                        ' 12345678901 gives 1234567890 here and 1 below, and a shorter value gives
                        ' a shorter or empty part.
                        strIms1 = Mid(strIms, 1, 10) 'IMSS 10 posiciones
                    Catch ex As Exception
                        strIms1 = ""
                    End Try
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aIms1") = strIms1

                    Try
                        strIms2 = Mid(strIms, 11, 1) 'Última posición del imss que es diferente de los anteriores
                    Catch ex As Exception
                        strIms2 = ""
                    End Try
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aIms2") = strIms2

                    Try
                        strCur = darEmp.GetString(16).Trim  'CURP
                    Catch ex As Exception
                        strCur = ""
                    End Try
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aCur") = strCur

                    Try
                        strPla = darEmp.GetString(24).Trim  'PLAZA Y EVENTUAL
                    Catch ex As Exception
                        strPla = "0"
                    End Try
                    ' Codes 0 to 4 map to 1, 2 and 3. A failed read counts as "0", which is
                    ' eventual. Any other code leaves aPlaEve with its previous value.
                    Select Case strPla
                        Case "0"    'sin plaza   EVENTUAL
                            davEmp.Item(grdEmp.CurrentRowIndex).Item("aPlaEve") = "1"
                        Case "1"    'PLAZA INSEGURIDAD PUBLICA
                            davEmp.Item(grdEmp.CurrentRowIndex).Item("aPlaEve") = "2"
                        Case "2", "3", "4"    'PLAZA NO INSEGURIDAD PUBLICA
                            davEmp.Item(grdEmp.CurrentRowIndex).Item("aPlaEve") = "3"
                    End Select

                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aJor") = 0 'jornada

                    Try
                        strClaIms = darEmp.GetString(28).Trim  'CLAIMS
                    Catch ex As Exception
                        strClaIms = "0"
                    End Try
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aClaIms") = strClaIms

                    ' strRegPat is not read from this record; the row receives whatever value the
                    ' field already holds.
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aRegPat") = strRegPat 'Regitro Patronal ASEGURAMIENTO

                    Try
                        strCveDep = darEmp.GetString(18).Trim                   'Almacena la clave del departamento
                    Catch ex As Exception
                        strCveDep = ""
                    End Try
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aDep") = strCveDep 'departamento

                    Try
                        strCveGpo = darEmp.GetString(19).Trim                   'Almacena la clave del grupo
                    Catch ex As Exception
                        strCveGpo = ""
                    End Try
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aGpo") = strCveGpo 'grupo

                    Try
                        ' The round trip through the short date string drops the time part. A NULL
                        ' or unreadable date falls back to today.
                        datFecIng = CDate(darEmp.GetDateTime(36).ToShortDateString)                'FECHA DE INGRESO
                    Catch ex As Exception
                        datFecIng = CDate(Today.ToShortDateString)
                    End Try
                    strFecIng = Format(datFecIng, "ddMMyyyy")
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aFecIng") = datFecIng

                    'ALMACENA LA CLAVE DE LA LINEA DE USUARIO
                    Try
                        strCveCla = darEmp.GetString(43).Trim                'CLAVE DE LA LÍNEA DE USUARIO
                    Catch ex As Exception
                        strCveCla = ""
                    End Try
                    davEmp.Item(grdEmp.CurrentRowIndex).Item("aCla") = strCveCla
                    ' This is set only after every field has been written to the row. An exception
                    ' before this point leaves it False.
                    bolExisteEmp = True
                End If
            End If
        Catch Mexc As Exception
            MessageBox.Show(Mexc.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            ' The reader must be closed before any other command runs on cnnBDNomEmp, because a
            ' connection serves only one open reader at a time.
            darEmp.Close()
        End Try
    End Sub

#End Region

#Region "Actualiza Datos"

    ''' <summary>
    ''' Actualiza la tabla con los datos del archivo
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            ' The connection is closed and disposed at the end of every call, so its connection
            ' string is assigned again before each open.
            Me.cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            ' strDatos runs as plain text with no parameters, so it must hold the complete
            ' statement before this call.
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()

        Catch er As Exception
            ' The error is only shown, not raised again, so the caller carries on as if the update
            ' had succeeded.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

#End Region

#Region "Inicializar Controles"

    ''' <summary>
    ''' Inicializa los controles
    ''' </summary>
    Private Sub Inicializar_filtros()
        bolExisteFolNom = False                     'Inicializa el valor de la variable booleana
        txtNombre.Text = ""
        'Inicializa los controles
        txtCla.Text = ""                            'Inicializa el Texto de la LLCVE
        txtDep.Text = ""                            'Inicializa el Texto de la Claave del departamento
        txtPue.Text = ""                            'Declara el texto del puesto
        txtGpo.Text = ""                            'Inicializa el texto del grupo
        chkModCauBaj.Checked = False                'Desactiva el CheckBox de Causa Baja
        ErrorProv.SetError(txtCla, "")
        ErrorProv.SetError(txtDep, "")              'Inicializa el ErroProvider
        ErrorProv.SetError(txtPue, "")              'Inicializa el ErroProvider
        ErrorProv.SetError(txtGpo, "")              'Inicializa el ErroProvider
        'Inicializa los controles para seleccionar fechas, se asigna el mes de Enero del año seleccionado en la pantalla principal
        dtpFechaIni.MinDate = New Date(CInt(modAno), 1, 1)
        dtpFechaFin.MaxDate = New Date(CInt(modAno) + 1, 1, 1)
        dtpFecMod.MinDate = New Date(CInt(modAno), 1, 1)
        dtpFecMod.MaxDate = New Date(CInt(modAno) + 1, 1, 1)
        dtpFechaIni.Value = DateSerial(CInt(modAno), 1, 1)
        'Checar si son distintos los años, poner el 1 de Enero del año siguiente
        If modAno <> Today.Year.ToString Then
            dtpFechaFin.Value = DateSerial(CInt(modAno) + 1, 1, 1)
            dtpFecMod.Value = DateSerial(CInt(modAno) + 1, 1, 1)
        Else
            dtpFechaFin.Value = Today.Date
            dtpFecMod.Value = Today.Date
        End If
        ' These yyyyMMdd strings are taken from the pickers now, so later changes to the pickers
        ' are not reflected until they are built again.
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        ' mStaOpc picks the default file names. Only option 3 fills txtArch2, and values outside 0
        ' to 3 leave both boxes unchanged.
        Select Case mStaOpc
            Case 0
                txtArch.Text = "Reingres.txt"
            Case 1
                txtArch.Text = "Bajas02.dat"
            Case 2
                txtArch.Text = "Salarios.txt"
            Case 3
                txtArch.Text = "Aseg.txt"
                txtArch2.Text = "Movt.txt"
        End Select

        ' The combo must already hold at least one item, because index 0 on an empty list throws.
        cmbCauBaj.SelectedIndex = 0    'SELECCIONAR LA PRIMERA OPCION

    End Sub

#End Region

#Region "Prepara Cadena"

    ''' <summary>
    ''' Prepara la cadena que se va almacenar en la base de datos
    ''' </summary>
    ''' <param name="strValor">Este parámetro contiene el dato a preparar</param>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        ' Single quotes are doubled so the value stays one SQL literal. For example, O'Neil
        ' becomes 'O''Neil'. A blank or all-space value returns NULL without quotes, and a Nothing
        ' argument throws on Trim.
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

#End Region

#Region "Parámetros de la barra de progreso"

    ''' <summary>
    ''' Establece los parámetros de la barra de progreso antes de iniciar el proceso
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        ' intMax must be set before this call. The bar moves one unit per step and stops at
        ' intMax.
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

#End Region

End Class
