' Fills catalog tables from CSV files and remaps one employee field to catalog keys. Alta_Tabla
' picks a file by intSel through Asignar_strArch and skips the header lines. It splits each
' remaining line on commas into the shared fields strCve, strDes, strPai, strOrd, strPf, strPm and
' strDes2, which Asignar_strDatos turns into an INSERT for Grabar_Tabla. Actualizar_Empleados
' reads vwEmp through Leer_Emps, maps each regime code to a two-digit key and sends one UPDATE per
' employee through Actualiza_datos2. Both paths rely on class-level fields, so intSel must be set
' before Alta_Tabla runs.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class ClaActBDNom
    'Variables para leer datos
    ''' <summary>
    ''' Loads the CSV selected by intSel into its catalog table, one INSERT per data line.
    ''' </summary>
    Private Sub Alta_Tabla()
        Dim strRes() As String
        Asignar_strArch()
        'Abre archivo
        FileOpen(1, strArch, OpenMode.Input)
        ' The Finally block closes the connection and file number 1 even when a read or an insert
        ' throws.
        Try

        'Alta de tablas
        Select Case intSel
            Case 1, 2, 4, 5, 6, 7
                intMaxLin = 6   ' El encabezado va hasta la linea 6
            Case 3
                intMaxLin = 7   ' El encabezado va hasta la linea 7
        End Select

        intLin = 0
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()

        While Not EOF(1)
            intLin = intLin + 1
            strLinea = LineInput(1)
            If intLin >= intMaxLin Then
                ' Fields are taken by position after a plain comma split. A missing position
                ' throws, and the Catch blocks below turn it into an empty string.
                strRes = Split(strLinea, ",")
                Try
                    strCve = strRes(0)
                Catch ex As Exception
                    strCve = ""
                End Try
                Select Case intSel
                    Case 1
                        Try
                            strCve = strCve.Trim
                        Catch ex As Exception
                            strCve = "000"
                        End Try
                        ' Left-pads the key to two characters, so "2" becomes "02" and "12" stays
                        ' as it is.
                        strCve = StrDup(2 - Len(strCve), "0") & strCve
                    Case 5, 6, 7
                        Try
                            strCve = strCve.Trim
                        Catch ex As Exception
                            strCve = "000"
                        End Try
                        ' Left-pads the key to three characters, so "1" becomes "001" and "45"
                        ' becomes "045".
                        strCve = StrDup(3 - Len(strCve), "0") & strCve
                End Select
                Select Case intSel
                    Case 1, 4, 5, 6
                        Try
                            strDes = strRes(1)
                        Catch ex As Exception
                            strDes = ""
                        End Try
                        ' Only selections 1, 4, 5 and 6 cut the description to 250 characters.
                        If Len(strDes) > 250 Then
                            strDes = Mid(strDes, 1, 250)
                        End If
                    Case 2
                        Try
                            strPai = strRes(1)
                        Catch ex As Exception
                            strPai = ""
                        End Try
                        ' The country code sets the order value: "MEX" gives 1, "USA" gives 2 and
                        ' "CAN" gives 3. Anything else, including an empty field, also gives 1.
                        Select Case strPai
                            Case "MEX" : strOrd = "1"
                            Case "USA" : strOrd = "2"
                            Case "CAN" : strOrd = "3"
                            Case Else : strOrd = "1"
                        End Select
                        Try
                            strDes = strRes(2)
                        Catch ex As Exception
                            strDes = ""
                        End Try
                    Case 3
                        Try
                            strDes = strRes(1)
                        Catch ex As Exception
                            strDes = ""
                        End Try
                        Try
                            strPf = strRes(2)
                        Catch ex As Exception
                            strPf = ""
                        End Try
                        Try
                            strPm = strRes(3)
                        Catch ex As Exception
                            strPm = ""
                        End Try
                    Case 7
                        Try
                            strDes = strRes(1)
                        Catch ex As Exception
                            strDes = ""
                        End Try
                        Try
                            strDes2 = strRes(2)
                        Catch ex As Exception
                            strDes2 = ""
                        End Try
                End Select
                ' Asignar_strDatos reads the fields set above. Fields this selection does not
                ' touch keep values from earlier rows, but its INSERT does not use them.
                Asignar_strDatos()
                Grabar_Tabla()
            End If
        End While

        Finally
            cnnBDNom.Close()
            cnnBDNom.Dispose()
            FileClose(1)
        End Try
    End Sub
    ''' <summary>
    ''' Each path is built under strProgFile. An intSel outside 1 to 7 leaves strArch unchanged.
    ''' </summary>
    Private Sub Asignar_strArch()
        Select Case intSel
            Case 1
                strArch = strProgFile & "\Empresa Ejemplo\Nomina\CatSat\c_TipoRegimen.csv"
            Case 2
                strArch = strProgFile & "\Empresa Ejemplo\Nomina\CatSat\c_estado.csv"
            Case 3
                strArch = strProgFile & "\Empresa Ejemplo\Nomina\CatSat\c_RegimenFiscal.csv"
            Case 4
                strArch = strProgFile & "\Empresa Ejemplo\Nomina\CatSat\c_TipoContrato.csv"
            Case 5
                strArch = strProgFile & "\Empresa Ejemplo\Nomina\CatSat\c_TipoPercepcion.csv"
            Case 6
                strArch = strProgFile & "\Empresa Ejemplo\Nomina\CatSat\c_TipoDeduccion.csv"
            Case 7
                strArch = strProgFile & "\Empresa Ejemplo\Nomina\CatSat\c_Banco.csv"
        End Select
    End Sub
    ''' <summary>
    ''' The INSERTs have no column list, so the value order must match each table's column order.
    ''' Selections 1, 4, 5 and 6 send two values, 2 and 3 send four, and 7 sends three, each passed
    ''' through PreparaStr.
    ''' </summary>
    Private Sub Asignar_strDatos()
        Select Case intSel
            Case 1
                strDatos = "INSERT INTO NomSatTipReg VALUES (" & _
                        PreparaStr(strCve) & "," & _
                        PreparaStr(strDes) & ")"
            Case 2
                strDatos = "INSERT INTO NomSatEntFed VALUES (" & _
                        PreparaStr(strCve) & "," & _
                        PreparaStr(strDes) & "," & _
                        PreparaStr(strPai) & "," & _
                        PreparaStr(strOrd) & ")"
            Case 3
                strDatos = "INSERT INTO NomSatRegFis VALUES (" & _
                        PreparaStr(strCve) & "," & _
                        PreparaStr(strDes) & "," & _
                        PreparaStr(strPf) & "," & _
                        PreparaStr(strPm) & ")"
            Case 4
                strDatos = "INSERT INTO NomSatTipCto VALUES (" & _
                        PreparaStr(strCve) & "," & _
                        PreparaStr(strDes) & ")"
            Case 5
                strDatos = "INSERT INTO NomSatPer VALUES (" & _
                        PreparaStr(strCve) & "," & _
                        PreparaStr(strDes) & ")"
            Case 6
                strDatos = "INSERT INTO NomSatDed VALUES (" & _
                        PreparaStr(strCve) & "," & _
                        PreparaStr(strDes) & ")"
            Case 7
                strDatos = "INSERT INTO NomSatBan VALUES (" & _
                        PreparaStr(strCve) & "," & _
                        PreparaStr(strDes) & "," & _
                        PreparaStr(strDes2) & ")"
        End Select
    End Sub
    ''' <summary>
    ''' Leer_Emps runs first on its own connection, so the rows are already in davEmp before
    ''' cnnBDNom opens.
    ''' </summary>
    Private Sub Actualizar_Empleados()
        Leer_Emps()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        For intI = 0 To davEmp.Count - 1
            Try
                strCveEmp = davEmp.Item(intI).Item("aCve")
            Catch ex As Exception
                strCveEmp = ""
            End Try
            Try
                strTipReg = davEmp.Item(intI).Item("aSatRegCon")
                strTipReg = strTipReg.Trim
            Catch ex As Exception
                ' If reading or trimming the column fails, the code falls back to "1", which maps
                ' to "02" below.
                strTipReg = "1"
            End Try
            ' Regime codes map to keys: "0" gives "09", "1" gives "02", "2" gives "03" and "3"
            ' gives "04".
            Select Case strTipReg
                Case "0" : strCveTipReg = "09"
                Case "1" : strCveTipReg = "02"
                Case "2" : strCveTipReg = "03"
                Case "3" : strCveTipReg = "04"
                ' Any other code stores the number 0, which becomes the string "0" in the UPDATE.
                Case Else : strCveTipReg = 0
            End Select
            strEmp = "UPDATE NomEmp SET " & _
                     "NomEmp_SatRegCon = " & PreparaStr(strCveTipReg) & " " & _
                     "WHERE " & _
                     "NomEmp_Cve = " & PreparaStr(strCveEmp)
            dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDNom)
            ' Actualiza_datos2 executes whatever is in strDatos, so the UPDATE text is copied
            ' there.
            strDatos = strEmp
            Actualiza_datos2()
        Next
        cnnBDNom.Close()
        cnnBDNom.Dispose()
    End Sub
    ''' <summary>
    ''' Fills table "tabEmp" from vwEmp and exposes its DefaultView as davEmp. Actualizar_Empleados
    ''' then reads the rows through davEmp after this method returns.
    ''' </summary>
    Private Sub Leer_Emps()
        Try
            'Empleados
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * FROM vwEmp "
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch ex As Exception
            ' Errors go back to the caller after the Finally block disposes the adapter, dataset
            ' and connection.
            Throw
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs strDatos on cnnBDNom, which the caller must already have opened. Any exception from the
    ''' statement is caught and dropped, so one failing employee does not stop the loop in
    ''' Actualizar_Empleados.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
End Class
