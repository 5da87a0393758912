' Reads payroll records from SQL Server one key at a time and copies the first matching row's
' columns into form-level fields, which later steps read instead of getting return values.
' carga_Vista drives the main path: for each employee row it calls Leer_Emp, which chains lookups
' for position, department, group and classification, and then writes the gathered fields back
' into that DataRow. Carga_ConIngr and Carga_ConEgre fill concept descriptions by setting
' strCveCon before each Leer_Con call. Because keys and results travel through shared fields, each
' lookup must run right after its key field is set and before the next row overwrites it.
' Definir_Fechas and Actualizar_AltaBajaModif are separate steps: the first fixes a two-month date
' range, and the second records a salary change in NomAbm.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class frmNom_ConsultarIngresosYdeducciones
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a NomAbm row only when decSueInt, as loaded from the employee record, differs from
    ''' decSueIntBim; equal values write nothing. The row holds strClave, the literal "2", the
    ''' position key, the two date strings, the daily salary, decSueIntBim and a trailing 0. Each
    ''' value goes through PreparaStr before it is concatenated into the statement.
    ''' </summary>
    Private Sub Actualizar_AltaBajaModif()

        If decSueInt <> decSueIntBim Then

            strEmp = "INSERT INTO NomAbm " & "VALUES (" & PreparaStr(strClave) & "," & PreparaStr("2") & "," & PreparaStr(strCvePue) & "," & PreparaStr(strFecModG) & "," & PreparaStr(strFecActG) & "," & PreparaStr(CStr(decSueDia)) & "," & PreparaStr(CStr(decSueIntBim)) & "," & PreparaStr(CStr(0)) & ")"

            ' The statement is run by Actualiza_datos2, which reads it from strDatos and executes
            ' it on cnnBDNom2, not on the connection given to this command.
            dapEmp.InsertCommand = New SqlCommand(strEmp, cnnBDNom)

            strDatos = strEmp

            Actualiza_datos2()

        End If

    End Sub

    ''' <summary>
    ''' Runs whatever SQL text is in strDatos as a non-query on cnnBDNom2, which must already be
    ''' open. Errors are shown in a message box and not rethrown, so callers continue as if the
    ''' write succeeded.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try

            cmdDatos = New SqlCommand(strDatos, cnnBDNom2)
            cmdDatos.ExecuteNonQuery()

        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Maps the bimester combo index 0–5 to the first and last day of that two-month span in modAno
    ''' and stores them in datFec1 and datFec2. Any other index, such as -1 when nothing is
    ''' selected, leaves both dates unchanged.
    ''' </summary>
    Private Sub Definir_Fechas()

        Select Case cmbBim.SelectedIndex

            Case 0  ' Enero - Febrero

                datFec1 = DateSerial(modAno, 1, 1)
                ' The leap-year test subtracts 1900 and checks divisibility by 4. For 2024, 124
                ' Mod 4 = 0 gives February 29. For 2023, 123 Mod 4 = 3 gives February 28.
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    datFec2 = DateSerial(modAno, 2, 29)
                Else
                    datFec2 = DateSerial(modAno, 2, 28)
                End If

            Case 1  ' Marzo - Abril

                datFec1 = DateSerial(modAno, 3, 1)
                datFec2 = DateSerial(modAno, 4, 30)

            Case 2  ' Mayo - Junio

                datFec1 = DateSerial(modAno, 5, 1)
                datFec2 = DateSerial(modAno, 6, 30)

            Case 3  ' Julio - Agosto

                datFec1 = DateSerial(modAno, 7, 1)
                datFec2 = DateSerial(modAno, 8, 31)

            Case 4  ' Septiembre - Octubre

                datFec1 = DateSerial(modAno, 9, 1)
                datFec2 = DateSerial(modAno, 10, 31)

            Case 5  ' Noviembre - Diciembre

                datFec1 = DateSerial(modAno, 11, 1)
                datFec2 = DateSerial(modAno, 12, 31)

        End Select

    End Sub

    ''' <summary>
    ''' Reads the vwVac row whose aCve matches strAnos and takes ordinals 2, 3 and 4 as decimals.
    ''' All three results are zeroed first, so a missing row, or a column that can't be read as a
    ''' decimal, leaves 0 in that field.
    ''' </summary>
    Private Sub Leer_TabVacAgu()
        decDiasVac = 0
        decDiasAgu = 0
        decPriVac = 0
        Try
            strTabVacAgu = "SELECT * FROM vwVac " & " WHERE aCve = " & PreparaStr(strAnos)
            cmdTabVacAgu = New SqlCommand(strTabVacAgu, cnnBDTabVacAgu)
            dapTabVacAgu.SelectCommand = New SqlCommand(strTabVacAgu, cnnBDTabVacAgu)
            darTabVacAgu = cmdTabVacAgu.ExecuteReader()
            If darTabVacAgu.HasRows = True Then
                If darTabVacAgu.Read() Then
                    Try
                        decDiasVac = darTabVacAgu.GetDecimal(2)
                    Catch ex As System.Exception
                        decDiasVac = 0
                    End Try
                    Try
                        decDiasAgu = darTabVacAgu.GetDecimal(3)
                    Catch ex As System.Exception
                        decDiasAgu = 0
                    End Try
                    Try
                        decPriVac = darTabVacAgu.GetDecimal(4)
                    Catch ex As System.Exception
                        decPriVac = 0

                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' The reader is closed here because a SqlConnection allows only one open reader at a
            ' time, unless it has multiple active result sets enabled. Later lookups on
            ' cnnBDTabVacAgu depend on this close.
            dapTabVacAgu.Dispose()
            dasTabVacAgu.Dispose()
            darTabVacAgu.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the display columns of each tabEmp row from the employee lookups. When davEmp is
    ''' empty, nothing runs and no connection is opened. The row count becomes the progress bar
    ''' maximum before Parametros_ProgressBar is called.
    ''' </summary>
    Private Sub carga_Vista()


        If davEmp.Count > 0 Then

            intMax = davEmp.Count
            Parametros_ProgressBar()

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            ' Each lookup table gets its own connection. Leer_Emp keeps its reader open on
            ' cnnBDNomEmp while it calls the dependent lookups, so those lookups cannot share that
            ' connection.
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()

            cnnBDNomClaCon.ConnectionString = modstrcnnBDNom
            cnnBDNomClaCon.Open()

            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()

            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()

            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()

            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()

            ' The loop count comes from the view davEmp, but rows are fetched from the underlying
            ' tabEmp table by position.
            For intI = 0 To davEmp.Count - 1

                PBar1.PerformStep()

                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    ' This inner Catch is empty, so an error while reading or assigning silently
                    ' skips the remaining column writes for that row. The outer Catch reports only
                    ' failures in fetching the row itself.
                    Try
                        strClave = dr1.Item("aCve")
                        Call Leer_Emp()
                        Try
                            ' The first character of modVecNom sets the name order. For strNom
                            ' "A", strPat "B" and strMat "C", a "1" gives "B C A", and any other
                            ' value gives "A B C".
                            If Mid(modVecNom, 1, 1) = "1" Then
                                strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
                            Else
                                strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
                            End If
                        Catch ex As System.Exception
                            strNomCom = ""
                        End Try
                        ' When strCmbBas is "1", strSuePer's decimal counterpart decSuePer
                        ' replaces decSueDia before it is stored in aSueDia. Otherwise decSueDia
                        ' keeps whatever value it already had.
                        If strCmbBas = "1" Then
                            decSueDia = decSuePer
                        End If
                        dr1.Item("aRfc") = strRfc
                        dr1.Item("aNomc") = strNomCom
                        dr1.Item("aIms") = strImsX
                        dr1.Item("aCur") = strCur
                        dr1.Item("aCla") = strCveCla
                        dr1.Item("aNclaCon") = strNomCla
                        dr1.Item("aDep") = strCveDep
                        dr1.Item("aNde") = strNomDep
                        dr1.Item("aDep") = strCveDep
                        dr1.Item("aNde") = strNomDep
                        dr1.Item("aPue") = strCvePue
                        dr1.Item("aNpu") = strNomPue
                        dr1.Item("aGpo") = strCveGpo
                        dr1.Item("aNgr") = strNomGpo
                        dr1.Item("aFecIng") = datFecIng
                        dr1.Item("aSueDia") = decSueDia
                        dr1.Item("aSueInt") = decSueInt
                        dr1.Item("aIsptFav") = decIsptFav
                        dr1.Item("aIsptSal") = decIsptSal
                        dr1.Item("aStaBaj") = strStaBaj
                        dr1.Item("aUniBas") = strUniBasX
                        dr1.Item("aCanBas") = decCanBasX
                        dr1.Item("aHrsDia") = decHrsDiaX
                        dr1.Item("aTipReg") = strTipReg

                    Catch ex As System.Exception
                    End Try
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next

            ' The connections are closed and disposed only after every row has been processed,
            ' because the lookups inside the loop rely on them staying open.
            cnnBDNom.Close()
            cnnBDNom.Dispose()

            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()

            cnnBDNomClaCon.Close()
            cnnBDNomClaCon.Dispose()

            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()

            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()

            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()

            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()

            PBar1.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Reads the NomEmp row for strClave on cnnBDNomEmp by column ordinal. Each column has its own
    ''' Try, so a NULL or mistyped column resets only that field to its default and the rest still
    ''' load. bolExisteEmp becomes True only after a row has been read.
    ''' </summary>
    Private Sub Leer_Emp()

        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp" & " WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows = True Then
                If darEmp.Read() Then
                    Try
                        strRfc = darEmp.GetString(1).Trim
                    Catch ex As System.Exception
                        strRfc = ""
                    End Try
                    Try
                        strNom = darEmp.GetString(3).Trim
                    Catch ex As System.Exception
                        strNom = ""
                    End Try
                    Try
                        strPat = darEmp.GetString(4).Trim
                    Catch ex As System.Exception
                        strPat = ""
                    End Try
                    Try
                        strMat = darEmp.GetString(5).Trim
                    Catch ex As System.Exception
                        strMat = ""
                    End Try
                    Try
                        strImsX = darEmp.GetString(15).Trim
                    Catch ex As System.Exception
                        strImsX = ""
                    End Try
                    Try
                        strCur = darEmp.GetString(16).Trim
                    Catch ex As System.Exception
                        strCur = ""
                    End Try
                    Try
                        ' A dependent lookup runs only if its key column was read. If reading the
                        ' key throws, or if an exception escapes the lookup call, the key field is
                        ' cleared.
                        strCvePue = darEmp.GetString(17).Trim
                        Call Leer_Pue()
                    Catch ex As System.Exception
                        strCvePue = ""
                    End Try
                    Try
                        strCveDep = darEmp.GetString(18).Trim
                        ' Leer_Dep runs on cnnBDNomDep while darEmp is still open on cnnBDNomEmp.
                        ' It catches its own errors, so strCveDep is kept even when the department
                        ' lookup fails.
                        Call Leer_Dep()
                    Catch ex As System.Exception
                        strCveDep = ""
                    End Try
                    Try
                        strCveGpo = darEmp.GetString(19).Trim
                        Call Leer_Gpo()
                    Catch ex As System.Exception
                        strCveGpo = ""
                    End Try
                    Try
                        strCmbUni = darEmp.GetString(31).Trim
                    Catch ex As System.Exception
                        strCmbUni = "0"
                    End Try
                    ' strUniBasX copies the unit code after the fallback, so it holds "0" when
                    ' column 31 can't be read.
                    strUniBasX = strCmbUni
                    Try
                        decCanBas = darEmp.GetDecimal(32)
                    Catch ex As System.Exception
                        decCanBas = 0
                    End Try
                    Try
                        strCmbBas = darEmp.GetString(33).Trim
                    Catch ex As System.Exception
                        strCmbBas = "0"
                    End Try
                    Try
                        decSuePer = darEmp.GetDecimal(34)
                    Catch ex As System.Exception
                        decSuePer = 0
                    End Try
                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch ex As System.Exception
                        decSueInt = 0
                    End Try
                    Try
                        ' Round-tripping through ToShortDateString and CDate drops the time of
                        ' day. The fallback is today's date given as a string, which Option Strict
                        ' Off allows to be converted implicitly.
                        datFecIng = CDate(darEmp.GetDateTime(36).ToShortDateString)
                    Catch ex As System.Exception
                        datFecIng = Today.ToShortDateString
                    End Try
                    strFecIng = datFecIng.ToShortDateString
                    Try
                        strStaBaj = darEmp.GetString(37).Trim
                    Catch ex As System.Exception
                        strStaBaj = "0"
                    End Try
                    Try
                        datFecBaj = CDate(darEmp.GetDateTime(38).ToShortDateString)
                    Catch ex As System.Exception
                        datFecBaj = Today.ToShortDateString
                    End Try
                    strFecBaj = datFecBaj.ToShortDateString
                    Try
                        ' If the classification key can't be read, strNomCla is cleared along with
                        ' it, so the row does not show the name left over from the previous
                        ' employee.
                        strCveCla = darEmp.GetString(43).Trim
                        Call Leer_ClaCon()
                    Catch ex As System.Exception
                        strCveCla = ""
                        strNomCla = ""
                    End Try
                    Try
                        decIsptFav = darEmp.GetDecimal(44)
                    Catch ex As System.Exception
                        decIsptFav = 0
                    End Try
                    Try
                        decIsptSal = darEmp.GetDecimal(45)
                    Catch ex As System.Exception
                        decIsptSal = 0
                    End Try
                    Try
                        strTipReg = darEmp.GetString(54).Trim
                    Catch ex As System.Exception
                        ' When column 54 can't be read, strTipReg defaults to "02".
                        strTipReg = "02"
                    End Try
                    bolExisteEmp = True
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the city and state names and bolExisteCiu before the query, so a strCveCiu with no
    ''' matching NomCiu row leaves empty strings and False.
    ''' </summary>
    Private Sub Leer_Ciu()
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            strCiu = "SELECT * FROM NomCiu" & " WHERE NomCiu_Cve = " & PreparaStr(strCveCiu)
            cmdCiu = New SqlCommand(strCiu, cnnBDNomCiu)
            dapCiu.SelectCommand = New SqlCommand(strCiu, cnnBDNomCiu)
            darCiu = cmdCiu.ExecuteReader()
            If darCiu.HasRows = True Then
                If darCiu.Read() Then
                    Try
                        strNomCiu = darCiu.GetString(1).Trim
                    Catch ex As System.Exception
                        strNomCiu = ""
                    End Try
                    Try
                        strNomEdo = darCiu.GetString(2).Trim
                    Catch ex As System.Exception
                        strNomEdo = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            darCiu.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets strCveCon to "0" once for the whole loop. Leer_Con pairs it with each row's aPos, so
    ''' every income row is looked up as concept key "0" at that position.
    ''' </summary>
    Private Sub Carga_ConIngr()
        strCveCon = "0"
        For intJ = 0 To davIngr.Count - 1
            Try
                dr1 = dasIngr.Tables("tabIngr").Rows(intJ)
                Try
                    strConI = dr1.Item("aPos")
                    Call Leer_Con()
                    ' Leer_Con blanks strDesCon before querying, so a position with no matching
                    ' concept writes an empty description rather than the previous row's.
                    dr1.Item("aDCon") = strDesCon.Trim
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message)
                End Try
            Catch ex As System.Exception
                MessageBox.Show(ex.Message)
            End Try
        Next
    End Sub

    Private Sub Carga_ConEgre()
        ' The same flow as Carga_ConIngr, but over tabEgre with concept key "1".
        strCveCon = "1"
        For intJ = 0 To davEgre.Count - 1
            Try
                dr1 = dasEgre.Tables("tabEgre").Rows(intJ)
                Try
                    strConI = dr1.Item("aPos")
                    Call Leer_Con()
                    dr1.Item("aDCon") = strDesCon.Trim
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message)
                End Try
            Catch ex As System.Exception
                MessageBox.Show(ex.Message)
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Finds a concept by the pair NomCon_Cve = strCveCon and NomCon_Pos = strConI on cnnBDNomCon.
    ''' Only strDesCon is reset up front; strVecCon and bolExisteCon are assigned only when a row is
    ''' read.
    ''' </summary>
    Private Sub Leer_Con()
        strDesCon = ""
        Try
            strCon = "SELECT * FROM NomCon" & " WHERE NomCon_Cve = " & PreparaStr(strCveCon) & " AND NomCon_Pos = " & PreparaStr(strConI)
            cmdCon = New SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader()
            If darCon.HasRows = True Then
                If darCon.Read() Then
                    Try
                        strDesCon = darCon.GetString(4).Trim
                    Catch ex As System.Exception
                        strDesCon = ""
                    End Try
                    Try
                        strVecCon = darCon.GetString(9).Trim
                    Catch ex As System.Exception
                        ' If column 9 can't be read, strVecCon falls back to a string of 100 "0"
                        ' characters.
                        strVecCon = StrDup(100, "0")
                    End Try
                    bolExisteCon = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the department name for strCveDep in strNomDep. The name and bolExisteDep are reset
    ''' first, so an unknown key yields "" and False.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep" & " WHERE NomDep_Cve = " & PreparaStr(strCveDep)
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader()
            If darDep.HasRows = True Then
                If darDep.Read() Then
                    Try
                        strNomDep = darDep.GetString(1).Trim()
                    Catch ex As System.Exception
                        strNomDep = ""
                    End Try
                    bolExisteDep = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up strCveCla in NomCla on cnnBDNomCla and sets strNomCla only when a row is read.
    ''' bolExisteCla is cleared before the query.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla" & " WHERE NomCla_Cve = " & PreparaStr(strCveCla)
            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader()
            If darCla.HasRows = True Then
                If darCla.Read() Then
                    Try
                        strNomCla = darCla.GetString(1).Trim()
                    Catch ex As System.Exception
                        strNomCla = ""
                    End Try
                    bolExisteCla = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()
        End Try
    End Sub

End Class
