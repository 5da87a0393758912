' Reloads SAT catalog tables of the payroll database from CSV files, and handles a few parameter
' controls. A catalog picked in cmbTabla is confirmed and its path is built from intSel by
' Asignar_strArch. Its table is emptied by a TRUNCATE run through Actualiza_BDNom, then Alta_Tabla
' reads the CSV line by line, builds one INSERT per row in Asignar_strDatos and runs it through
' Grabar_Tabla and Actualiza_datosNom2. These steps pass nothing as parameters: they share intSel,
' strArch, strVersion, strDatos, the field strings, bolError, cnnBDNom and file number 1, so each
' value must be set before the next step reads it. Proceso_ActualizarCatalogosSat repeats the load
' for perceptions and deductions in one pass from another folder.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO

Partial Public Class frmNom_ManParametros

    Inherits System.Windows.Forms.Form

    ' Third column of the fiscal regime catalog, kept apart from the Program Files path strPF.
    Private strRegPF As String

    ''' <summary>
    ''' Index 0 hides the create button, so only entries 1 to 7 can start a reload, and
    ''' btnCrearTabla_Click maps those to catalogs.
    ''' </summary>
    Private Sub cmbTabla_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTabla.SelectedIndexChanged
        Select Case cmbTabla.SelectedIndex
            Case 0
                btnCrearTabla.Visible = False
                Exit Sub
            Case Else
                btnCrearTabla.Visible = True
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' The default button is No, so pressing Enter cancels; on Yes the chosen table is emptied and
    ''' refilled from its CSV, and the result is reported from bolError.
    ''' </summary>
    Private Sub btnCrearTabla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCrearTabla.Click
        Respuesta = MessageBox.Show("Desea actualizar tabla Sat de " & cmbTabla.SelectedItem.ToString & " ?" & vbCr & vbCr & "Confirmar...", "Crear tabla Sat...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        Select Case Respuesta
            Case vbNo
                Exit Sub
        End Select
        Cursor.Current = Cursors.WaitCursor
        ' The file is opened once as a check before the table is emptied, so a missing or
        ' unreadable file leaves the table as it was.
        intSel = cmbTabla.SelectedIndex
        Asignar_strArch()
        Try
            FileOpen(1, strArch, OpenMode.Input)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show("No se pudo abrir el archivo " & strArch, "Crear tabla Sat...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        FileClose(1)
        ' Each case runs its TRUNCATE through Actualiza_BDNom, which sets bolError on failure,
        ' then loads rows with Alta_Tabla; Actualiza_BDNom closes cnnBDNom in its Finally before
        ' Alta_Tabla opens it again.
        Select Case cmbTabla.SelectedIndex
            Case 1
                strVersion = "TRUNCATE TABLE NomSatTipReg"
                Actualiza_BDNom()
                intSel = 1
                Alta_Tabla()
            Case 2
                strVersion = "TRUNCATE TABLE NomSatEntFed"
                Actualiza_BDNom()
                intSel = 2
                Alta_Tabla()
            Case 3
                strVersion = "TRUNCATE TABLE NomSatRegFis"
                Actualiza_BDNom()
                intSel = 3
                Alta_Tabla()
            Case 4
                strVersion = "TRUNCATE TABLE NomSatTipCto"
                Actualiza_BDNom()
                intSel = 4
                Alta_Tabla()
            Case 5
                strVersion = "TRUNCATE TABLE NomSatPer"
                Actualiza_BDNom()
                intSel = 5
                Alta_Tabla()
            Case 6
                strVersion = "TRUNCATE TABLE NomSatDed"
                Actualiza_BDNom()
                intSel = 6
                Alta_Tabla()
            Case 7
                strVersion = "TRUNCATE TABLE NomSatBan"
                Actualiza_BDNom()
                intSel = 7
                Alta_Tabla()
        End Select
        Cursor.Current = Cursors.Default
        ' bolError reflects only the TRUNCATE. Insert failures inside Alta_Tabla are dropped row
        ' by row, so this success message can appear with some rows missing.
        If bolError Then
            MessageBox.Show("No se pudo vaciar la tabla " & cmbTabla.SelectedItem.ToString & ".", "Crear tabla Sat...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Beep()
        MessageBox.Show("Tabla " & cmbTabla.SelectedItem.ToString & " actualizada.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Reloads the catalog chosen by intSel from its CSV into the matching table, one INSERT per
    ''' data row, on a connection held open for the whole file. The caller sets intSel and empties
    ''' the table first; when emptying it failed (bolError), nothing is loaded.
    ''' </summary>
    Private Sub Alta_Tabla()
        If bolError Then Exit Sub
        Asignar_strArch()
        ' The file is opened before the Try, so if opening fails the exception goes to the caller
        ' before the connection is opened.
        FileOpen(1, strArch, OpenMode.Input)
        Try

        Select Case intSel
            Case 1, 2, 4, 5, 6, 7
                intMaxLin = 6
            Case 3
                intMaxLin = 7
        End Select
        ' intLin counts every line read, skipped lines included.
        intLin = 0
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        Do While Not EOF(1)
            intLin = intLin + 1
            strLinea = LineInput(1)
            If intLin < intMaxLin Then
            Else
                Dim strC() As String
                ' Split treats every comma as a separator, quoted or not, so the columns read
                ' below are taken by position after that split.
                strC = Strings.Split(strLinea, ",")
                Try
                    strCve = strC(0)
                Catch ex As Exception
                    strCve = ""
                End Try
                ' Keys are left-padded with zeros to a fixed width. Regime types get two digits
                ' ("2" becomes "02"); perceptions, deductions and banks get three ("1" becomes
                ' "001"). States, fiscal regimes and contract types keep the key as read,
                ' untrimmed.
                Select Case intSel
                    Case 1 'tipreg BIEN
                        Try
                            strCve = strCve.Trim
                        Catch ex As Exception
                            strCve = "000"
                        End Try
                        strCve = StrDup(2 - Len(strCve), "0") & strCve
                    Case 5, 6, 7
                        Try
                            strCve = strCve.Trim
                        Catch ex As Exception
                            strCve = "000"
                        End Try
                        strCve = StrDup(3 - Len(strCve), "0") & strCve
                End Select
                ' The column layout differs per catalog, and each missing column falls back to an
                ' empty string in its catch, so a short line still produces an INSERT.
                Select Case intSel
                    Case 1, 4, 5, 6    'tipreg-tipcto-tipper-tipded BIEN
                        Try
                            strDes = strC(1)
                        Catch ex As Exception
                            strDes = ""
                        End Try
                        ' Only these four catalogs cut the description to its first 250
                        ' characters.
                        If Len(strDes) > 250 Then
                            strDes = Mid(strDes, 1, 250)
                        End If

                    Case 2 'pais-estado BIEN
                        Try
                            strPai = strC(1)
                        Catch ex As Exception
                            strPai = ""
                        End Try
                        ' Country codes map to an ordering value: MEX gives 1, USA 2 and CAN 3.
                        ' Any other code, an empty one included, also gives 1.
                        Select Case strPai
                            Case "MEX"
                                strOrd = "1"
                            Case "USA"
                                strOrd = "2"
                            Case "CAN"
                                strOrd = "3"
                            Case Else
                                strOrd = "1"
                        End Select
                        Try
                            strDes = strC(2)
                        Catch ex As Exception
                            strDes = ""
                        End Try
                    Case 3 'registro fiscal
                        Try
                            strDes = strC(1)
                        Catch ex As Exception
                            strDes = ""
                        End Try
                        Try
                            strRegPF = strC(2)
                        Catch ex As Exception
                            strRegPF = ""
                        End Try
                        Try
                            strPm = strC(3)
                        Catch ex As Exception
                            strPm = ""
                        End Try
                    Case 7 'banco
                        Try
                            strDes = strC(1)
                        Catch ex As Exception
                            strDes = ""
                        End Try
                        Try
                            strDes2 = strC(2)
                        Catch ex As Exception
                            strDes2 = ""
                        End Try
                End Select

                ' Asignar_strDatos reads the strings set above, so every field the chosen catalog
                ' uses must be assigned before this call. Grabar_Tabla then runs the INSERT on the
                ' connection opened above.
                Asignar_strDatos()
                Grabar_Tabla()


            End If
        Loop
        Finally
            ' The Finally also runs when a read or insert throws, so the connection and file 1 are
            ' released for the next reload.
            cnnBDNom.Close()
            cnnBDNom.Dispose()

            FileClose(1)
        End Try
    End Sub

    ''' <summary>
    ''' An intSel outside 1 to 7 leaves strArch at whatever value it held before.
    ''' </summary>
    Private Sub Asignar_strArch()
        Select Case intSel
            Case 1 'TipoReg

                strArch = strProgFile & "\Software Ejemplo\Nomina\CatSat\c_TipoRegimen.csv"

            Case 2 'EntFed

                strArch = strProgFile & "\Software Ejemplo\Nomina\CatSat\c_estado.csv"

            Case 3 'RegFis

                strArch = strProgFile & "\Software Ejemplo\Nomina\CatSat\c_RegimenFiscal.csv"

            Case 4 'TipCto

                strArch = strProgFile & "\Software Ejemplo\Nomina\CatSat\c_TipoContrato.csv"

            Case 5 'TipPer

                strArch = strProgFile & "\Software Ejemplo\Nomina\CatSat\c_TipoPercepcion.csv"

            Case 6 'TipDed

                strArch = strProgFile & "\Software Ejemplo\Nomina\CatSat\c_TipoDeduccion.csv"

            Case 7 'Banco

                strArch = strProgFile & "\Software Ejemplo\Nomina\CatSat\c_Banco.csv"

        End Select

    End Sub

    ''' <summary>
    ''' Each VALUES list is positional, with no column names, so the order of fields here must match
    ''' the table's column order. States send key, description, country and order; banks send key
    ''' and two descriptions.
    ''' </summary>
    Private Sub Asignar_strDatos()
        Select Case intSel
            Case 1 'TipReg
                strDatos = "INSERT INTO NomSatTipReg VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strDes) & ")"
            Case 2 'EntFed
                strDatos = "INSERT INTO NomSatEntFed VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strDes) & "," & PreparaStr(strPai) & "," & PreparaStr(strOrd) & ")"
            Case 3 'RegFis
                strDatos = "INSERT INTO NomSatRegFis VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strDes) & "," & PreparaStr(strRegPF) & "," & PreparaStr(strPm) & ")"
            Case 4 'TipCto
                strDatos = "INSERT INTO NomSatTipCto VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strDes) & ")"
            Case 5 'TipPer
                strDatos = "INSERT INTO NomSatPer VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strDes) & ")"
            Case 6 'TipDed
                strDatos = "INSERT INTO NomSatDed VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strDes) & ")"
            Case 7 'Banco
                strDatos = "INSERT INTO NomSatBan VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strDes) & "," & PreparaStr(strDes2) & ")"
        End Select

    End Sub

    ''' <summary>
    ''' The command is built on cnnBDNom, which Alta_Tabla keeps open. Any exception is caught and
    ''' dropped, so a rejected row is skipped and loading goes on.
    ''' </summary>
    Private Sub Grabar_Tabla()
        Try
            dapDatos.InsertCommand = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            Actualiza_datosNom2()
        Catch ex As Exception
        Finally
            dapDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens its own connection for the single statement in strVersion and closes it in the
    ''' Finally, so cnnBDNom must be closed on entry. bolError ends False only when the statement
    ''' ran.
    ''' </summary>
    Private Sub Actualiza_BDNom()

        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdVersion = New SqlClient.SqlCommand(strVersion, cnnBDNom)
            dapVersion.InsertCommand = New SqlClient.SqlCommand(strVersion, cnnBDNom)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
            bolError = True
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDNom, which must already be open; this method neither opens nor closes
    ''' the connection, and it drops any exception.
    ''' </summary>
    Private Sub Actualiza_datosNom2()

        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
        End Try
    End Sub


    ''' <summary>
    ''' The same box, txtMaxHrsTrab, holds hours for index 0 and days for index 1; only the label
    ''' and the tooltips change.
    ''' </summary>
    Private Sub cmbUniBas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUniBas.SelectedIndexChanged
        Select Case cmbUniBas.SelectedIndex
            Case 0
                Label42.Text = "Max horas"
                ToolTip1.SetToolTip(Label42, "Máximo de horas trabajadas para reloj checador")
                ToolTip1.SetToolTip(txtMaxHrsTrab, "Máximo de horas trabajadas para reloj checador")
                txtMaxHrsTrab.Focus()
            Case 1
                Label42.Text = "Max dias"
                ToolTip1.SetToolTip(Label42, "Máximo de dias trabajados para reloj checador")
                ToolTip1.SetToolTip(txtMaxHrsTrab, "Máximo de dias trabajados para reloj checador")
                txtMaxHrsTrab.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Non-numeric text becomes 0. CDec accepts decimals and CInt rounds half to even, so "7.6"
    ''' becomes 8 and "2.5" becomes 2, and the box is rewritten with the whole number.
    ''' </summary>
    Private Sub txtDiaGra_LostFocus(sender As Object, e As System.EventArgs) Handles txtDiaGra.LostFocus
        Try
            mintDiaGra = CInt(CDec(txtDiaGra.Text))
        Catch ex As Exception
            mintDiaGra = 0
        End Try
        txtDiaGra.Text = Format(mintDiaGra, "#0")
    End Sub

    ''' <summary>
    ''' Reloads perceptions, then deductions, on one connection opened before the Try. Each file's
    ''' header line is skipped, and rows whose padded key is "000" are not inserted.
    ''' </summary>
    Private Sub Proceso_ActualizarCatalogosSat()
        Respuesta = MessageBox.Show("Este proceso actualiza catálogos del SAT." & vbCr & _
                                    "1. Catálogo de percepciones." & vbCr & _
                                    "2. Catálogo de deducciones." & vbCr & vbCr,
                                    "Confirmar actualización.",
                                     MessageBoxButtons.YesNo,
                                     MessageBoxIcon.Exclamation,
                                     MessageBoxDefaultButton.Button2)
        Select Case Respuesta
            Case vbNo
                Exit Sub
            Case Else
        End Select
        Cursor.Current = Cursors.WaitCursor
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        Try
        'CATALOGO DE PERCEPCIONES
        strArch = strPF & strDirSie & "\Nomina\CatSat\c_TipoPercepcion.csv"
        ' This path is built from strPF and strDirSie, not from the strProgFile folder that
        ' Alta_Tabla uses.
        FileOpen(1, strArch, OpenMode.Input)
        intLinea = 0
        ' The TRUNCATE and each INSERT reach Actualiza_datos2 through strDatos.
        strNom = "TRUNCATE TABLE NomSatPer "
        strDatos = strNom
        Actualiza_datos2()
        intLinea = 0
        Do While Not EOF(1)
            strLinea = LineInput(1)
            ' intLinea is 0 only for the first line, so a single header line is skipped here,
            ' unlike the fixed line counts in Alta_Tabla.
            If intLinea = 0 Then
            Else
                Dim strC() As String
                strC = Strings.Split(strLinea, ",")
                Try
                    strCve = strC(0).Trim
                Catch ex As Exception
                    strCve = "000"
                End Try
                ' Example: key "1" becomes "001", and an empty key becomes "000", which the check
                ' below then skips.
                strCve = StrDup(3 - Len(strCve), "0") & strCve
                Try
                    strDes = strC(1).Trim
                Catch ex As Exception
                    strDes = ""
                End Try
                If Len(strDes) > 250 Then
                    strDes = Mid(strDes, 1, 250)
                End If
                ' A key of "000" comes from an empty or missing column or from a literal zero key,
                ' and such rows are left out.
                If strCve = "000" Then
                Else
                    strNom = "INSERT INTO NomSatPer VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strDes) & ")"
                    dapNom.InsertCommand = New SqlClient.SqlCommand(strNom, cnnBDNom)
                    strDatos = strNom
                    Actualiza_datos2()
                End If
            End If
            intLinea = intLinea + 1
        Loop
        ' File 1 is closed here so the same number can be reopened for deductions; the Finally
        ' closes it again.
        FileClose(1)
        'CATALOGO DE DEDUCCIONES
        strArch = strPF & strDirSie & "\Nomina\CatSat\c_TipoDeduccion.csv"
        FileOpen(1, strArch, OpenMode.Input)
        intLinea = 0
        strNom = "TRUNCATE TABLE NomSatDed "
        strDatos = strNom
        Actualiza_datos2()
        intLinea = 0
        ' Same steps as the perceptions loop, writing into NomSatDed.
        Do While Not EOF(1)
            strLinea = LineInput(1)
            If intLinea = 0 Then
            Else
                Dim strC() As String
                strC = Strings.Split(strLinea, ",")
                Try
                    strCve = strC(0).Trim
                Catch ex As Exception
                    strCve = "000"
                End Try
                strCve = StrDup(3 - Len(strCve), "0") & strCve
                Try
                    strDes = strC(1).Trim
                Catch ex As Exception
                    strDes = ""
                End Try
                If Len(strDes) > 250 Then
                    strDes = Mid(strDes, 1, 250)
                End If
                If strCve = "000" Then
                Else
                    strNom = "INSERT INTO NomSatDed VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strDes) & ")"
                    dapNom.InsertCommand = New SqlClient.SqlCommand(strNom, cnnBDNom)
                    strDatos = strNom
                    Actualiza_datos2()
                End If
            End If
            intLinea = intLinea + 1
        Loop
        Finally
            ' Runs even when a file or SQL step throws, so the connection is closed and the cursor
            ' is restored in every case.
            FileClose(1)

            cnnBDNom.Close()
            cnnBDNom.Dispose()
            Cursor.Current = Cursors.Default
        End Try
    End Sub


End Class
