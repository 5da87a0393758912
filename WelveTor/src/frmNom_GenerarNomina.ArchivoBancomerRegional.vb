Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form


    '/// Declaración de variables

    Private Sub Crear_ArchivoTxtBan()
        ' With no payment rows, no file is created or overwritten and the database is not queried.
        If Me.davPag.Count > 0 Then
            Me.intMax = Me.davPag.Count
            Call Parametros_ProgressBar()
            strArch = strPath & "\" & Me.txtArch.Text.Trim & ".pag"
            Try
                ' Any previous file with this name is deleted first. An error here, such as a
                ' missing file, is ignored.
                Kill(strArch)
            Catch exc As Exception
            End Try
            ' Both file routines use file number 1, closed in the Finally at the end even when an
            ' exception outside the per-row handlers is raised.
            FileOpen(1, strArch, OpenMode.Output)
            Try
            'Formatear el nombre de la empresa
            strEmp = modNombreEmpresa.Trim
            strEmp = Replace(strEmp, ".", " ")
            strEmp = Replace(strEmp, ",", " ")
            Try
                If Len(strEmp.Trim) > 40 Then
                    strEmp = Mid(strEmp, 1, 40)
                End If
            Catch excT3 As Exception

            End Try
            ' After the cut to 40 characters, the padding count is never negative.
            strEmp = strEmp.Trim & StrDup(40 - Len(strEmp.Trim), " ")

            'Total de empleados
            intTotEmp = Me.davEmp.Count
            'Formatear el número total de empleados a X empleados
            strTotEmp = StrDup(6 - Len(intTotEmp.ToString.Trim), "0") & intTotEmp.ToString.Trim

            'Formatear la fecha.
            strFec = Format(Me.dtpFec.Value.Date, "yyyyMMdd")

            'Abrir la tabla que contiene el importe total
            cnnBDNom.ConnectionString = modstrcnnBDNom
            Try
                cnnBDNom.Open()
            Catch excCnn As Exception
                FileClose(1)
                Throw
            End Try

            ' /// Abrir la tabla que contiene la suma de percepciones - deducciones
            ' /// Obtener el importe total de deducciones
            strSum = "SELECT SUM(aTot) FROM vwImpTot WHERE aFolNom = " & PreparaStr(Me.txtCve.Text.Trim) & " AND aTip = " & PreparaStr("0")

            '// Instancia el comando con la sentencia
            '// necesarios: la sentencia y el objeto de conexión
            Me.cmdSum = New SqlCommand(Me.strSum, Me.cnnBDNom)

            '// Utilizar la función ExecuteScalar
            '// Esta función devuelve la primera columan
            '// de la primera fila de los datos de la consulta
            Try
                ' If no rows match, SUM returns DBNull. The conversion to Decimal then throws, so
                ' an empty folio gives 0.
                Me.decDeb = Me.cmdSum.ExecuteScalar
            Catch excS1 As InvalidCastException
                Me.decDeb = 0
            End Try
            'SI EL PARÁMETRO DE DESCUENTOS ST = 1
            If Mid(modVecNom, 24, 1) = "1" Then
                Select Case mMetCal
                    Case 2
                        ' If mMetCal is neither 2 nor 4, strFiltro keeps whatever value the field
                        ' already held.
                        strFiltro = "(aPos = " & PreparaStr("08") & " OR " & "aPos = " & PreparaStr("26") & " OR " & "aPos = " & PreparaStr(28) & ")"

                    Case 4
                        Me.strFiltro = "(aPos = " & PreparaStr(28) & ")"
                End Select

                strSum = "SELECT SUM(aExt) FROM vwNom WHERE aFolNom = " & PreparaStr(Me.txtCve.Text.Trim) & " AND aTip = " & PreparaStr("0") & " AND " & Me.strFiltro

                '// Instancia el comando con la sentencia
                '// necesarios: la sentencia y el objeto de conexión
                Me.cmdSum = New SqlCommand(Me.strSum, Me.cnnBDNom)

                '// Utilizar la función ExecuteScalar
                '// Esta función devuelve la primera columan
                '// de la primera fila de los datos de la consulta
                Try
                    Me.decDebX = Me.cmdSum.ExecuteScalar
                Catch excSX As InvalidCastException
                    Me.decDebX = 0
                End Try
                'Descontar a la deducción los descuentos ST
                Me.decDeb = Me.decDeb - Me.decDebX
            End If

            ' /// Obtener el importe total de percepciones
            strSum = "SELECT SUM(aTot) FROM vwImpTot WHERE aFolNom = " & PreparaStr(Me.txtCve.Text.Trim) & " AND aTip = " & PreparaStr("1")
            '// Instancia el comando con la sentencia
            '// necesarios: la sentencia y el objeto de conexión
            Me.cmdSum = New SqlCommand(Me.strSum, Me.cnnBDNom)

            '// Utilizar la función ExecuteScalar
            '// Esta función devuelve la primera columan
            '// de la primera fila de los datos de la consulta
            Try
                Me.decHab = Me.cmdSum.ExecuteScalar
            Catch excS2 As InvalidCastException
                Me.decHab = 0
            End Try

            ' /// Obtener el subsidio
            strSum = "SELECT SUM(aSub) FROM vwNom WHERE aFolNom = " & PreparaStr(Me.txtCve.Text.Trim) & " AND aTip = " & PreparaStr("1")
            '// Instancia el comando con la sentencia
            '// necesarios: la sentencia y el objeto de conexión
            Me.cmdSum = New SqlCommand(Me.strSum, Me.cnnBDNom)

            '// Utilizar la función ExecuteScalar
            '// Esta función devuelve la primera columan
            '// de la primera fila de los datos de la consulta
            Try
                Me.decSub = Me.cmdSum.ExecuteScalar
            Catch excS3 As InvalidCastException
                Me.decSub = 0
            End Try

            ' The aTip 0 sum, less any ST discounts, plus the subsidy, minus the aTip 1 sum. For
            ' example, 10000 + 250 - 2000 = 8250.
            Me.decTot = Me.decDeb + Me.decSub - Me.decHab
            Me.decTotCar = Me.decTot
            cnnBDNom.Close()
            ' The connection is closed before the detail loop, which reads only the DataSet
            ' already loaded.
            cnnBDNom.Dispose()

            'Calcular la suma de nómina neta
            Me.strTot = Math.Round(Me.decTot, 2).ToString.Trim
            'Quitar el punto decimal en el importe
            strTot = Replace(strTot, ".", "").Trim
            'FORMATEAR A QUINCE: ES DECIR AGREGAR CEROS A LA IZQUIERDA HASTA SER 15 POSICIONES
            strTot = StrDup(15 - Len(strTot), "0") & strTot

            'Recorrer la tabla de empleados, verificar si contiene cta Bancaria.
            'Bonos y despensa: los empleados sin cta. bancaria no se graban en el archivo del banco.
            If Mid(modVecNom, 17, 1) = "1" Then
                ' This must run after decTot is computed and before strTot and strTotEmp are
                ' rebuilt. It also reuses intI, dr1, decImp and decSub, so it cannot be called
                ' from inside the detail loop.
                Call Recalcular_strTotEmp_StrTot()
                Me.decTotCar = Me.decTot
                'Calcular la suma de nómina neta
                Me.strTot = Math.Round(Me.decTot, 2).ToString.Trim
                'Quitar el punto decimal en el importe
                strTot = Replace(strTot, ".", "").Trim
                'FORMATEAR A QUINCE: ES DECIR AGREGAR CEROS A LA IZQUIERDA HASTA SER 15 POSICIONES
                strTot = StrDup(15 - Len(strTot), "0") & strTot
                'Formatear el número total de empleados a X empleados
                strTotEmp = StrDup(6 - Len(intTotEmp.ToString.Trim), "0") & intTotEmp.ToString.Trim
            End If

            strLinea = ""
            'TIPO DE REGISTRO. H; 01 H
            strLinea = strLinea & "H"
            'LEYENDA ARCHIVO DE PAGO; 02 NE
            strLinea = strLinea & "NE"
            'EMISORA DE NÓMINA
            strLinea = strLinea & strEmiNom
            'REFERENCIA GENERACION ARCHIVO; 03 AAAAMMDD
            strLinea = strLinea & strFec
            'CORRELATIVO ARCHIVO (consecutivo); 04 NN
            Try
                ' This takes characters 8 and 9 of the file name. Mid returns a shorter or empty
                ' string for a short name instead of throwing, so the header field can be fewer
                ' than two characters wide.
                strConsec = Mid(Me.txtArch.Text, 8, 2)
            Catch excC As Exception
                strConsec = strConsec
            End Try
            strLinea = strLinea & strConsec
            'TOTAL DE DETALLES; 05 TTTTTT
            strLinea = strLinea & strTotEmp
            'IMPORTE TOTAL (PARA NÓMINA CON FONACOT O GM QUE INCLUYE EL IMPORTE POR PAGAR); 06 CCCCCCCCCCCCCCC
            strLinea = strLinea & strTot
            'IMPORTE TOTAL DE PERCEPCIONES; 07
            strLinea = strLinea & "000000"
            'IMPORTE TOTAL EXCENTO DE PERCEPCIONES, 08 CCCCCCCCCCCCCCC
            strLinea = strLinea & "000000000000000"
            'TOTAL DE DEDUCCIONES; 09 CCCCCC
            strLinea = strLinea & "000000"
            'IMPORTE TOTAL DE DEDUCCIONES; 10 CCCCCCCCCCCCCCC
            strLinea = strLinea & "000000000000000"
            'TOTAL DE OTROS DE PAGOS; 11 CCCCCC
            strLinea = strLinea & "000000"
            'IMPORTE TOTAL DE OTROS PAGOS; 12
            strLinea = strLinea & "0"

            ' This pads the header with trailing spaces after the last field.
            strLinea = strLinea & StrDup(77, " ")
            Try
                Print(1, strLinea)
            Catch excW As Exception
                MessageBox.Show(excW.Message)
            End Try
            PrintLine(1)

            'CREAR EL ARCHIVO DE BANCO
            For intI = 0 To Me.davPag.Count - 1
                'Actualizar la barra de progreso
                PBar1.PerformStep()

                Try
                    ' Rows are read from the table by position, using the view's count. The view
                    ' is therefore expected to keep the table's order and row count.
                    dr1 = Me.dasPag.Tables("tabPag").Rows.Item(intI)

                    'Núm. de empleado; 03 CCCCCCCCCC
                    strNum = dr1.Item("aCve")
                    ' An employee number longer than 10 characters makes StrDup throw. The outer
                    ' catch then shows a message and skips only that row.
                    strNum = StrDup(10 - Len(strNum.Trim), "0") & strNum.Trim

                    'Obtener el importe del empleado tomando en cuenta el subsidio
                    Call Calcular_DecImp()
                    Me.strImp = Math.Round(Me.decImp, 2).ToString.Trim
                    'Quitar el punto decimal en el importe
                    strImp = Replace(strImp, ".", "").Trim
                    strImp = StrDup(15 - Len(strImp.Trim), "0") & strImp.Trim
                    Try
                        strCtaBan = dr1.Item("aCtaBan").trim
                    Catch excCta As Exception
                        strCtaBan = ""
                    End Try
                    'Revisar si el empleado tiene cta. Bancaria 
                    bolGrabar = True
                    ' The empty check must come before the padding below, because once padded the
                    ' account is never empty. It applies the same rule as
                    ' Recalcular_strTotEmp_StrTot, which keeps the header count and total equal to
                    ' the detail rows actually written.
                    If Len(strCtaBan) = 0 Then
                        'Revisar si la nómina contiene bonos y despensa
                        If Mid(modVecNom, 17, 1) = "1" Then

                            'El empleado no se graba
                            bolGrabar = False
                        End If
                    End If
                    ' When the flag at position 17 is not "1", an employee without an account is
                    ' still written, with 18 zeros.
                    strCtaBan = StrDup(18 - Len(strCtaBan.Trim), "0") & strCtaBan.Trim

                    strLinea = ""
                    If bolGrabar = True Then
                        Try
                            'TIPO DE REGISTRO; 01 D
                            strLinea = strLinea & "D"
                            'FECHA OPERACIÓN; 02 AAAAMMDD
                            strLinea = strLinea & strFec
                            'Núm. de empleado; 03 CCCCCCCCCC
                            strLinea = strLinea & strNum
                            'APELLIDO PATERNO; 04
                            strLinea = strLinea & StrDup(40, " ")
                            'APELLIDO MATERNO; 05
                            strLinea = strLinea & StrDup(40, " ")
                            'IMPORTE; 06 CCCCCCCCCCCCCCC
                            'DIGITO VERIFICADOR SERVICIO PRESTADO; 07 C
                            strLinea = strLinea & strImp & modCveBanSat
                            'TIPO DE CUENTA; 08 AA
                            'Ahorro: 01
                            'Tarjeta de débito: 40
                            'Santander: 01 (Teléfono + En casos especiales, se usa el empleado#)
                            strLinea = strLinea & "01"
                            'NÚMERO DE CUENTA TARJETA O CLABE; 09 CCCCCCCCCCCCCCCCCC
                            strLinea = strLinea & strCtaBan
                            'DIGITO VERIFICADOR CUENTA CLABE; 10 C
                            strLinea = strLinea & "0"
                            'TIPO DE PAGO Y CONCEPTO DE PAGO; 11 C
                            strLinea = strLinea & " "
                            'NÚMERO DE FOLIO; 12 CCCCCCCC
                            strLinea = strLinea & "00000000"
                            'RESERVADO USO FUTURO; 13 CCCCCCCCCCCCCCCCCC
                            strLinea = strLinea & StrDup(18, " ")

                            Try
                                Print(1, strLinea)
                            Catch excW As Exception
                                MessageBox.Show(excW.Message)
                            End Try
                            PrintLine(1)
                        Catch excCheque As Exception

                        End Try
                    End If
                Catch excPri As Exception
                    MessageBox.Show(excPri.Message)
                End Try
            Next intI

            'SALVAR EL ARCHIVO DE BANCO
            Finally
                FileClose(1)
                cnnBDNom.Close()
            End Try
            ' The progress bar is hidden only when the loop finishes; an earlier throw leaves it
            ' visible.
            PBar1.Visible = False
        End If
    End Sub


    '============================================================================
    'PROCEDIMIENTO: RECALCULAR EL TOTAL DE EMPLEADOS Y EL TOTAL DE IMPORTE PAGADO
    'PARA EL ARCHIVO DE PROVEEDOR CONTANDO EMPLEADOS CON CUENTA BANCARIA
    '============================================================================
    Private Sub Recalcular_strTotEmp_StrTot()
        ' This starts from the employee view count, while the loop below walks the payment view.
        intTotEmp = Me.davEmp.Count
        For intI = 0 To Me.davPag.Count - 1
            dr1 = Me.dasPag.Tables("tabPag").Rows.Item(intI)
            Call Calcular_DecImp()
            Try
                strCtaBan = dr1.Item("aCtaBan").trim
            Catch excCta As Exception
                strCtaBan = ""
            End Try
            'Revisar si el empleado tiene cta. Bancaria 
            If Len(strCtaBan) = 0 Then
                'El empleado no se graba en el layout
                decTot = decTot - decImp
                ' The count starts from davEmp and is reduced once for each davPag row without an
                ' account. A null or missing aCtaBan lands in the catch and counts as having no
                ' account.
                intTotEmp = intTotEmp - 1
            End If
        Next intI
    End Sub


    Private Sub Crear_ArchivoTxtReg()
        If Me.davPag.Count > 0 Then
            Me.intMax = Me.davPag.Count
            Call Parametros_ProgressBar()
            strArch = modPathBan & Me.txtArch.Text.Trim & ".txt"
            Try
                Kill(strArch)
            Catch exc As Exception
            End Try
            FileOpen(1, strArch, OpenMode.Output)
            Try
            'CREAR EL ARCHIVO REGIOMONTANO
            'NUMERO DE CLIENTE; 02 "CCCCCCCC"
            Me.strNumCli = StrDup(8 - Len(Me.strNumCli.Trim), "0") & Me.strNumCli.Trim
            'NUMERO DE CUENTA; 03 "CCCCCCCCCCCC"
            Try
                ' The account is cut to 12 characters here so that the padding below never gets a
                ' negative count.
                If Len(strCtaBanco.Trim) > 12 Then
                    strCtaBanco = Mid(strCtaBanco, 1, 12)
                End If
            Catch excT2 As Exception

            End Try
            strCtaBanco = StrDup(12 - Len(Me.strCtaBanco.Trim), "0") & Me.strCtaBanco.Trim

            'Abrir la tabla que contiene el importe total
            cnnBDNom.ConnectionString = modstrcnnBDNom
            Try
                cnnBDNom.Open()
            Catch excCnn As Exception
                FileClose(1)
                Throw
            End Try

            ' /// Abrir la tabla que contiene la suma de percepciones - deducciones
            ' /// Obtener el importe total de deducciones
            strSum = "SELECT SUM(aTot) FROM vwImpTot WHERE aFolNom = " & PreparaStr(Me.txtCve.Text.Trim) & " AND aTip = " & PreparaStr("0")
            '// Instancia el comando con la sentencia
            '// necesarios: la sentencia y el objeto de conexión
            Me.cmdSum = New SqlCommand(Me.strSum, Me.cnnBDNom)

            '// Utilizar la función ExecuteScalar
            '// Esta función devuelve la primera columan
            '// de la primera fila de los datos de la consulta
            Try
                Me.decDeb = Me.cmdSum.ExecuteScalar
            Catch excS1 As InvalidCastException
                Me.decDeb = 0
            End Try

            ' /// Obtener el importe total de percepciones
            strSum = "SELECT SUM(aTot) FROM vwImpTot WHERE aFolNom = " & PreparaStr(Me.txtCve.Text.Trim) & " AND aTip = " & PreparaStr("1")
            '// Instancia el comando con la sentencia
            '// necesarios: la sentencia y el objeto de conexión
            Me.cmdSum = New SqlCommand(Me.strSum, Me.cnnBDNom)

            '// Utilizar la función ExecuteScalar
            '// Esta función devuelve la primera columan
            '// de la primera fila de los datos de la consulta
            Try
                Me.decHab = Me.cmdSum.ExecuteScalar
            Catch excS2 As InvalidCastException
                Me.decHab = 0
            End Try

            ' /// Obtener el subsidio
            strSum = "SELECT SUM(aSub) FROM vwNom WHERE aFolNom = " & PreparaStr(Me.txtCve.Text.Trim) & " AND aTip = " & PreparaStr("1")
            '// Instancia el comando con la sentencia
            '// necesarios: la sentencia y el objeto de conexión
            Me.cmdSum = New SqlCommand(Me.strSum, Me.cnnBDNom)

            '// Utilizar la función ExecuteScalar
            '// Esta función devuelve la primera columan
            '// de la primera fila de los datos de la consulta
            Try
                Me.decSub = Me.cmdSum.ExecuteScalar
            Catch excS3 As InvalidCastException
                Me.decSub = 0
            End Try

            Me.decTot = Me.decDeb + Me.decSub - Me.decHab
            ' As in the fixed-width file, the pay of the employees skipped below is left out.
            If Mid(modVecNom, 17, 1) = "1" Then Call Recalcular_strTotEmp_StrTot()
            Me.decTotCar = Me.decTot
            cnnBDNom.Close()
            cnnBDNom.Dispose()

            'Calcular la suma de nómina neta
            strImp = decTot.ToString.Trim

            'TOTAL DE DEPOSITOS DEL ARCHIVO; 04 CCCCC
            intTotEmp = Me.davPag.Count
            If Mid(modVecNom, 17, 1) = "1" Then
                For intI = 0 To Me.davPag.Count - 1
                    Try
                        If Len(Me.dasPag.Tables("tabPag").Rows.Item(intI).Item("aCta").Trim) = 0 Then intTotEmp = intTotEmp - 1
                    Catch excCnt As Exception
                        intTotEmp = intTotEmp - 1
                    End Try
                Next intI
            End If
            Me.strTot = intTotEmp.ToString
            'FORMATEAR A CINCO: ES DECIR AGREGAR CEROS A LA IZQUIERDA HASTA SER 5 POSICIONES
            strTot = StrDup(5 - Len(strTot.Trim), "0") & strTot.Trim

            strLinea = ""
            'TIPO DE REGISTRO; 01 "H"
            strLinea = strLinea & Chr(34) & "H" & Chr(34) & ","
            'NUMERO DE CLIENTE; 02 "CCCCCCCC"
            strLinea = strLinea & Chr(34) & Me.strNumCli & Chr(34) & ","
            'NUMERO DE CUENTA; 03 "CCCCCCCCCCCC"
            strLinea = strLinea & Chr(34) & Me.strCtaBanco & Chr(34) & ","
            'TOTAL DE DEPOSITOS DEL ARCHIVO; 04 "CCCCC"
            strLinea = strLinea & Chr(34) & Me.strTot & Chr(34) & ","
            'TOTAL IMPORTE DE DEPOSITOS DEL ARCHIVO; 05
            strLinea = strLinea & Chr(34) & Me.strImp & Chr(34)
            Try
                Print(1, strLinea)
            Catch excW As Exception
                MessageBox.Show(excW.Message)
            End Try
            PrintLine(1)

            'CREAR EL ARCHIVO REGIOMONTANO
            Me.strNumSuc = Mid(Me.strNumSuc, 1, 4)
            For intI = 0 To Me.davPag.Count - 1
                'Actualizar la barra de progreso
                PBar1.PerformStep()

                Try
                    dr1 = Me.dasPag.Tables("tabPag").Rows.Item(intI)

                    '************* Calcular el importe *************
                    Try
                        ' As in the fixed-width file, the amount includes the subsidy, which the
                        ' header total holds too.
                        Call Calcular_DecImp()
                    Catch excImp As Exception
                        Me.decImp = 0
                    End Try
                    Me.strImp = Me.decImp.ToString.Trim

                    Try
                        Me.strCta = dr1.Item("aCta").Trim
                    Catch excCta As Exception
                        Me.strCta = ""
                    End Try
                    Try
                        ' Cutting to 12 characters before padding keeps the field exactly 12 wide.
                        If Len(Me.strCta.Trim) > 12 Then
                            Me.strCta = Mid(Me.strCta, 1, 12)
                        End If
                    Catch excP22 As Exception
                    End Try

                    Try
                        Me.strNumEmp = dr1.Item("aCve")
                    Catch excNumEmp As Exception
                        Me.strNumEmp = ""
                    End Try
                    ' A number longer than 5 characters makes StrDup throw. The catch below shows
                    ' a message and skips the row.
                    Me.strNumEmp = StrDup(5 - Len(Me.strNumEmp.Trim), "0") & Me.strNumEmp.Trim

                    strLinea = ""
                    'Revisar si el empleado tiene cta. Bancaria 
                    bolGrabar = True
                    ' This check must come before the padding below, because after padding strCta
                    ' is never empty.
                    If Len(Me.strCta) = 0 Then
                        'Revisar si la nómina contiene bonos y despensa
                        If Mid(modVecNom, 17, 1) = "1" Then
                            'El empleado no se graba
                            bolGrabar = False
                        End If
                    End If
                    Me.strCta = StrDup(12 - Len(Me.strCta.Trim), "0") & Me.strCta.Trim


                    If bolGrabar = True Then
                        Try
                            'TIPO DE REGISTRO; 01 "D"
                            strLinea = strLinea & Chr(34) & "D" & Chr(34) & ","
                            'CONSECUTIVO DE TRANSACCION; 02 "NN"
                            Me.strLinea = Me.strLinea & Chr(34) & (intI + 1).ToString & Chr(34) & ","
                            'SUCURSAL; 03 "CCCC"
                            strLinea = strLinea & Chr(34) & Me.strNumSuc & Chr(34) & ","
                            'NUMERO DE CUENTA O DE CHEQUE; 04 "CCCCCCCCCCCC"
                            strLinea = strLinea & Chr(34) & Me.strCtaBanco & Chr(34) & ","
                            'IMPORTE; 05
                            strLinea = strLinea & Chr(34) & Me.strImp & Chr(34) & ","
                            'NUMERO DE CUENTA DEL EMPLEADO; 06 "CCCCCCCCCCCC"
                            strLinea = strLinea & Chr(34) & Me.strCta & Chr(34) & ","
                            'NUMERO DE EMPLEADO; 07 "CCCCC"
                            strLinea = strLinea & Chr(34) & Me.strNumEmp & Chr(34)
                            Try
                                Print(1, strLinea)
                            Catch excW As Exception
                                MessageBox.Show(excW.Message)
                            End Try
                            PrintLine(1)
                        Catch excCheque As Exception

                        End Try
                    End If
                Catch excPri As Exception
                    MessageBox.Show(excPri.Message)
                End Try
            Next intI

            'SALVAR EL ARCHIVO REGIOMONTANO
            Finally
                FileClose(1)
                cnnBDNom.Close()
            End Try
            PBar1.Visible = False
        End If
    End Sub

    '============================================================================
    'PROCEDIMIENTO: CALCULAR IMPORTE DEL EMPLEADO PARA EL ARCHIVO DE DEPÓSITOS
    'TOMANDO EN CUENTA EL SUBSIDIO, QUE SE SUMA AL IMPORTE.
    '============================================================================
    Private Sub Calcular_DecImp()
        'Obtener el importe del empleado
        Try
            Me.decImp = Me.dr1.Item("aImp")
        Catch excImp As Exception
            Me.decImp = 0
        End Try
        'Obtener el importe del subsidio
        Try
            Me.decSub = Me.dr1.Item("aSub")
        Catch excSub As Exception
            Me.decSub = 0
        End Try
        'Sumar al importe el subsidio
        Me.decImp = Math.Round(Me.decImp, 2)
        Me.decSub = Math.Round(Me.decSub, 2)
        ' Each amount is rounded to two places before adding, with banker's rounding by default:
        ' an amount of 100.005 becomes 100.00, a subsidy of 20.125 becomes 20.12, and the result
        ' is 120.12. This overwrites the class field decSub, so it must not run between the
        ' subsidy query and the total that uses it.
        Me.decImp = Me.decImp + Me.decSub
    End Sub
End Class
