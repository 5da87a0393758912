Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarAcumulados
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Builds the income-and-deduction grid for the date range, either for all departments or for
    ''' the department typed in txtDep. It creates davNom, opens five connections, loads both lists
    ''' and fills in their concept names. It then pairs row i of the income list with row i of the
    ''' deduction list into one grid row, walking whichever list is longer. Once the shorter list
    ''' runs out, its side of each row gets empty keys and zero amounts.
    ''' </summary>
    Private Sub Cargar_Nomina2()
        ' Crear_davNom2 opens and closes its own cnnBDNom, so it runs before the connections below
        ' are opened. It also resets davNom, so each run starts a new grid.
        Crear_davNom2()

        Try
            ' Each loader uses its own open connection: Carga_davIngr2 uses cnnBDNomIngr,
            ' Carga_davEgre2 uses cnnBDNomEgre, Calcular_Numero uses cnnBDNomNume and
            ' Calcular_GravadoExento uses cnnBDSum. If any Open throws, the outer Catch shows the
            ' message and skips every load, but the closing code after the Try still runs.
            cnnBDNomIngr.ConnectionString = modstrcnnBDNom
            cnnBDNomIngr.Open()

            cnnBDNomEgre.ConnectionString = modstrcnnBDNom
            cnnBDNomEgre.Open()

            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()

            cnnBDNomNume.ConnectionString = modstrcnnBDNom
            cnnBDNomNume.Open()

            cnnBDSum.ConnectionString = modstrcnnBDNom
            cnnBDSum.Open()

            ' Each list is loaded before its name pass, which walks davIngr or davEgre and writes
            ' into the same rows. Both lists must exist before their counts are compared below.
            Carga_davIngr2()
            Carga_ConIngr2()
            Carga_davEgre2()
            Carga_ConEgre2()

            'traemos la tabla mas grande
            If davIngr.Count > davEgre.Count Then
                'El numero de filas del ingreso es mayor 
                'Entonces usamos este intI
                'Y lo que esta arriba es en 0 y lo de abajo en vacio para el final
                For intIngr = 0 To davIngr.Count - 1
                    ' Income drives the loop only when it has strictly more rows. For example, 5
                    ' income rows and 3 deductions give 5 grid rows, and rows 3 and 4 have blank
                    ' deduction columns. Equal counts, including zero and zero, go to the
                    ' deduction branch.
                    Try
                        dr1 = dasIngr.Tables("tabIngr").Rows(intIngr)
                        Try
                            ' CStr and CDec throw on a DBNull column. The inner Catch shows the
                            ' message, and no grid row is added for this index.
                            strConI = CStr(dr1.Item("aPos"))
                            strNConI = CStr(dr1.Item("aDcon"))
                            decCanI = CDec(dr1.Item("aCan"))
                            strUnidI = CStr(dr1.Item("aUni"))
                            ' The unit value is the amount divided by the quantity: aExt 900 with
                            ' aCan 4 gives 225. A zero quantity uses the full amount, so no
                            ' division by zero occurs.
                            If decCanI = 0.0 Then
                                decUniI = CDec(dr1.Item("aExt"))
                            Else
                                decUniI = CDec(dr1.Item("aExt") / decCanI)
                            End If
                            decExtI = CDec(dr1.Item("aExt"))
                            ' Calcular_Numero reads strCveTip and strCvePos, so both must be set
                            ' before the call. Type "0" with the income key asks for the income
                            ' count.
                            strCveTip = "0"
                            strCvePos = strConI
                            'Obtener el numero de ocurrencias
                            Calcular_Numero()
                            Try
                                ' The count is the first column of the first row returned by
                                ' sp_TotCon. An empty result, or davNume set to Nothing after a
                                ' failed query, makes this read throw, and the count becomes 0.
                                decNumI = CDec(davNume.Item(0).Item(0))
                            Catch ex As Exception
                                'No existe el numero 
                                decNumI = 0.0
                            End Try
                            ' Calcular_GravadoExento sums by strConI, so it runs only after
                            ' strConI holds this row's income key.
                            Calcular_GravadoExento()
                            'ahora procedemos a ver lo de abajo
                            If intIngr > davEgre.Count - 1 Then 'Ya  no existe arriba
                                ' Past the end of the deduction list, every deduction field is
                                ' cleared, including the subsidy and the count. Otherwise the
                                ' previous row's values would reach this row through the shared
                                ' fields.
                                strConE = ""
                                strNConE = ""
                                decCanE = 0
                                strUnidE = ""
                                decUniE = 0
                                decExtE = 0
                                decSub = 0
                                decNumE = 0
                            Else
                                'Existe val de arriba
                                dr2 = dasEgre.Tables("tabEgre").Rows(intIngr)
                                strConE = CStr(dr2.Item("aPos"))
                                strNConE = CStr(dr2.Item("aDcon"))
                                decCanE = CDec(dr2.Item("aCan"))
                                strUnidE = CStr(dr2.Item("aUni"))
                                If decCanE = 0.0 Then
                                    decUniE = CDec(dr2.Item("aExt"))
                                Else
                                    decUniE = CDec(dr2.Item("aExt") / decCanE)
                                End If
                                decExtE = CDec(dr2.Item("aExt"))
                                'El subsidio
                                If modCveIspt = strConE Then
                                    decSub = CDec(dr2.Item("aSub"))
                                Else
                                    decSub = 0
                                End If
                                ' The income count is already stored in decNumI, so strCveTip and
                                ' strCvePos can be switched to the deduction before the second
                                ' Calcular_Numero call.
                                strCveTip = "1"
                                strCvePos = strConE
                                'Obtener el numero de ocurrencias
                                Calcular_Numero()
                                Try
                                    decNumE = CDec(davNume.Item(0).Item(0))
                                Catch ex As Exception
                                    'No existe el numero 
                                    decNumE = 0.0
                                End Try
                            End If
                            ' Registrar_EnGrid2 reads every value from the class fields set above
                            ' and adds exactly one grid row.
                            Registrar_EnGrid2()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Next intIngr
            Else
                'Entre y salgo
                For intEgre = 0 To davEgre.Count - 1
                    Try
                        ' This branch also runs when both lists have the same length. With both
                        ' lists empty, the loop body never runs and the grid keeps only the row
                        ' made by Crear_davNom2.
                        dr1 = dasEgre.Tables("tabEgre").Rows(intEgre)
                        Try
                            strConE = CStr(dr1.Item("aPos"))
                            strNConE = CStr(dr1.Item("aDcon"))
                            decCanE = CDec(dr1.Item("aCan"))
                            strUnidE = CStr(dr1.Item("aUni"))
                            If decCanE = 0.0 Then
                                decUniE = CDec(dr1.Item("aExt"))
                            Else
                                decUniE = CDec(dr1.Item("aExt") / decCanE)
                            End If
                            decExtE = CDec(dr1.Item("aExt"))
                            strCveTip = "1"
                            strCvePos = strConE
                            'Obtener el numero de ocurrencias
                            Calcular_Numero()
                            Try
                                decNumE = CDec(davNume.Item(0).Item(0))
                            Catch ex As Exception
                                'No existe el numero 
                                decNumE = 0.0
                            End Try
                            'ahora procedemos a ver lo de abajo
                            'El subsidio
                            If modCveIspt = strConE Then
                                ' The subsidy is read from the deduction row that drives this
                                ' loop, not from an income row.
                                decSub = CDec(dr1.Item("aSub"))
                            Else
                                decSub = 0
                            End If
                            ' Past the end of the income list, the taxable and exempt totals are
                            ' also reset. Calcular_GravadoExento is skipped in this case, so its
                            ' last results would otherwise carry over.
                            If intEgre > davIngr.Count - 1 Then 'Ya  no existe arriba
                                strConI = ""
                                strNConI = ""
                                decCanI = 0
                                strUnidI = ""
                                decUniI = 0
                                decExtI = 0
                                decNumI = 0
                                decIngGrav = 0
                                decIngExen = 0
                            Else
                                'Existe val de arriba
                                dr2 = dasIngr.Tables("tabIngr").Rows(intEgre)
                                strConI = CStr(dr2.Item("aPos"))
                                strNConI = CStr(dr2.Item("aDcon"))
                                decCanI = CDec(dr2.Item("aCan"))
                                strUnidI = CStr(dr2.Item("aUni"))
                                If decCanI = 0.0 Then
                                    decUniI = CDec(dr2.Item("aExt"))
                                Else
                                    decUniI = CDec(dr2.Item("aExt") / decCanI)
                                End If
                                decExtI = CDec(dr2.Item("aExt"))
                                strCveTip = "0"
                                strCvePos = strConI
                                'Obtener el numero de ocurrencias
                                Calcular_Numero()
                                Try
                                    decNumI = CDec(davNume.Item(0).Item(0))
                                Catch ex As Exception
                                    'No existe el numero 
                                    decNumI = 0.0
                                End Try
                                ' The taxable and exempt totals are computed only when this index
                                ' has an income row.
                                Calcular_GravadoExento()
                            End If
                            Registrar_EnGrid2()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Next intEgre
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' Closing runs after the Try whether or not the loads succeeded. Each run sets
        ' ConnectionString again before calling Open.
        cnnBDNomIngr.Close()
        cnnBDNomIngr.Dispose()

        cnnBDNomEgre.Close()
        cnnBDNomEgre.Dispose()

        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
        cnnBDNomNume.Close()
        cnnBDNomNume.Dispose()
        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' The progress bar is hidden once the connections are closed.
        PBar1.Visible = False

        ' When the grid has a current row, it moves to the first row, and intCri records that
        ' index, which is 0.
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
            intCri = grdEmp.CurrentRowIndex
        End If

    End Sub
    ''' <summary>
    ''' Computes two sums over NomNom for income rows (type "0") with the key strConI and status
    ''' "1". strFilFec is appended as a further condition, so it must be valid SQL that follows AND.
    ''' The taxable amount is the sum of NomNom_Ext minus the sum of NomNom_Exe: 10000 and 2500 give
    ''' 7500.
    ''' </summary>
    Private Sub Calcular_GravadoExento()
        '************************************************
        'Calculamos el ing gra y el exe

        strSum = "SELECT SUM(NomNom_Ext) " & _
                "FROM NomNom " & _
                "WHERE NomNom_Tip = " & PreparaStr("0") & " AND " & _
                "NomNom_Pos = " & PreparaStr(strConI) & " AND " & _
                "NomNom_Sta = " & PreparaStr("1") & " AND " & _
                strFilFec
        ' cnnBDSum must already be open; Cargar_Nomina2 opens it before the loop.
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' When no rows match, SUM returns NULL, and assigning that result to the decimal
            ' throws. The Catch then sets the total to 0.
            decIngGrav = cmdSum.ExecuteScalar
        Catch ex As Exception
            'No existe sum ( ing gra)
            decIngGrav = 0.0
        End Try
        ' Ing  exen
        strSum = "SELECT SUM(NomNom_Exe) " & _
                "FROM NomNom " & _
                "WHERE NomNom_Tip = " & PreparaStr("0") & " AND " & _
                "NomNom_Pos = " & PreparaStr(strConI) & " AND " & _
                "NomNom_Sta = " & PreparaStr("1") & " AND " & _
                strFilFec
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decIngExen = cmdSum.ExecuteScalar
        Catch ex As Exception
            'No existe sum ( ing exe)
            decIngExen = 0.0
        End Try
        ' The subtraction runs only after both sums are read. If the first sum failed and the
        ' second did not, the result is negative, for example 0 - 2500 = -2500.
        decIngGrav = decIngGrav - decIngExen

        '************************************************
    End Sub
    ''' <summary>
    ''' The SELECT has no FROM clause and returns a single row of literal values. That row fixes the
    ''' column names and types of tabNom, so the grid starts with one empty row before any concept
    ''' is added.
    ''' </summary>
    Private Sub Crear_davNom2()
        ' strClave is set here but is not used by this query. Any caller that needs strClave must
        ' set it after this call.
        strClave = "00000"
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strNom = "SELECT '' AS aIngCve, " & _
                  "'' AS aIngNom, " & _
                  "0.00 AS aIngCan, " & _
                  "'' AS aIngUnid, " & _
                  "0.00 AS aIngUnit, " & _
                  "0.00 AS aIngExt, " & _
                  "'' AS aEgrCve, " & _
                  "'' AS aEgrNom, " & _
                  "0.00 AS aEgrCan, " & _
                  "'' AS aEgrUnid, " & _
                  "0.00 AS aEgrUnit, " & _
                  "0.00 AS aEgrExt, " & _
                  "0.00 AS aSub, " & _
                  "0.00 AS aSaldo, " & _
                  "0 AS aEmps, " & _
                  "0 AS aNumI, " & _
                  "0 AS aNumE, " & _
                  "0.00 AS aIngGra, " & _
                  "0.00 AS aIngExe "

            ' Registrar_EnGrid2 writes to these column names. Renaming an alias here requires the
            ' same change there, and aSaldo and aEmps are never written by it.
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            dasNom = New DataSet()
            dapNom.Fill(dasNom, "tabNom")
            datNom = dasNom.Tables("tabNom")
            If Not dasNom Is Nothing Then
                davNom = New DataView
                davNom = dasNom.Tables("tabNom").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNom.Dispose()
            dasNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the income concepts (flag "0") for the date range. An exactly empty txtDep calls
    ''' sp_AcumTot2; any other text is passed to sp_AcumDepto as the department key. If Fill throws,
    ''' dasIngr is already the new empty set while davIngr keeps the view from any earlier call.
    ''' </summary>
    Private Sub Carga_davIngr2()
        Try
            Try
                If txtDep.Text = "" Then
                    'Es por area
                    strIngr = "EXEC sp_AcumTot2 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr("0") & ", " & PreparaStr("1")
                Else
                    'Es por departamento
                    strIngr = "EXEC sp_AcumDepto " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & _
                              PreparaStr(txtDep.Text) & ", " & PreparaStr("0") & ", " & PreparaStr("1")
                End If
                ' cnnBDNomIngr must be open; Cargar_Nomina2 opens it first.
                dapIngr.SelectCommand = New SqlCommand(strIngr, cnnBDNomIngr)
                dasIngr = New DataSet()
                dapIngr.Fill(dasIngr, "tabIngr")
                datIngr = dasIngr.Tables("tabIngr")
                If Not dasIngr Is Nothing Then
                    davIngr = New DataView
                    davIngr = dasIngr.Tables("tabIngr").DefaultView
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            dapIngr.Dispose()
            dasIngr.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same as Carga_davIngr2 but passes "1" for deductions and uses cnnBDNomEgre.
    ''' </summary>
    Private Sub Carga_davEgre2()
        Try
            Try
                If txtDep.Text = "" Then
                    strEgre = "EXEC sp_AcumTot2 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr("1") & ", " & PreparaStr("1")
                Else
                    strEgre = "EXEC sp_AcumDepto " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & _
                               PreparaStr(txtDep.Text) & ", " & PreparaStr("1") & ", " & PreparaStr("1")
                End If
                dapEgre.SelectCommand = New SqlCommand(strEgre, cnnBDNomEgre)
                dasEgre = New DataSet()
                dapEgre.Fill(dasEgre, "tabEgre")
                datEgre = dasEgre.Tables("tabEgre")
                If Not dasEgre Is Nothing Then
                    davEgre = New DataView
                    davEgre = dasEgre.Tables("tabEgre").DefaultView
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            dapEgre.Dispose()
            dasEgre.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs sp_TotCon for the date range with the type in strCveTip and the key in strCvePos, and
    ''' leaves the result in davNume. When the query fails, davNume is set to Nothing, so the
    ''' caller's read of the first cell throws and its count falls to 0.
    ''' </summary>
    Private Sub Calcular_Numero()
        Try
            Try
                strNume = "EXEC sp_TotCon " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strCveTip) & ", " & PreparaStr(strCvePos) & ", " & PreparaStr("1")
                dapNume.SelectCommand = New SqlCommand(strNume, cnnBDNomNume)
                dasNume = New DataSet()
                dapNume.Fill(dasNume, "tabNume")
                datNume = dasNume.Tables("tabNume")
                If Not dasNume Is Nothing Then
                    davNume = New DataView
                    davNume = dasNume.Tables("tabNume").DefaultView
                End If
            Catch ex As Exception
                davNume = Nothing
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            dapNume.Dispose()
            dasNume.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Appends one row to davNom from the shared fields. Keys and names are trimmed, but unit keys
    ''' are not. A Nothing key or name makes Trim throw, and the Catch shows the message.
    ''' </summary>
    Private Sub Registrar_EnGrid2()
        Try
            ' AddNew starts a new row in the view, and EndEdit below commits it into tabNom.
            Dim drv As DataRowView = davNom.AddNew
            drv.BeginEdit()

            drv.Item("aIngCve") = strConI.Trim
            drv.Item("aIngNom") = strNConI.Trim
            drv.Item("aIngCan") = decCanI
            drv.Item("aIngUnid") = strUnidI
            drv.Item("aIngUnit") = decUniI
            drv.Item("aIngExt") = decExtI

            drv.Item("aEgrCve") = strConE.Trim
            drv.Item("aEgrNom") = strNConE.Trim
            drv.Item("aEgrCan") = decCanE
            drv.Item("aEgrUnid") = strUnidE
            drv.Item("aEgrUnit") = decUniE
            drv.Item("aEgrExt") = decExtE
            drv.Item("aSub") = decSub
            drv.Item("aNumI") = decNumI
            drv.Item("aNumE") = decNumE
            drv.Item("aIngGra") = decIngGrav
            drv.Item("aIngExe") = decIngExen


            drv.EndEdit()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes a description into aDCon of each income row so the main loop can read it as aDcon.
    ''' strCveCon "0" is set before the loop because Leer_Con runs once per row with the key in
    ''' strConI. Whatever strDesCon holds after Leer_Con is written, trimmed.
    ''' </summary>
    Private Sub Carga_ConIngr2()
        'aqui solo ponemos la descripcion
        strCveCon = "0"
        For intJ = 0 To davIngr.Count - 1
            Try
                dr1 = dasIngr.Tables("tabIngr").Rows(intJ)
                Try
                    strConI = CStr(dr1.Item("aPos"))
                    Leer_Con()
                    dr1.Item("aDCon") = strDesCon.Trim
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Next intJ
    End Sub

    ''' <summary>
    ''' Same pass for deductions, with strCveCon "1". The deduction key also goes through strConI,
    ''' which the main loop later reassigns.
    ''' </summary>
    Private Sub Carga_ConEgre2()
        'aqui solo ponemos la descripcion
        strCveCon = "1"
        For intJ = 0 To davEgre.Count - 1
            Try
                dr1 = dasEgre.Tables("tabEgre").Rows(intJ)
                Try
                    strConI = CStr(dr1.Item("aPos"))
                    Leer_Con()
                    dr1.Item("aDCon") = strDesCon.Trim
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Next intJ
    End Sub

    ''' <summary>
    ''' Checking the box clears the department text, so the next load takes the sp_AcumTot2 path.
    ''' Unchecking it changes nothing.
    ''' </summary>
    Private Sub chkTodDep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTodDep.CheckedChanged
        If chkTodDep.Checked = True Then Inicializa_TodoDep()
    End Sub

    Private Sub Inicializa_TodoDep()
        txtCla.Text = ""
        txtDep.Text = ""
        txtNombre.Text = ""

        txtEmp.Text = ""
        chkRes.Checked = False
    End Sub


    ''' <summary>
    ''' Opens the concept lookup with the sort mode and search state taken from cmbTip. Any index
    ''' other than 0 or 1 leaves the earlier modSort and modStaPre values. mCon is 1 only while the
    ''' dialog is open.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        Select Case cmbTip.SelectedIndex
            Case 0
                'Todo
                modSort = 0
                modStaPre = 1 'Cuando va a la busqueda
            Case 1
                modSort = 1
                modStaPre = 2 'Cuando va a la busqueda
        End Select

        mCon = 1
        Dim frm As New frmNom_ConsultarConIngDed
        frm.ShowDialog()
        ' An empty modCvePos means nothing was chosen. Otherwise the chosen key is written to
        ' txtCve, which raises txtCve_TextChanged and its lookup.
        If modCvePos = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modCvePos
        End If
        mCon = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        ' Clearing the key stops a key chosen for one type from being looked up under another
        ' type.
        txtCve.Text = ""
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' The lookup runs only when the text length equals MaxLength exactly. With MaxLength 3,
        ' "12" does nothing and "123" triggers Leer_Con2 and Procesa_grid.
        If Len(txtCve.Text) = txtCve.MaxLength Then

            If txtCve.Text <> "" Then
                Leer_Con2()
            Else
                strDesCon = ""
            End If
            If txtCve.Text = "" Then
                GroupBox2.Visible = False
            Else
                GroupBox2.Visible = True
            End If
            Procesa_grid()
        End If
    End Sub


    ''' <summary>
    ''' Looks up the concept by the cmbTip index as type and by the txtCve key, and takes its
    ''' description from column 4. bolExisteCon is only ever set to True here, so a miss leaves its
    ''' earlier value.
    ''' </summary>
    Private Sub Leer_Con2()
        strDesCon = ""
        Try
            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()

            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr(cmbTip.SelectedIndex.ToString) & " AND NomCon_Pos = " & PreparaStr(txtCve.Text)

            cmdCon = New SqlCommand(strCon, cnnBDNomCon)

            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader
            If darCon.HasRows Then
                If darCon.Read Then
                    Try
                        ' GetString throws on a DBNull or non-string column, and the description
                        ' then stays empty.
                        strDesCon = darCon.GetString(4).Trim
                    Catch ex As Exception
                        strDesCon = ""
                    End Try
                    bolExisteCon = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' The reader is closed before its connection, and cnnBDNomCon is closed and disposed
            ' on every path.
            If Not cmdCon Is Nothing Then cmdCon.Dispose()
            dapCon.Dispose()
            If Not darCon Is Nothing Then darCon.Close()
            Me.cnnBDNomCon.Close()
            Me.cnnBDNomCon.Dispose()
        End Try
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        ' bLoad stops Procesa_grid from running while the form is still loading.
        If bLoad = False Then Procesa_grid()
    End Sub

    Private Sub PicLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        strPsw = InputBox("Para uso exclusivo de Northwind...", "Clave de acceso...")
        If strPsw <> CStr(Now.Year + Now.Month + Now.Day + 1991) Then 'Solo la fecha presente
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Try
            ' Sets NomNom_Uni to the trimmed txtNombre text on every row whose type and key match
            ' the cmbTip index and txtCve. The statement is handed to Actualiza_datos through
            ' strDatos and dapEmp.UpdateCommand.
            strEmp = "UPDATE NomNom SET " & _
                    "NomNom_Uni = " & PreparaStr(txtNombre.Text.Trim) & _
                    " WHERE NomNom_Tip = " & PreparaStr(CStr(cmbTip.SelectedIndex)) & _
                    " AND NomNom_Pos = " & PreparaStr(txtCve.Text)
            dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDNom)
            strDatos = strEmp
            Actualiza_datos()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
