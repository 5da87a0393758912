' Handles the payroll-calculation form's data work. Exhibe_Totales walks the concept rows bound to
' the grid, then fills the income, deduction, subsidy and net labels. Grabar_Nomina pushes the
' edited rows of "tblCdx" back to NomNom through a data adapter and then writes an audit entry.
' The remaining methods load the tax and subsidy tables into views, run a free SQL statement held
' in strDatos, and check whether a matching payment row already exists in vwNom, recording the
' answer in bolExistePag.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
#End Region

    'Exhibe totales a pantalla
    Private Sub Exhibe_Totales()
        ' With no rows the method does nothing, so labels and the subsidy box keep whatever they
        ' showed before.
        If davCdx.Count > 0 Then
            ' Option Strict Off lets the count's string form go into intReg. The loop below then
            ' uses it as its upper bound.
            intReg = davCdx.Count.ToString()
            decTotIng = 0 : decTotDed = 0 : decTotSub = 0 : intIng = 0 : intDed = 0 : decTotExe = 0 : decDiasTrab = 0
            ' The loop reads each row through the grid's current row index, so the index is reset
            ' to the first row before counting starts.
            grdCdx.CurrentRowIndex = 0
            'Accedemos a cada uno de los renglones
            'Tipo de concepto: 0 = Percepciones; 1 = Deducciones
            For intI = 1 To intReg
                ' aTip decides the bucket for the row. Rows with any value other than "0" or "1"
                ' are skipped by the Select but still move the cursor.
                strTipC = davCdx(grdCdx.CurrentRowIndex).Item("aTip")
                Select Case strTipC
                    Case "0"
                        intIng = intIng + 1
                        Try
                            ' Each income field is read inside its own Try. A null or non-numeric
                            ' value simply adds nothing, and the remaining fields of the same row
                            ' are still read.
                            decTotIng = decTotIng + CDec(davCdx(grdCdx.CurrentRowIndex).Item("aExt"))
                        Catch ex As Exception

                        End Try
                        'excento
                        Try
                            decTotExe = decTotExe + CDec(davCdx(grdCdx.CurrentRowIndex).Item("aExe"))
                        Catch ex As Exception

                        End Try
                        Try
                            ' The quantity falls back to 0 when it can't be read, so a bad value
                            ' adds no worked days.
                            decCan = davCdx(grdCdx.CurrentRowIndex).Item("aCan")
                        Catch ex As Exception
                            decCan = 0
                        End Try
                        'Suma dias de salario

                        'Asignamos la posicion
                        Try
                            strPos = davCdx(grdCdx.CurrentRowIndex).Item("aPos")
                        Catch ex As Exception
                            strPos = ""
                        End Try

                        ' Only income rows whose position equals modCveOrd add their quantity to
                        ' decDiasTrab. For example, two such rows with quantities 7 and 8 give 15
                        ' days.
                        If strPos = modCveOrd Then

                            decDiasTrab = decDiasTrab + decCan
                        End If
                    Case "1"
                        intDed = intDed + 1
                        ' Unlike the income branch, these conversions have no Try. A null aExt or
                        ' aSub raises out of this method.
                        decTotDed = decTotDed + CDec(davCdx(grdCdx.CurrentRowIndex).Item("aExt"))
                        decTotSub = decTotSub + CDec(davCdx(grdCdx.CurrentRowIndex).Item("aSub"))
                End Select
                ' The next row is selected after the current one is read. So pass 1 reads row 0
                ' and moves to row 1, and pass N reads row N-1.
                grdCdx.CurrentRowIndex = intI
            Next intI
            ' A negative subsidy total is clamped to zero. The zero is also written into aSub of
            ' every deduction row, so a later save stores 0 rather than the negative amounts.
            If decTotSub < 0 Then
                decTotSub = 0
                For intI = 0 To davCdx.Count - 1
                    If davCdx(intI).Item("aTip") = "1" Then davCdx(intI).Item("aSub") = decTotSub
                Next intI
            End If
            ' When the second flag character of strVecEmp is "1", the subsidy is zeroed for the
            ' display and the net only. The rows' aSub values are left unchanged here.
            If Mid(strVecEmp, 2, 1) = "1" Then
                decTotSub = 0
            End If
            If decTotSub > 0 Then
                fraSub.Visible = True
                If Mid(modVecNom, 5, 1) = "1" Then
                    txtTotSub.Enabled = False
                Else
                    txtTotSub.Enabled = False
                End If
            Else
                fraSub.Visible = False
            End If
            txtTotSub.Text = Format(decTotSub, "#,##0.00")
            lblIng.Text = Format(intIng, "#,##0")
            lblTotIng.Text = Format(decTotIng, "#,##0.00")
            lblDed.Text = Format(intDed, "#,##0")
            lblTotDed.Text = Format(decTotDed, "#,##0.00")
            ' Net equals subsidy plus income minus deductions. For example, 50 + 1,500.00 − 300.00
            ' gives 1,250.00.
            decTotNom = decTotSub + decTotIng - decTotDed
            lblTotNom.Text = Format(decTotNom, "#,##0.00")
            ' Leaves the grid positioned on the last row.
            grdCdx.CurrentRowIndex = intReg - 1
        End If
    End Sub

    'Graba nomina
    Private Sub Grabar_Nomina()
        Try
            ' When bolMul is True, the connection is not opened or closed here. The caller must
            ' already have cnnBDNomCdx open and close it afterwards.
            If bolMul = False Then
                cnnBDNomCdx.ConnectionString = modstrcnnBDNom
                cnnBDNomCdx.Open()
            End If
            ' Each parameter carries a source column name, so the adapter fills it from the
            ' matching column of the row being saved. The aXxx column names of "tblCdx" must
            ' therefore stay in step with these mappings.
            Dim cmdIns As SqlCommand = New SqlCommand("Insert NomNom " & _
                "(NomNom_Fec1,NomNom_Fec2,NomNom_Emp,NomNom_Pag,NomNom_Cla, NomNom_Dep,NomNom_Pue," & _
                "NomNom_Tip,NomNom_Pos,NomNom_Can,NomNom_Uni,NomNom_Unit,NomNom_Sta,NomNom_Sub," & _
                "NomNom_Fol,NomNom_Ncon,NomNom_Fij,NomNom_FolNom,NomNom_Ext,NomNom_Fec," & _
                "NomNom_Exe,NomNom_Mes,NomNom_Bim,NomNom_Tri,NomNom_SalInt,NomNom_SalMinDF) " & _
                            "values (@aFec1,@aFec2,@aEmp,@aPag,@aCla,@aDep,@aPue,@aTip," & _
                                    "@aPos,@aCan,@aUni,@aUnit,@aSta,@aSub,@aFol,@aNcon,@aFij," & _
                                    "@aFolNom,@aExt,@aFec,@aExe,@aMes,@aBim,@aTri,@aSalInt," & _
                                    "@aSalMinDF)")
            With cmdIns
                .Parameters.Add("@aFec1", SqlDbType.DateTime, 8, "aFec1")
                .Parameters.Add("@aFec2", SqlDbType.DateTime, 8, "aFec2")
                .Parameters.Add("@aEmp", SqlDbType.Char, 5, "aEmp")
                .Parameters.Add("@aPag", SqlDbType.Char, 1, "aPag")
                .Parameters.Add("@aCla", SqlDbType.Char, 3, "aCla")
                .Parameters.Add("@aDep", SqlDbType.Char, 3, "aDep")
                .Parameters.Add("@aPue", SqlDbType.Char, 3, "aPue")
                .Parameters.Add("@aTip", SqlDbType.Char, 1, "aTip")
                .Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
                .Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
                .Parameters.Add("@aUni", SqlDbType.Char, 10, "aUni")
                .Parameters.Add("@aUnit", SqlDbType.Decimal, 9, "aUnit")
                .Parameters.Add("@aSta", SqlDbType.Char, 1, "aSta")
                .Parameters.Add("@aSub", SqlDbType.Decimal, 9, "aSub")
                .Parameters.Add("@aFol", SqlDbType.Char, 10, "aFol")
                .Parameters.Add("@aNcon", SqlDbType.Char, 80, "aNcon")
                .Parameters.Add("@aFij", SqlDbType.Decimal, 9, "aFij")
                .Parameters.Add("@aFolNom", SqlDbType.Char, 8, "aFolNom")
                .Parameters.Add("@aExt", SqlDbType.Decimal, 9, "aExt")
                .Parameters.Add("@aFec", SqlDbType.DateTime, 8, "aFec")
                .Parameters.Add("@aExe", SqlDbType.Decimal, 9, "aExe")
                .Parameters.Add("@aMes", SqlDbType.Char, 2, "aMes")
                .Parameters.Add("@aBim", SqlDbType.Char, 2, "aBim")
                .Parameters.Add("@aTri", SqlDbType.Char, 2, "aTri")
                .Parameters.Add("@aSalInt", SqlDbType.Decimal, 9, "aSalInt")
                .Parameters.Add("@aSalMinDF", SqlDbType.Decimal, 9, "aSalMinDF")
                .Connection = cnnBDNomCdx
            End With
            dapCdx.InsertCommand = cmdIns
            ' Rows are matched on NomNom_Con through the aCon column. A row whose aCon does not
            ' match any record updates nothing.
            Dim cmdUpd As SqlCommand = New SqlCommand("Update NomNom Set " & _
            "NomNom_Fec1 = @aFec1, " & _
           "NomNom_Fec2= @aFec2, " & _
           "NomNom_Emp = @aEmp, " & _
           "NomNom_Pag = @aPag, " & _
           "NomNom_Cla = @aCla, " & _
           "NomNom_Dep = @aDep, " & _
           "NomNom_Pue = @aPue, " & _
           "NomNom_Tip = @aTip, " & _
           "NomNom_Pos = @aPos, " & _
           "NomNom_Can = @aCan, " & _
           "NomNom_Uni = @aUni, " & _
           "NomNom_Unit = @aUnit, " & _
           "NomNom_Sta = @aSta, " & _
           "NomNom_Sub = @aSub, " & _
           "NomNom_Fol = @aFol, " & _
           "NomNom_Ncon = @aNcon, " & _
           "NomNom_Fij = @aFij, " & _
           "NomNom_FolNom = @aFolNom, " & _
           "NomNom_Ext = @aExt, " & _
           "NomNom_Fec= @aFec, " & _
           "NomNom_Exe = @aExe, " & _
           "NomNom_Mes = @aMes, " & _
           "NomNom_Bim = @aBim, " & _
           "NomNom_Tri = @aTri, " & _
           "NomNom_SalInt = @aSalInt, " & _
           "NomNom_SalMinDF = @aSalMinDF " & _
           "Where NomNom_Con=@aCon")
            With cmdUpd
                ' SqlClient binds parameters by name, so listing @aCon first does not have to
                ' match its position in the SQL text.
                .Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
                .Parameters.Add("@aFec1", SqlDbType.DateTime, 8, "aFec1")
                .Parameters.Add("@aFec2", SqlDbType.DateTime, 8, "aFec2")
                .Parameters.Add("@aEmp", SqlDbType.Char, 5, "aEmp")
                .Parameters.Add("@aPag", SqlDbType.Char, 1, "aPag")
                .Parameters.Add("@aCla", SqlDbType.Char, 3, "aCla")
                .Parameters.Add("@aDep", SqlDbType.Char, 3, "aDep")
                .Parameters.Add("@aPue", SqlDbType.Char, 3, "aPue")
                .Parameters.Add("@aTip", SqlDbType.Char, 1, "aTip")
                .Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
                .Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
                .Parameters.Add("@aUni", SqlDbType.Char, 10, "aUni")
                .Parameters.Add("@aUnit", SqlDbType.Decimal, 9, "aUnit")
                .Parameters.Add("@aSta", SqlDbType.Char, 1, "aSta")
                .Parameters.Add("@aSub", SqlDbType.Decimal, 9, "aSub")
                .Parameters.Add("@aFol", SqlDbType.Char, 10, "aFol")
                .Parameters.Add("@aNcon", SqlDbType.Char, 80, "aNcon")
                .Parameters.Add("@aFij", SqlDbType.Decimal, 9, "aFij")
                .Parameters.Add("@aFolNom", SqlDbType.Char, 8, "aFolNom")
                .Parameters.Add("@aExt", SqlDbType.Decimal, 9, "aExt")
                .Parameters.Add("@aFec", SqlDbType.DateTime, 8, "aFec")
                .Parameters.Add("@aExe", SqlDbType.Decimal, 9, "aExe")
                .Parameters.Add("@aMes", SqlDbType.Char, 2, "aMes")
                .Parameters.Add("@aBim", SqlDbType.Char, 2, "aBim")
                .Parameters.Add("@aTri", SqlDbType.Char, 2, "aTri")
                .Parameters.Add("@aSalInt", SqlDbType.Decimal, 9, "aSalInt")
                .Parameters.Add("@aSalMinDF", SqlDbType.Decimal, 9, "aSalMinDF")
                .Connection = cnnBDNomCdx
            End With
            dapCdx.UpdateCommand = cmdUpd
            Dim cmdDel As SqlCommand = New SqlCommand("Delete NomNom Where NomNom_Con=@aCon")
            With cmdDel
                .Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
                .Connection = cnnBDNomCdx
            End With
            dapCdx.DeleteCommand = cmdDel
            ' Update sends an INSERT, UPDATE or DELETE for each added, modified or deleted row of
            ' "tblCdx", according to its RowState.
            dapCdx.Update(dasCdx, "tblCdx")
            ' The beep is skipped when staPre equals 1.
            If staPre <> 1 Then Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' On failure the Finally block still closes the connection. Exit Sub then skips the
            ' audit entry below, so only successful saves are logged.
            Exit Sub
        Finally
            dapCdx.Dispose()
            If bolMul = False Then
                cnnBDNomCdx.Close()
                cnnBDNomCdx.Dispose()
            End If
        End Try
        'SE AGREGO PARA EL CASO DE NOMINA
        strMsg = txtCve.Text.Trim & " del " & dtpFec1.Value.ToShortDateString & " al " & dtpFec2.Value.ToShortDateString & ", " & txtEmp.Text & " " & lblEmp.Text.Trim & ", Ing:" & lblTotIng.Text & ", Ded:" & lblTotDed.Text & ", Neto:" & lblTotNom.Text.Trim
        ' The audit text is cut to its first 200 characters before "Alta: PreNómina " is put in
        ' front of it.
        strMsg = Mid(strMsg, 1, 200)
        strTipo = "A"
        strActividad = "Alta: PreNómina " & strMsg
        ' Registra_seguridad takes its input from the shared fields strTipo and strActividad,
        ' which must be set just before this call.
        Registra_seguridad()
    End Sub

    'Carga la tabla de ISPT
    Private Sub Carga_TablaIspt()
        Try
            cnnBDNomTab.ConnectionString = modstrcnnBDNom
            cnnBDNomTab.Open()
            strTab = "SELECT * FROM vwTab WHERE aTab = @aTab" & _
                      " ORDER BY aInf"
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDNomTab)
            ' If strTabIspt is Nothing, an empty string is sent, so the query returns no rows
            ' instead of failing on a null value.
            dapTab.SelectCommand.Parameters.AddWithValue("@aTab", If(strTabIspt, ""))
            dasTab = New DataSet
            dapTab.Fill(dasTab, "tblTab")
            datTab = dasTab.Tables("tblTab")
            If Not dasTab Is Nothing Then
                ' The new DataView is replaced at once by the table's DefaultView. davTab
                ' therefore sorts and filters the same table that datTab points to.
                davTab = New DataView
                davTab = dasTab.Tables("tblTab").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapTab.Dispose()
            dasTab.Dispose()
            cnnBDNomTab.Close()
            cnnBDNomTab.Dispose()
        End Try
        ' This runs after the Finally, so the buttons are refreshed even when the load failed.
        Botones_ImprimeModifica()
    End Sub

    'Lee tabla de subsidio
    Private Sub Carga_TablaSubsidio()
        Try
            cnnBDNomSub.ConnectionString = modstrcnnBDNom
            cnnBDNomSub.Open()
            strSub = "SELECT * FROM vwSub WHERE aTab = @aTab" & _
                      " ORDER BY aInf"
            dapSub.SelectCommand = New SqlCommand(strSub, cnnBDNomSub)
            ' The subsidy table is selected with the same key, strTabIspt, as the ISPT table.
            dapSub.SelectCommand.Parameters.AddWithValue("@aTab", If(strTabIspt, ""))
            dasSub = New DataSet
            dapSub.Fill(dasSub, "tblSub")
            datSub = dasSub.Tables("tblSub")
            ' The check is on dasSub, which was just created. A failed Fill jumps to the Catch
            ' before reaching this point.
            If Not dasSub Is Nothing Then
                davSub = New DataView
                davSub = dasSub.Tables("tblSub").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapSub.Dispose()
            dasSub.Dispose()
            cnnBDNomSub.Close()
            cnnBDNomSub.Dispose()
        End Try
        Botones_ImprimeModifica()
    End Sub

    Private Sub Actualiza_datos()
        Try
            ' Opens and closes its own connection around the single statement in strDatos. That
            ' statement must be set before the call.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' The message uses the VB Err object, which the Catch fills from ex, to show the error
            ' number and description.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Actualiza_datos, this version neither opens nor closes cnnBDNom. The caller must have
    ''' it open, which lets several statements share one connection.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Sub Leer_Pago()
        ' The period dates are sent as eight-digit year-month-day strings with the time removed,
        ' so the match depends only on the calendar day.
        strFec1G = Format(dtpFec1.Value.Date, "yyyyMMdd")
        strFec2G = Format(dtpFec2.Value.Date, "yyyyMMdd")
        Try
            'Verificar si existe
            bolExistePag = False
            cnnBDNomPag.ConnectionString = modstrcnnBDNom
            cnnBDNomPag.Open()
            strPag = "SELECT * FROM vwNom WHERE aFec1 = @aFec1" & _
                     " AND aFec2 = @aFec2" & _
                     " AND aEmp = @aEmp" & _
                     " AND aPag = @aPag" & _
                     " AND aCla = @aCla" & _
                     " AND aDep = @aDep" & _
                     " AND aPue = @aPue" & _
                     " AND aTip = @aTip" & _
                     " AND aPos = @aPos" & _
                     " AND aFolNom = @aFolNom"
            ' Both commands get their own parameter set through separate calls, because one
            ' SqlParameter cannot belong to two commands' collections. Only cmdPag is actually
            ' executed here.
            cmdPag = New SqlCommand(strPag, cnnBDNomPag)
            Agrega_ParametrosPag(cmdPag)
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDNomPag)
            Agrega_ParametrosPag(dapPag.SelectCommand)
            darPag = cmdPag.ExecuteReader
            ' bolExistePag becomes True only when at least one row matches all ten key values. On
            ' any error it stays False.
            If darPag.HasRows Then
                If darPag.Read() Then
                    bolExistePag = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdPag.Dispose()
            dapPag.Dispose()
            darPag.Close()
            cnnBDNomPag.Close()
            cnnBDNomPag.Dispose()
        End Try
    End Sub

    'Valores de la consulta de pago
    Private Sub Agrega_ParametrosPag(ByVal cmd As SqlCommand)
        ' The key values are taken straight from the form's controls. Nothing in the fields is
        ' coalesced to an empty string.
        With cmd.Parameters
            ' The If operator swaps a Nothing value for an empty string, since AddWithValue with
            ' Nothing would leave the parameter without a usable value.
            .AddWithValue("@aFec1", If(strFec1G, ""))
            .AddWithValue("@aFec2", If(strFec2G, ""))
            .AddWithValue("@aEmp", txtEmp.Text)
            ' The payment number is sent as the text of the numeric control's value.
            .AddWithValue("@aPag", nupPag.Value.ToString)
            .AddWithValue("@aCla", txtCla.Text)
            .AddWithValue("@aDep", txtDep.Text)
            .AddWithValue("@aPue", txtPue.Text)
            .AddWithValue("@aTip", If(strCmbTip, ""))
            ' The position key is taken from txtCon, and the payroll folio from txtCve.
            .AddWithValue("@aPos", txtCon.Text)
            .AddWithValue("@aFolNom", txtCve.Text)
        End With
    End Sub

End Class
