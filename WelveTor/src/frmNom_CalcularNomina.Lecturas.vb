' Looks up one employee, position, department, class or concept row by its key in SQL Server and
' copies its columns, by ordinal position, into the form's shared fields and labels. Leer_Emp
' drives the employee screen and calls Leer_Pue, Leer_Dep and Leer_Cla in turn with the keys it
' has just read, so those lookups rely on strCvePue, strCveDep and strCveCla being set first.
' Leer_Emp2 fills only the keys and flags for the strCveEmpReloj employee, without those lookups.
' Every reader reads at most one row and falls back to defaults column by column, so one bad
' column never aborts the rest.
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Management
Imports System.Security.Cryptography
Imports System.Text


Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Variables"

#End Region


    ''' <summary>
    ''' Reads the employee whose key is in strClave and fills the name, position, department, pay,
    ''' dates and class fields the calculation uses. bolExisteEmp tells the caller whether a row was
    ''' found.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False
            ' The key is joined into the SQL text through PreparaStr. The SELECT * result is read
            ' by ordinal below, so the column order of NomEmp must match the indexes used.
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            ' The reader runs on cnnBDNomEmp, which is not opened here, so the connection has to
            ' be open before this is called. Nested lookups use their own connections, which lets
            ' them run while darEmp is still open.
            darEmp = cmdEmp.ExecuteReader

            ' With no matching row nothing below runs, bolExisteEmp stays False and every other
            ' field keeps its value from the previous call.
            If darEmp.HasRows Then
                If darEmp.Read Then
                    ' Each column sits in its own Try, so a NULL or wrongly typed value makes only
                    ' that field fall back to its default.
                    Try
                        strNom = darEmp.GetString(3).Trim
                    Catch exc As Exception
                        strNom = ""
                    End Try
                    Try
                        strPat = darEmp.GetString(4).Trim
                    Catch exc As Exception
                        strPat = ""
                    End Try
                    Try
                        strMat = darEmp.GetString(5).Trim
                    Catch exc As Exception
                        strMat = ""
                    End Try

                    Try
                        ' The first character of modVecNom chooses the name order: "1" gives
                        ' columns 4, 5, 3 and anything else gives 3, 4, 5. The label reads the
                        ' columns directly, so if any of the three is NULL the label is blanked
                        ' and strNomCom keeps its previous value, because the exception skips its
                        ' assignment.
                        If Mid(Module1.modVecNom, 1, 1) = "1" Then
                            lblEmp.Text = darEmp.GetString(4).Trim & " " & darEmp.GetString(5).Trim & " " & darEmp.GetString(3).Trim
                            strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
                        Else
                            lblEmp.Text = darEmp.GetString(3).Trim & " " & darEmp.GetString(4).Trim & " " & darEmp.GetString(5).Trim
                            strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
                        End If
                    Catch exc As Exception
                        lblEmp.Text = ""
                    End Try

                    ' The image path goes into strEmpImg before Exhibe_Imagen is called, and any
                    ' failure in reading or showing it is ignored.
                    Try
                        strEmpImg = darEmp.GetString(12).Trim
                        Exhibe_Imagen()
                    Catch exc As Exception

                    End Try
                    Try
                        lblPue.Text = darEmp.GetString(17).Trim
                        strCvePue = lblPue.Text
                        ' Leer_Pue must run before the pay base switch below. It sets decSueDia,
                        ' decHrs and decSueHor from the position, and base "0" uses those values
                        ' as they stand. decSueDia and decSueHor are cleared first, so a missing
                        ' position leaves them at 0.
                        decSueDia = 0
                        decSueHor = 0
                        Leer_Pue()
                    Catch exc As Exception
                        lblPue.Text = ""
                        strCvePue = ""
                    End Try
                    ' strCveDep has to be set before Leer_Dep, which builds its query from it. If
                    ' the column cannot be read, the label is blanked but strCveDep keeps its
                    ' previous value.
                    Try
                        lblDep.Text = darEmp.GetString(18).Trim
                        strCveDep = lblDep.Text
                        Leer_Dep()
                    Catch exc As Exception
                        lblDep.Text = ""
                    End Try
                    ' The unit, days, pay base and period pay default to "0" or 0 when their
                    ' columns are NULL, so an employee without them falls into base "0".
                    Try
                        strUniBas = darEmp.GetString(31).Trim
                    Catch exc As Exception
                        strUniBas = "0"
                    End Try
                    Try
                        decDiasBas = darEmp.GetDecimal(32)
                    Catch exc As Exception
                        decDiasBas = 0
                    End Try
                    Try
                        strCmbBas = darEmp.GetString(33).Trim
                    Catch exc As Exception
                        strCmbBas = "0"
                    End Try
                    Try
                        decSuePer = darEmp.GetDecimal(34)
                    Catch exc As Exception
                        decSuePer = 0
                    End Try
                    ' Base "0" shows the position's pay as Leer_Pue left it, and base "1" replaces
                    ' it with the employee's own period pay. Any other code leaves both the pay
                    ' and lblBas unchanged from before.
                    Select Case strCmbBas
                        Case "0" 'pue.
                            lblBas.Text = "Pue"

                        Case "1" 'per.
                            lblBas.Text = "Per"
                            decSueDia = decSuePer
                            Try
                                ' Example: decSuePer 400 and decHrs 8 give an hourly rate of 50.
                                ' decHrs 0 raises a divide-by-zero error on Decimal, which the
                                ' catch turns into 0. decHrs is not reset in this method, so a
                                ' missing position leaves the previous value in use.
                                decSueHor = decSuePer / decHrs
                            Catch exc As Exception
                                decSueHor = 0
                            End Try
                    End Select
                    ' Shows the daily pay with thousands separators and two decimals, so 1234.5
                    ' appears as "1,234.50".
                    lblSue.Text = Format(decSueDia, "#,##0.00")
                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch exc As Exception
                        decSueInt = 0
                    End Try
                    lblInt.Text = Format(decSueInt, "#,##0.00")
                    Try
                        ' A NULL hire date or leave date becomes today, so later date arithmetic
                        ' always has a value.
                        datFecIng = darEmp.GetDateTime(36)
                    Catch exc As Exception
                        datFecIng = Today.Date
                    End Try
                    Try
                        strStaBaj = darEmp.GetString(37).Trim
                    Catch exc As Exception
                        strStaBaj = "0"
                    End Try
                    Try
                        datFecBaj = darEmp.GetDateTime(38)
                    Catch exc As Exception
                        datFecBaj = Today
                    End Try
                    ' strCveCla has to be set before Leer_Cla, which builds its query from it.
                    Try
                        lblCla.Text = darEmp.GetString(43).Trim
                        strCveCla = lblCla.Text
                        Leer_Cla()
                    Catch exc As Exception
                        lblCla.Text = ""
                    End Try
                    Try
                        decIsptFavor = darEmp.GetDecimal(44)
                    Catch exc As Exception
                        decIsptFavor = 0
                    End Try
                    Try
                        decIsptSaldo = darEmp.GetDecimal(45)
                    Catch exc As Exception
                        decIsptSaldo = 0
                    End Try

                    Try
                        decComp = darEmp.GetDecimal(60)
                    Catch exc As Exception
                        decComp = 0
                    End Try
                    ' The flag is raised before the last column is read, so a bad column 64 still
                    ' counts the employee as found.
                    bolExisteEmp = True
                    Try
                        strVecEmp = darEmp.GetString(64)
                    Catch exc As Exception
                        ' The fallback is ten "0" characters, which gives position-based checks on
                        ' strVecEmp a string of known length.
                        strVecEmp = StrDup(10, "0")
                    End Try
                End If
            End If
        Catch ex As Exception
            ' Any error outside the per-column blocks, such as a failed query, is only shown to
            ' the user, and bolExisteEmp stays False.
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            If darEmp IsNot Nothing Then darEmp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the employee keyed by strCveEmpReloj and fills only the name, keys, status and one
    ''' amount. It does not call Leer_Pue, Leer_Dep or Leer_Cla, so no descriptions or pay values
    ''' are refreshed.
    ''' </summary>
    Private Sub Leer_Emp2()
        Try
            bolExisteEmp = False
            ' This text stays in strNomCom when no row is found, so callers can show it directly.
            strNomCom = "NO EXISTE EMPLEADO"
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strCveEmpReloj)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader

            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        strNom = darEmp.GetString(3).Trim
                    Catch exc As Exception
                        strNom = ""
                    End Try
                    Try
                        strPat = darEmp.GetString(4).Trim
                    Catch exc As Exception
                        strPat = ""
                    End Try
                    Try
                        strMat = darEmp.GetString(5).Trim
                    Catch exc As Exception
                        strMat = ""
                    End Try

                    Try
                        If Mid(Module1.modVecNom, 1, 1) = "1" Then
                            strNomCom = strPat.Trim & " " & strMat.Trim & " " & strNom.Trim
                        Else
                            strNomCom = strNom.Trim & " " & strPat.Trim & " " & strMat.Trim
                        End If
                    Catch exc As Exception
                        lblEmp.Text = ""
                    End Try

                    ' Only the position, department, group and class keys are stored here. Each
                    ' falls back to "" or "0" rather than keeping an older value.
                    Try
                        strCvePue = darEmp.GetString(17).Trim
                    Catch exc As Exception
                        strCvePue = ""
                    End Try
                    Try
                        strCveDep = darEmp.GetString(18).Trim
                    Catch exc As Exception
                        strCveDep = ""
                    End Try

                    Try
                        strCveGpo = darEmp.GetString(19).Trim
                    Catch exc As Exception
                        strCveGpo = ""
                    End Try

                    Try
                        strStaBaj = darEmp.GetString(37).Trim
                    Catch exc As Exception
                        strStaBaj = "0"
                    End Try

                    Try
                        strCveCla = darEmp.GetString(43).Trim
                    Catch exc As Exception
                        strCveCla = ""
                    End Try

                    Try
                        decComp = darEmp.GetDecimal(60)
                    Catch exc As Exception
                        decComp = 0
                    End Try
                    bolExisteEmp = True
                    bolExisteEmp = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            If darEmp IsNot Nothing Then darEmp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the position keyed by strCvePue and sets its description, daily pay, hours, unit code
    ''' and hourly pay, which Leer_Emp then uses for base "0".
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " & PreparaStr(strCvePue)
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader

            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        lblDesPue.Text = darPue.GetString(1).Trim
                    Catch exc As Exception
                        lblDesPue.Text = ""
                    End Try
                    Try
                        ' When a row exists, the daily and hourly pay default to 0, and the hours
                        ' default to 8 so the hourly division in Leer_Emp still has a nonzero
                        ' divisor.
                        decSueDia = darPue.GetDecimal(2)
                    Catch exc As Exception
                        decSueDia = 0
                    End Try
                    Try
                        decHrs = darPue.GetDecimal(3)
                    Catch exc As Exception
                        decHrs = 8
                    End Try
                    Try
                        strUniBasPue = darPue.GetString(4)
                    Catch exc As Exception
                        strUniBasPue = "0"
                    End Try
                    Try
                        decSueHor = darPue.GetDecimal(5)
                    Catch exc As Exception
                        decSueHor = 0
                    End Try
                    bolExistePue = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            If darPue IsNot Nothing Then darPue.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the class keyed by strCveCla and shows its description. bolExisteCla reports whether
    ''' it was found.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = " & PreparaStr(strCveCla)
            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader

            If darCla.HasRows Then
                If darCla.Read Then
                    Try
                        lblDesCla.Text = darCla.GetString(1).Trim
                    Catch exc As Exception
                        lblDesCla.Text = ""
                    End Try
                    bolExisteCla = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            If darCla IsNot Nothing Then darCla.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the department keyed by strCveDep and shows its description. bolExisteDep reports
    ''' whether it was found.
    ''' </summary>
    Private Sub Leer_Dep()
        Try
            bolExisteDep = False
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & PreparaStr(strCveDep)
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader

            If darDep.HasRows Then
                If darDep.Read Then
                    Try
                        lblDesDep.Text = darDep.GetString(1).Trim
                    Catch exc As Exception
                        lblDesDep.Text = ""
                    End Try
                    bolExisteDep = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            If darDep IsNot Nothing Then darDep.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the concept whose type is strCmbTip and whose number is the text in txtCon. It stores
    ''' the unit, pay code, factor, flag string, kind and the special percent and fixed amount, and
    ''' reports success in bolExisteCon.
    ''' </summary>
    Private Sub Leer_Con()
        Try
            bolExisteCon = False
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr(strCmbTip) & " AND NomCon_Pos = " & PreparaStr(txtCon.Text)
            cmdCon = New SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader

            If darCon.HasRows Then
                If darCon.Read Then
                    Try
                        lblDes.Text = darCon.GetString(4).Trim
                    Catch exc As Exception
                        lblDes.Text = ""
                    End Try
                    Try
                        strUni = darCon.GetString(5).Trim
                    Catch exc As Exception
                        strUni = "0"
                    End Try
                    ' When the concept is type "0" and matches modCveOrd, its unit is also kept in
                    ' strUniOrd for later use after other concepts are read.
                    If strCmbTip = "0" And txtCon.Text = modCveOrd Then strUniOrd = strUni
                    ' Unit codes "0", "1" and "2" show days, hours or unit. Any other code leaves
                    ' lblUni as it was.
                    Select Case strUni
                        Case "0"
                            lblUni.Text = "DIAS"
                        Case "1"
                            lblUni.Text = "HORAS"

                        Case "2"
                            lblUni.Text = "UNIDAD"
                    End Select
                    Try
                        strCmbSue = darCon.GetString(6).Trim
                    Catch exc As Exception
                        strCmbSue = "0"
                    End Try
                    Try
                        strHab = darCon.GetString(7).Trim
                    Catch exc As Exception
                        strHab = "0"
                    End Try
                    Try
                        decFac = darCon.GetDecimal(8)
                    Catch exc As Exception
                        ' The string "0" is converted to the Decimal 0 here.
                        decFac = "0"
                    End Try
                    ' The factor of concept "13" of type "1" is also kept in decFacFonAho, so it
                    ' survives reads of other concepts.
                    If strCmbTip = "1" And txtCon.Text = "13" Then decFacFonAho = decFac
                    ' Shows four decimals, so a factor of 1.5 appears as "1.5000".
                    lblFac.Text = Format(decFac, "##0.0000")
                    Try
                        strVecCon = darCon.GetString(9).Trim
                    Catch exc As Exception
                        ' The fallback is one hundred "0" characters, so position-based checks on
                        ' strVecCon still find a character.
                        strVecCon = StrDup(100, "0")
                    End Try
                    Try
                        strTip = darCon.GetString(10).Trim
                    Catch exc As Exception
                        strTip = "0"
                    End Try
                    Try
                        strEspOpc = darCon.GetString(16).Trim
                    Catch exc As Exception
                        strEspOpc = "0"
                    End Try
                    Try
                        strEspSue = darCon.GetString(17).Trim
                    Catch exc As Exception
                        strEspSue = "0"
                    End Try
                    Try
                        decEspPor = darCon.GetDecimal(18)
                    Catch exc As Exception
                        decEspPor = 0
                    End Try
                    Try
                        decEspFij = darCon.GetDecimal(19)
                    Catch exc As Exception
                        decEspFij = 0
                    End Try
                    bolExisteCon = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            If darCon IsNot Nothing Then darCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads only the flag string of concept "01" of type "1" into strVecIspt. A NULL column gives
    ''' one hundred "0" characters.
    ''' </summary>
    Private Sub Leer_VecIspt()
        Try
            bolExisteCon = False
            ' Unlike the other readers, this method owns cnnBDNomCon: it sets the connection
            ' string and opens it. If the connection is already open, Open throws, and the outer
            ' catch shows the message.
            cnnBDNomCon.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNomCon.Open()
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("1") & " AND NomCon_Pos = " & PreparaStr("01")
            cmdCon = New SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader

            If darCon.HasRows Then
                If darCon.Read Then
                    Try
                        strVecIspt = darCon.GetString(9).Trim
                    Catch exc As Exception
                        strVecIspt = StrDup(100, "0")
                    End Try
                    bolExisteCon = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' The connection is closed and disposed here. Any later use of cnnBDNomCon, as in
            ' Leer_Con, needs its connection string set and the connection opened again.
            cmdCon.Dispose()
            dapCon.Dispose()
            If darCon IsNot Nothing Then darCon.Close()
            cnnBDNomCon.Close()
            cnnBDNomCon.Dispose()
        End Try
    End Sub

End Class
