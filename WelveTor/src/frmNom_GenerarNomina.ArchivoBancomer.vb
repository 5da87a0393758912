Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports VB = Microsoft.VisualBasic

Imports ClasificacionPagosNomina
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports WsPagosNomina


Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form


    Private Sub Crear_ArchivoTxtBmxC()

        ' With no payment rows nothing is written, and any earlier file with this name stays in
        ' place.
        If davPag.Count > 0 Then

            intMax = davPag.Count
            Call Parametros_ProgressBar()
            strArch = modPathBan & Me.txtArch.Text.Trim & ".txt"


            Try
                ' Any error is ignored, so a missing earlier file does not stop the run.
                Kill(strArch)


            Catch ex As Exception


            End Try


            ' File number 1 is used by every Print and PrintLine below and is released by
            ' FileClose in the Finally at the end.
            FileOpen(1, strArch, OpenMode.Output)
            Try


            ' StrDup raises an error for a negative count, so the trimmed client number must be 12
            ' characters or fewer. Nothing shortens it first.
            strNumCli = StrDup(12 - Len(strNumCli.Trim), "0") & strNumCli.Trim
            strFec = Format(CDate(dtpFec.Text), "ddMMyy")
            strEmp = modNombreEmpresa.Trim

            ' Periods and commas become spaces before the name is cut and padded to its
            ' 36-character field.
            strEmp = Replace(strEmp, ".", " ")
            strEmp = Replace(strEmp, ",", " ")
            Try


                If Len(strEmp.Trim) > 36 Then
                    strEmp = Mid(strEmp, 1, 36)
                End If

            Catch ex As Exception

            End Try

            strEmp = strEmp.Trim & StrDup(36 - Len(strEmp.Trim), " ")

            Me.strDes = "NOMINA " & txtCve.Text.Trim & " CON FECHA " & dtpFec.Value.ToShortDateString

            ' Date separators in the short date become spaces.
            strDes = Replace(strDes, "/", " ")
            strDes = Replace(strDes, "-", " ")

            Try

                If Len(strDes.Trim) > 40 Then
                    strDes = Mid(strDes, 1, 40)
                End If

            Catch ex As Exception

            End Try

            ' Pads the description to exactly 40 characters.
            strDes = strDes.Trim & StrDup(40 - Len(strDes.Trim), " ")


            strLinea = "" ''Encabezado
            strLinea = strLinea & "1" '' Clave de Registro
            strLinea = strLinea & strNumCli '' Número de Cliente
            strLinea = strLinea & strFec '' Fecha de Presentación
            strLinea = strLinea & "0001" '' Consecutivo del Día
            strLinea = strLinea & strEmp '' Nombre del Cliente
            strLinea = strLinea & "PAGO DE NOMINA      " '' Descripción del Servicio
            strLinea = strLinea & "05" '' Tipo de Servicio
            strLinea = strLinea & strDes '' Descripción del Contenido de los Registros Tipo 2
            strLinea = strLinea & "C" '' Tipo de Registro
            strLinea = strLinea & "0" '' Versión del Archivo
            strLinea = strLinea & "0" '' Tipo de Archivo


            Try

                Print(1, strLinea)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            ' Print writes the record without a line end, and PrintLine(1) ends it. That keeps
            ' each record on its own line.
            PrintLine(1)

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strSum = "SELECT SUM(aTot) FROM vwImpTot WHERE aFolNom = @FolNom AND aTip = " & PreparaStr("0")
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@FolNom", txtCve.Text.Trim)
            Try

                ' SUM over no rows returns DBNull, so the conversion throws and the catch turns
                ' the part into 0.
                decDeb = CType(cmdSum.ExecuteScalar, Decimal)

            Catch ex As InvalidCastException
                decDeb = 0
            End Try


            strSum = "SELECT SUM(aTot) FROM vwImpTot WHERE aFolNom = @FolNom AND aTip = " & PreparaStr("1")
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@FolNom", txtCve.Text.Trim)
            Try

                decHab = CType(cmdSum.ExecuteScalar, Decimal)

            Catch ex As InvalidCastException
                decHab = 0
            End Try

            strSum = "SELECT SUM(aSub) FROM vwNom WHERE aFolNom = @FolNom AND aTip = " & PreparaStr("1")
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
            cmdSum.Parameters.AddWithValue("@FolNom", txtCve.Text.Trim)
            Try

                decSub = CType(cmdSum.ExecuteScalar, Decimal)

            Catch ex As InvalidCastException
                decSub = 0
            End Try

            ' The charge total is the sum of aTot for aTip "0" plus the sum of aSub for aTip "1",
            ' minus the sum of aTot for aTip "1". For example, 1000 + 200 - 50 = 1150, less the pay
            ' of the employees skipped below for lacking an account. The same total is used in the
            ' charge record and twice in the trailer.
            decTot = decDeb + decSub - decHab ''Total del Archivo
            If Mid(modVecNom, 17, 1) = "1" Then Call Recalcular_strTotEmp_StrTot()

            decTotCar = decTot

            ' The sums are read before any detail record, so the connection is no longer needed.
            cnnBDNom.Close()
            cnnBDNom.Dispose()

            ' The amount is written in cents with no decimal point, e.g. 1234.56 becomes "123456"
            ' and is then left-padded with zeros to 18 digits. This only holds while the rounded
            ' value's text has exactly two decimals.
            strTot = Round(decTot, 2).ToString.Trim
            strTot = Replace(strTot, ".", "").Trim
            strTot = StrDup(18 - Len(strTot), "0") & strTot

            Try

                If Len(strNumSuc.Trim) > 4 Then
                    strNumSuc = Mid(strNumSuc, 1, 4)
                End If

            Catch ex As Exception

            End Try

            Try

                If Len(strNumSuc.Trim) > 4 Then
                    strNumSuc = Mid(strNumSuc, 1, 4)
                End If

            Catch ex As Exception

            End Try
            ' The branch is left-padded with zeros to 4 characters.
            strNumSuc = StrDup(4 - Len(strNumSuc.Trim), "0") & strNumSuc.Trim
            ' Spaces and hyphens are removed before the account is cut to 20 and left-padded with
            ' zeros.
            strCtaBanco = Replace(strCtaBanco, " ", "")
            strCtaBanco = Replace(strCtaBanco, "-", "")
            Try

                If Len(strCtaBanco.Trim) > 20 Then
                    strCtaBanco = Mid(strCtaBanco, 1, 20)
                End If

            Catch ex As Exception

            End Try
            strCtaBanco = StrDup(20 - Len(strCtaBanco.Trim), "0") & strCtaBanco.Trim

            strLinea = "" ''Detalle                
            strLinea = strLinea & "2" '' Clave del Tipo de Registro
            strLinea = strLinea & "1" '' Número de Servicio
            strLinea = strLinea & "001" '' Moneda Nacional
            strLinea = strLinea & strTot '' Pago total
            strLinea = strLinea & "01" '' Institución Financiera
            strLinea = strLinea & strNumSuc '' Numero de Sucursal
            strLinea = strLinea & strCtaBanco '' Numero de Cuenta
            strLinea = strLinea & StrDup(20, " ") '' RFC del Beneficiario
            Try

                Print(1, strLinea)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            PrintLine(1)

            intTotEmp = davPag.Count
            For intI = 0 To davPag.Count - 1

                Call Me.PBar1.PerformStep()

                Try

                    dr1 = dasPag.Tables("tabPag").Rows(intI)

                    ' decImp is read right after this call, for the current dr1.
                    Call Calcular_DecImp()

                    strImp = Round(decImp, 2).ToString.Trim
                    strImp = Replace(strImp, ".", "").Trim
                    strImp = StrDup(18 - Len(strImp.Trim), "0") & strImp.Trim

                    Try
                        ' A null or unreadable account becomes an empty string, which is then
                        ' written as 20 zeros unless the row is skipped.
                        strCtaBan = CType(dr1.Item("aCtaBan"), String)
                    Catch ex As Exception
                        strCtaBan = ""
                    End Try

                    bolGrabar = True

                    If Len(strCtaBan) = 0 AndAlso Mid(modVecNom, 17, 1) = "1" Then
                        bolGrabar = False
                        intTotEmp = intTotEmp - 1
                    End If

                    Try

                        If Len(strCtaBan.Trim) > 20 Then
                            strCtaBan = Mid(strCtaBan, 1, 20)
                        End If

                    Catch ex As Exception


                    End Try

                    strCtaBan = StrDup(20 - Len(strCtaBan.Trim), "0") & strCtaBan.Trim

                    Try

                        strNom = Mid(CType(dr1.Item("aNomc"), String), 1, 55)

                    Catch ex As Exception
                        strNom = ""
                    End Try

                    ' Ñ and ñ are written as N and n in the name field.
                    strNom = Replace(strNom, "Ñ", "N")
                    strNom = Replace(strNom, "ñ", "n")

                    Try

                        If Len(strNom.Trim) > 55 Then
                            strNom = Mid(strNom, 1, 55)
                        End If

                    Catch ex As Exception

                    End Try

                    ' The name field is always 55 characters, padded with spaces.
                    strNom = strNom.Trim & StrDup(55 - Len(strNom.Trim), " ")


                    Try
                        strNumEmp = CType(dr1.Item("aCve"), String)
                    Catch ex As Exception
                        strNumEmp = ""
                    End Try

                    strNumEmp = StrDup(5 - Len(strNumEmp.Trim), "0") & strNumEmp.Trim

                    ' The employee key is first zero-padded to 5, then space-padded to a
                    ' 40-character reference. For example, "42" becomes "00042" followed by 35
                    ' spaces. A key longer than 40 characters makes StrDup raise.
                    strNumEmp = strNumEmp.Trim & StrDup(40 - Len(strNumEmp.Trim), " ")

                    strLinea = "" ''Detalle de Según Servicio

                    If bolGrabar Then
                    Try


                        strLinea = strLinea & "3" '' Clave del Tipo de Registro
                        strLinea = strLinea & "0" '' Reservado
                        strLinea = strLinea & "001" '' Moneda Nacional
                        strLinea = strLinea & strImp '' Importe del Servicio
                        strLinea = strLinea & "03" '' Tipo de Instrumento (03-Cuentas de Cheques)
                        strLinea = strLinea & strCtaBan '' Número de Cuenta Cheques (20 de Longitud Máxima)
                        strLinea = strLinea & strNumEmp '' Referencia del Número del Empleado
                        strLinea = strLinea & strNom '' Nombre del Beneficiario
                        strLinea = strLinea & StrDup(40, " ") '' Domicilio del Beneficiario                
                        strLinea = strLinea & StrDup(24, " ") '' RFC del Beneficiario
                        strLinea = strLinea & StrDup(4, "0") '' Semana
                        strLinea = strLinea & StrDup(7, "0") '' Consecutivo
                        strLinea = strLinea & "00" '' Identificador para Otros Medios de Pago

                        Try

                            Print(1, strLinea)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try

                        PrintLine(1)

                    Catch ex As Exception


                    End Try
                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            Next

            ' The movement count is the number of payment rows less those skipped for lacking an
            ' account, e.g. 37 becomes "000037".
            strTot = intTotEmp.ToString
            strTot = StrDup(6 - Len(strTot.Trim), "0") & strTot.Trim


            strTotCar = Round(decTot, 2).ToString.Trim

            strTotCar = Replace(strTotCar, ".", "").Trim
            strTotCar = StrDup(18 - Len(strTotCar), "0") & strTotCar


            strLinea = ""

            strLinea = strLinea & "4" '' Clave del Tipo de Registro
            strLinea = strLinea & "001" '' Moneda Nacional
            strLinea = strLinea & strTot '' Número Total de Movimientos
            strLinea = strLinea & strTotCar '' Importe Total de Cargos
            strLinea = strLinea & "000001" '' Número Total de Abonos
            strLinea = strLinea & strTotCar '' Importe Total de Cargos

            Try

                Print(1, strLinea)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            PrintLine(1)
            Finally
                FileClose(1)
                cnnBDNom.Close()
            End Try

            Me.PBar1.Visible = False

        End If

    End Sub
End Class
