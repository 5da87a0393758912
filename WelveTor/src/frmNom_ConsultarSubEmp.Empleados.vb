Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class frmNom_ConsultarSubEmp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks every employee in davEmp and, for each of that employee's deduction lines in the folio
    ''' in txtCve, looks up the concept and inserts a loan or savings movement. Per-row failures are
    ''' shown in a message box and the loop moves on to the next row or employee.
    ''' </summary>
    Private Sub Registrar_PrestAhor()

        intMax = davEmp.Count
        Call Parametros_ProgressBar()
        ' Crear_davNom sets strClave to a fixed key, so it has to run before the loop assigns each
        ' employee's strClave.
        Call Crear_davNom()
        ' These five connections stay open for the whole loop. Leer_Emp opens its reader on
        ' cnnBDNomEmp and, while that reader is still open, calls Leer_Pue, Leer_Dep and Leer_Cla,
        ' so each lookup needs its own connection. Leer_Con uses cnnBDNomCon.
        cnnBDNomEmp.ConnectionString = Module1.modstrcnnBDNom
        cnnBDNomEmp.Open()
        cnnBDNomPue.ConnectionString = Module1.modstrcnnBDNom
        cnnBDNomPue.Open()
        cnnBDNomDep.ConnectionString = Module1.modstrcnnBDNom
        cnnBDNomDep.Open()
        cnnBDNomCla.ConnectionString = Module1.modstrcnnBDNom
        cnnBDNomCla.Open()
        cnnBDNomCon.ConnectionString = Module1.modstrcnnBDNom
        cnnBDNomCon.Open()

        grdEmp.CurrentRowIndex = 0
        For intI = 0 To davEmp.Count - 1

            PBar1.PerformStep()

            Try
                strClave = davEmp.Item(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
                strNomc = davEmp.Item(grdEmp.CurrentRowIndex).Item("aNomc").ToString.Trim

                Call Leer_Emp()
                ' Class, position and department are read after Leer_Emp because Leer_Cla,
                ' Leer_Pue and Leer_Dep reuse strCla, strPue and strDep to hold their query text.
                ' Reading them earlier would leave SQL text in these fields.
                strCla = davEmp.Item(grdEmp.CurrentRowIndex).Item("aCla").ToString.Trim
                strPue = davEmp.Item(grdEmp.CurrentRowIndex).Item("aPue").ToString.Trim
                strDep = davEmp.Item(grdEmp.CurrentRowIndex).Item("aDep").ToString.Trim

                ' Reloads davEgre with this employee's rows of type '1' for the folio, replacing
                ' the previous employee's rows.
                Call Carga_davEgre()
                For intEgre = 0 To davEgre.Count - 1
                    Try
                        dr1 = dasEgre.Tables("tabEgre").Rows(intEgre)
                        Try
                            ' aPos is the concept position matched against NomCon_Pos, aFol is the
                            ' folio that Registrar_Prestamo and Registrar_Ahorro split up, and
                            ' aUnit is the amount they insert.
                            strConE = dr1("aPos")
                            strFol = dr1("aFol")
                            decExtE = dr1("aUnit")
                            strConX = strConE
                            ' Together with strConX, this forms the two-part key that Leer_Con
                            ' looks up, so concept key '1' is searched at position aPos.
                            strCveCon = "1"

                            Call Leer_Con()
                            ' Leer_Con resets strPreAho to "" before the lookup. Only "1" (loan)
                            ' and "2" (savings) insert a row, and an unknown concept or any other
                            ' flag inserts nothing.
                            Select Case strPreAho
                                Case "1"
                                    Call Registrar_Prestamo()
                                Case "2"
                                    Call Registrar_Ahorro()
                            End Select
                        Catch exProvision As Exception
                            MessageBox.Show(exProvision.Message)
                        End Try
                    Catch exEgresos As Exception
                        MessageBox.Show(exEgresos.Message)
                    End Try

                Next

            Catch exRegistros As Exception
                MessageBox.Show(exRegistros.Message)
            End Try

            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
            grdEmp.CurrentRowIndex = intI + 1

        Next

        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If

    End Sub
    ''' <summary>
    ''' Inserts one NomCdx row for the current deduction line, using the shared fields set by
    ''' Registrar_PrestAhor and Leer_Emp.
    ''' </summary>
    Private Sub Registrar_Prestamo()

        ' Splits the folio: the first two characters go to strFol and the next eight to strFolio.
        ' For example, "P100000123" gives "P1" and "00000123". A folio shorter than three
        ' characters leaves strFolio "", which PreparaStr turns into NULL.
        strCveFol = strFol.Trim
        strFol = Mid(strCveFol, 1, 2)
        strFolio = Mid(strCveFol, 3, 8)

        strCveEmp = strClave.Trim
        decImp = decExtE

        ' Today's date is written as eight digits, year then month then day, with no separators.
        strFechaG = Format(Today.Date, "yyyyMMdd")
        strDes = lblDescNom.Text.Trim
        ' An empty strFolNom makes PreparaStr emit NULL, so the last column is always inserted as
        ' NULL here.
        strFolNom = ""
        Try

            ' The fifth value is '1' and the amount goes in the seventh position, with '0' in the
            ' sixth. Registrar_Ahorro uses the opposite layout. PreparaStr(0) yields the quoted
            ' text '0', not a number.
            strCdx = "INSERT INTO NomCdx VALUES (" & PreparaStr(strCveFol.Trim) & "," & PreparaStr(strFol.Trim) & "," & PreparaStr(strFolio.Trim) & "," & PreparaStr(strCveEmp.Trim) & "," & PreparaStr("1") & "," & PreparaStr(0) & "," & PreparaStr(decImp) & "," & PreparaStr(strFechaG) & "," & PreparaStr(strDes) & "," & PreparaStr(strFolNom) & ")"
            ' The statement is executed by Actualiza_datos, which takes it from strDatos and opens
            ' and closes cnnBDNom itself. Actualiza_datos rethrows any error, so the catch below
            ' reports failed inserts.
            dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDNom)
            strDatos = strCdx
            Call Actualiza_datos()

        Catch exRegistros As Exception
            MessageBox.Show(exRegistros.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
        End Try


    End Sub
    ''' <summary>
    ''' Same flow as Registrar_Prestamo, but inserts into NomCd2.
    ''' </summary>
    Private Sub Registrar_Ahorro()

        strCveFol = strFol.Trim
        strFol = Mid(strCveFol, 1, 2)
        strFolio = Mid(strCveFol, 3, 8)

        strCveEmp = strClave.Trim
        decImp = decExtE

        strFechaG = Format(Today.Date, "yyyyMMdd")
        strDes = lblDescNom.Text.Trim
        strFolNom = ""

        Try

            ' Here the fifth value is '0' and the amount takes the sixth position, with '0' in the
            ' seventh.
            strCdx = "INSERT INTO NomCd2 VALUES (" & PreparaStr(strCveFol) & "," & PreparaStr(strFol.Trim) & "," & PreparaStr(strFolio.Trim) & "," & PreparaStr(strCveEmp.Trim) & "," & PreparaStr("0") & "," & PreparaStr(decImp) & "," & PreparaStr(0) & "," & PreparaStr(strFechaG) & "," & PreparaStr(strDes) & "," & PreparaStr(strFolNom) & ")"
            dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDNom)
            strDatos = strCdx
            Call Actualiza_datos()

        Catch exRegistros As Exception
            MessageBox.Show(exRegistros.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
        End Try


    End Sub
    ''' <summary>
    ''' Appends one row to davNom built entirely from shared fields. Whatever Leer_Emp and the
    ''' caller last assigned to those fields is what gets written.
    ''' </summary>
    Private Sub Registrar_EnGrid()
        Dim dv As Data.DataRowView

        Try
            ' AddNew on a DataView creates a pending row, and EndEdit commits it into tabNom.
            dv = davNom.AddNew
            dv.BeginEdit()

            dv("aCve") = strClave.Trim
            dv("aNom") = strNomc.Trim

            dv("aIngCve") = strConI.Trim
            dv("aIngNom") = strNconI.Trim
            dv("aIngCan") = decCanI
            dv("aIngUnid") = strUnidI
            dv("aIngUnit") = decUniI
            dv("aIngExt") = decExtIng

            dv("aEgrCve") = strConE.Trim
            dv("aEgrNom") = strNconE.Trim
            dv("aEgrCan") = decCanE
            dv("aEgrUnid") = strUnidE
            dv("aEgrUnit") = decUniE
            dv("aEgrExt") = decExtEgr

            dv("aRfc") = strRfc
            dv("aCurp") = strCur

            dv("aIms") = strIms
            dv("aCla") = strCla
            dv("aPue") = strPue
            dv("aDep") = strDep
            dv("aFecIng") = strFecIng
            dv("aSalDia") = decSueDia
            dv("aSalInt") = decSueInt

            dv("aSub") = decSubE

            dv.EndEdit()

        Catch exRegistro As Exception
            MessageBox.Show(exRegistro.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Fills davNom from vwNomina with a fixed key, so the view carries the column set that
    ''' Registrar_EnGrid writes to. It opens and disposes cnnBDNom itself, so the connection is free
    ''' when this returns.
    ''' </summary>
    Private Sub Crear_davNom()
        ' Overwrites the shared strClave, so any employee key the caller set earlier is lost.
        strClave = "00000"
        Try
            cnnBDNom.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNom.Open()
            strNom = "SELECT * FROM vwNomina" & _
            " WHERE aCve = " & PreparaStr(strClave)
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)

            dasNom = New DataSet
            dapNom.Fill(dasNom, "tabNom")
            datNom = dasNom.Tables("tabNom")

            If Not dasNom Is Nothing Then
                davNom = New DataView
                davNom = dasNom.Tables("tabNom").DefaultView
            End If

        Catch exLeer As Exception
            MessageBox.Show(exLeer.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNom.Dispose()
            dasNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Loads the rows of type '0' for the folio in txtCve and the employee in strClave into
    ''' davIngr. Each call replaces the previous result.
    ''' </summary>
    Private Sub Carga_davIngr()

        Try
            cnnBDNomIngr.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNomIngr.Open()

            strIngr = "SELECT * FROM vwNom WHERE aFolNom = " & PreparaStr(txtCve.Text) & _
                    " AND aEmp = " & PreparaStr(strClave) & _
                    " AND aTip = " & PreparaStr("0")
            dapIngr.SelectCommand = New SqlCommand(strIngr, cnnBDNomIngr)

            dasIngr = New DataSet
            dapIngr.Fill(dasIngr, "tabIngr")
            datIngr = dasIngr.Tables("tabIngr")

            If Not dasIngr Is Nothing Then
                davIngr = New DataView
                davIngr = dasIngr.Tables("tabIngr").DefaultView
            End If

        Catch exLct As Exception
            MessageBox.Show(exLct.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIngr.Dispose()
            dasIngr.Dispose()
            cnnBDNomIngr.Close()
            cnnBDNomIngr.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Loads the rows of type '1' for the folio in txtCve and the employee in strClave into
    ''' davEgre. It opens and closes cnnBDNomEgre itself.
    ''' </summary>
    Private Sub Carga_davEgre()

        Try
            cnnBDNomEgre.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNomEgre.Open()

            strEgre = "SELECT * FROM vwNom WHERE aFolNom = " & PreparaStr(txtCve.Text) & _
                    " AND aEmp = " & PreparaStr(strClave) & _
                    " AND aTip = " & PreparaStr("1")
            dapEgre.SelectCommand = New SqlCommand(strEgre, cnnBDNomEgre)

            dasEgre = New DataSet
            dapEgre.Fill(dasEgre, "tabEgre")
            datEgre = dasEgre.Tables("tabEgre")

            If Not dasEgre Is Nothing Then
                davEgre = New DataView
                davEgre = dasEgre.Tables("tabEgre").DefaultView
            End If

        Catch exLeer As Exception
            MessageBox.Show(exLeer.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEgre.Dispose()
            dasEgre.Dispose()
            cnnBDNomEgre.Close()
            cnnBDNomEgre.Dispose()
        End Try


    End Sub
    ''' <summary>
    ''' Fills aNomc in every loaded employee row with the full name built from NomEmp. It does
    ''' nothing when davEmp is empty.
    ''' </summary>
    Private Sub carga_Vista()
        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Call Parametros_ProgressBar()

            ' cnnBDNomGpo and cnnBDNomCiu are opened as well, and the Emp, Pue, Dep and Cla
            ' connections serve the nested lookups in Leer_Emp.
            cnnBDNom.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomEmp.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNomEmp.Open()
            cnnBDNomPue.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNomPue.Open()
            cnnBDNomDep.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNomDep.Open()
            cnnBDNomCla.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNomCla.Open()
            cnnBDNomGpo.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNomGpo.Open()
            cnnBDNomCiu.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNomCiu.Open()

            For intI = 0 To davEmp.Count - 1

                PBar1.PerformStep()

                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)

                    Try
                        strClave = dr1("aCve")

                        Call Leer_Emp()

                        Try
                            ' If the first character of modVecNom is "1", the surname comes first.
                            ' For example, strNom "JUAN", strPat "PEREZ", strMat "LOPEZ" gives
                            ' "PEREZ LOPEZ JUAN". Any other value gives "JUAN PEREZ LOPEZ".
                            If Mid(modVecNom, 1, 1) = "1" Then

                                strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim

                            Else

                                strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim

                            End If
                        Catch ex As Exception
                            strNomCom = ""
                        End Try

                        ' When Leer_Emp finds no employee, all three parts are "", and the trimmed
                        ' result is "".
                        dr1("aNomc") = strNomCom.Trim

                    Catch exTab As Exception
                        MessageBox.Show(exTab.Message)
                    End Try

                Catch exGrid As Exception
                    MessageBox.Show(exGrid.Message)
                End Try

            Next

            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
            cnnBDNomCla.Close()
            cnnBDNomCla.Dispose()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()

            PBar1.Visible = False

        End If
    End Sub
    ''' <summary>
    ''' Reads one NomEmp row for strClave into shared fields, using column ordinals, and then
    ''' resolves position, department and class through nested lookups. cnnBDNomEmp, cnnBDNomPue,
    ''' cnnBDNomDep and cnnBDNomCla must already be open.
    ''' </summary>
    Private Sub Leer_Emp()

        Try
            ' Only these four fields are cleared up front. When no row is found, fields such as
            ' strRfc, strIms, strCur, decSueInt and strCveCla keep the previous employee's values.
            bolExisteEmp = False
            strNom = ""
            strPat = ""
            strMat = ""

            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            ' darEmp stays open while Leer_Pue, Leer_Dep and Leer_Cla run on their own
            ' connections.
            darEmp = cmdEmp.ExecuteReader()

            If darEmp.HasRows Then
                If darEmp.Read() Then

                    Try
                        strRfc = darEmp.GetString(1).Trim
                    Catch exRfc As Exception
                        strRfc = ""
                    End Try

                    Try
                        strNom = darEmp.GetString(3).Trim
                    Catch exNom As Exception
                        strNom = ""
                    End Try

                    Try
                        strPat = darEmp.GetString(4).Trim
                    Catch exPat As Exception
                        strPat = ""
                    End Try

                    Try
                        strMat = darEmp.GetString(5).Trim
                    Catch exMat As Exception
                        strMat = ""
                    End Try

                    Try
                        strIms = darEmp.GetString(15).Trim
                    Catch exIms As Exception
                        strIms = ""
                    End Try

                    Try
                        strCur = darEmp.GetString(16).Trim
                    Catch exCur As Exception
                        strCur = ""
                    End Try

                    ' If column 17 is NULL, GetString throws before Leer_Pue runs. strCvePue
                    ' becomes "", and strNomPue and decSueDia are left as they were.
                    Try
                        strCvePue = darEmp.GetString(17).Trim
                        Call Leer_Pue()
                    Catch exPue As Exception
                        strCvePue = ""
                    End Try

                    Try
                        strCveDep = darEmp.GetString(18).Trim
                        Call Leer_Dep()
                    Catch exDep As Exception
                        strCveDep = ""
                    End Try

                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch exSint As Exception
                        decSueInt = 0
                    End Try

                    Try
                        ' The round trip through a short date string drops the time of day. A NULL
                        ' date falls back to today.
                        datFecIng = CDate(darEmp.GetDateTime(36).ToShortDateString())
                    Catch exFeci As Exception
                        datFecIng = CDate(Today.ToShortDateString())
                    End Try
                    strFecIng = datFecIng.ToShortDateString

                    Try
                        strCveCla = darEmp.GetString(43).Trim
                        Call Leer_Cla()
                    Catch exCla As Exception
                        strCveCla = ""
                    End Try

                    bolExisteEmp = True

                End If
            End If

        Catch exLeer As Exception
            MessageBox.Show(exLeer.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            ' The check on darEmp being Nothing covers a failure before ExecuteReader assigns it.
            If Not darEmp Is Nothing Then
                darEmp.Close()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Looks up the city in strCveCiu on cnnBDNomCiu, which the caller must already have opened.
    ''' The city and state names are cleared first, so an unknown key leaves both empty.
    ''' </summary>
    Private Sub Leer_Ciu()
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            strCiu = "SELECT * FROM NomCiu WHERE NomCiu_Cve = " & PreparaStr(strCveCiu)
            cmdCiu = New SqlCommand(strCiu, cnnBDNomCiu)
            dapCiu.SelectCommand = New SqlCommand(strCiu, cnnBDNomCiu)
            darCiu = cmdCiu.ExecuteReader()
            If darCiu.HasRows Then
                If darCiu.Read() Then

                    Try
                        strNomCiu = darCiu.GetString(1).Trim
                    Catch ex As Exception
                        strNomCiu = ""
                    End Try

                    Try
                        strNomEdo = darCiu.GetString(2).Trim
                    Catch ex As Exception
                        strNomEdo = ""
                    End Try


                    bolExisteCiu = True
                End If
            End If


        Catch exLeer As Exception
            MessageBox.Show(exLeer.Message)
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            darCiu.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Finds the concept whose key is strCveCon and whose position is strConX. Column 4 is read as
    ''' the description and column 10 as the loan/savings flag.
    ''' </summary>
    Private Sub Leer_Con()
        bolExisteCon = False
        strPreAho = ""
        Try
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr(strCveCon) & _
                    " AND NomCon_Pos = " & PreparaStr(strConX)
            cmdCon = New SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader()
            If darCon.HasRows Then
                If darCon.Read() Then
                    Try
                        strDesCon = darCon.GetString(4).Trim
                    Catch exDes As Exception
                        strDesCon = ""
                    End Try

                    Try
                        strPreAho = darCon.GetString(10).Trim
                    Catch exPrAh As Exception
                        strPreAho = ""
                    End Try

                    bolExisteCon = True
                End If
            End If


        Catch exLeer As Exception
            MessageBox.Show(exLeer.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Needs cnnBDNomDep to be open. strNomDep is cleared first, so an unknown department leaves it
    ''' empty.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try
            ' This replaces strDep with the query text, which is why callers read the department
            ' code from the grid after Leer_Emp.
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & PreparaStr(strCveDep)
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader()
            If darDep.HasRows Then
                If darDep.Read() Then
                    Try
                        strNomDep = darDep.GetString(1).Trim
                    Catch exDep As Exception
                        strNomDep = ""
                    End Try

                    bolExisteDep = True
                End If
            End If
        Catch exLeer As Exception
            MessageBox.Show(exLeer.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Needs cnnBDNomCla to be open. strNomCla is not cleared beforehand, so if no class row is
    ''' found it keeps its previous value.
    ''' </summary>
    Private Sub Leer_Cla()

        Try
            bolExisteCla = False

            ' This replaces strCla with the query text, in the same way Leer_Dep treats strDep.
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = " & PreparaStr(strCveCla)
            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader()

            If darCla.HasRows Then
                If darCla.Read() Then

                    Try
                        strNomCla = darCla.GetString(1).Trim
                    Catch exCla As Exception
                        strNomCla = ""
                    End Try

                    bolExisteCla = True

                End If
            End If

        Catch exLeer As Exception
            MessageBox.Show(exLeer.Message)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()
        End Try

    End Sub

End Class
