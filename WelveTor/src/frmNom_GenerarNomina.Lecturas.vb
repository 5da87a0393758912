' Reads payroll catalog records and the selected payroll header from SQL Server into form-level
' fields, then loads that payroll's employees into a grid and filters, enriches and decorates
' those rows. Most Leer_ readers run a parameterized query on a connection the caller must already
' have opened, copy a few columns into shared fields and set a bolExiste flag. Leer_Nom and
' Exhibe_grid open and close cnnBDNom themselves. Exhibe_grid fills davEmp, and Asigna_ClaDepPue
' then opens the catalog connections and rewrites classification, department and position columns
' row by row. Ejecuta_Proceso and Procesa_grid apply the text-box filters to that same view.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ServiceModel
Imports System.ServiceModel.Security.Tokens
Imports System.ComponentModel

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

#Region "Lector Datos BD"
    ''' <summary>
    ''' Looks up the city keyed by strCveCiu on cnnBDNomCiu, which must already be open
    ''' (Asigna_ClaDepPue opens it). Columns 1 to 3 are read as city, state and country names, and
    ''' bolExiteCiu tells the caller whether a row was found.
    ''' </summary>
    Private Sub Leer_Ciu()
        ' City and state names are cleared first, so a missing row leaves them empty. strNomPai is
        ' not cleared and keeps its previous value.
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            strCiu = "SELECT * FROM NomCiu WHERE NomCiu_Cve = @Cve"
            cmdCiu = New SqlCommand(strCiu, cnnBDNomCiu)
            ' A blank key becomes DBNull. Under the default ANSI_NULLS setting, "= NULL" matches
            ' nothing, so a blank key finds no row.
            cmdCiu.Parameters.AddWithValue("@Cve", PreparaParam(strCveCiu))
            dapCiu.SelectCommand = New SqlCommand(strCiu, cnnBDNomCiu)
            dapCiu.SelectCommand.Parameters.AddWithValue("@Cve", PreparaParam(strCveCiu))
            ' Only this reader is executed. The adapter command is built but only disposed.
            darCiu = cmdCiu.ExecuteReader
            If darCiu.HasRows = True Then
                If darCiu.Read Then
                    Try
                        ' GetString throws on a NULL or non-text column. Each field is read in its
                        ' own Try, so one bad column falls back to "" without losing the others.
                        strNomCiu = darCiu.GetString(1).Trim()
                    Catch exC As Exception
                        strNomCiu = ""
                    End Try
                    Try
                        strNomEdo = darCiu.GetString(2).Trim()
                    Catch exC As Exception
                        strNomEdo = ""
                    End Try
                    Try
                        strNomPai = darCiu.GetString(3).Trim()
                    Catch exC As Exception
                        strNomPai = ""
                    End Try
                    bolExisteCiu = True 'Se encontró el registro
                End If
            End If
        Catch ex As Exception
            ' Any query failure is only shown to the user. bolExisteCiu stays False, so callers
            ' can detect it.
            MessageBox.Show(ex.Message)
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            darCiu.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the NomCon row whose key is the literal '1' and whose NomCon_Pos equals strConE, on
    ''' the already open cnnBDNomCon. Columns 10, 4 and 11 go to strPreAho, strDesCon and
    ''' strFolioCon.
    ''' </summary>
    Private Sub Leer_Con()
        ' Only the flag is reset here. When no row is found, the three output strings keep
        ' whatever the previous call left in them.
        bolExisteCon = False
        Try
            ' PreparaStr("1") is inlined as text and yields "NomCon_Cve = '1'". The position, by
            ' contrast, travels as a parameter.
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr("1") _
            & " AND NomCon_Pos = @Pos"
            cmdCon = New SqlCommand(strCon, cnnBDNomCon)
            cmdCon.Parameters.AddWithValue("@Pos", PreparaParam(strConE))
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand.Parameters.AddWithValue("@Pos", PreparaParam(strConE))
            darCon = cmdCon.ExecuteReader
            If darCon.HasRows = True Then
                If darCon.Read Then
                    Try
                        strPreAho = darCon.GetString(10).Trim()
                    Catch exC As Exception
                        strPreAho = ""
                    End Try
                    Try
                        strDesCon = darCon.GetString(4).Trim()
                    Catch exC As Exception
                        strDesCon = ""
                    End Try
                    Try
                        strFolioCon = darCon.GetString(11).Trim()
                    Catch exC As Exception
                        strFolioCon = ""
                    End Try
                    bolExisteCon = True 'Se encontró el registro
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
    ''' Reads the department name for strCveDep from column 1 on the already open cnnBDNomDep.
    ''' strNomDep is "" when nothing is found.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = ""
        bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = @Cve"
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            cmdDep.Parameters.AddWithValue("@Cve", PreparaParam(strCveDep))
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand.Parameters.AddWithValue("@Cve", PreparaParam(strCveDep))
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows = True Then
                If darDep.Read Then
                    Try
                        strNomDep = darDep.GetString(1).Trim()
                    Catch exC As Exception
                        strNomDep = ""
                    End Try
                    bolExisteDep = True 'Se encontró el registro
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
    ''' Reads the classification name for strCveCla on the already open cnnBDNomCla. strNomCla is
    ''' not reset, so on a miss it keeps the prior employee's value and only bolExisteCla reports
    ''' the miss.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = @Cve"
            cmdCla = New SqlCommand(strCla, cnnBDNomCla)
            cmdCla.Parameters.AddWithValue("@Cve", PreparaParam(strCveCla))
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand.Parameters.AddWithValue("@Cve", PreparaParam(strCveCla))
            darCla = cmdCla.ExecuteReader
            If darCla.HasRows = True Then
                If darCla.Read Then
                    Try
                        strNomCla = darCla.GetString(1).Trim()
                    Catch exC As Exception
                        strNomCla = ""
                    End Try
                    bolExisteCla = True 'Se encontró el registro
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
    ''' <summary>
    ''' Reads the position name, the daily wage (column 2) and the hours per day (column 3) for
    ''' strCvePue on cnnBDNomPue. None of the three outputs is reset before the query, so callers
    ''' should check bolExistePue.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = @Cve"
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            cmdPue.Parameters.AddWithValue("@Cve", PreparaParam(strCvePue))
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand.Parameters.AddWithValue("@Cve", PreparaParam(strCvePue))
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows = True Then
                If darPue.Read Then
                    Try
                        strNomPue = darPue.GetString(1).Trim()
                    Catch exC As Exception
                        strNomPue = ""
                    End Try
                    Try
                        ' GetDecimal needs a decimal column. A NULL value falls back to 0, so
                        ' later pay calculations see a zero wage rather than an error.
                        decSueDia = darPue.GetDecimal(2)
                    Catch exC As Exception
                        decSueDia = 0
                    End Try
                    Try
                        decHorPorDia = darPue.GetDecimal(3)
                    Catch exC As Exception
                        decHorPorDia = 0
                    End Try
                    bolExistePue = True 'Se encontró el registro
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the group name for strCveGpo on cnnBDNomGpo, which the caller must open. strNomGpo is
    ''' "" on a miss.
    ''' </summary>
    Private Sub Leer_Gpo()
        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = @Cve"
            cmdGpo = New SqlCommand(strGpo, cnnBDNomGpo)
            cmdGpo.Parameters.AddWithValue("@Cve", PreparaParam(strCveGpo))
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand.Parameters.AddWithValue("@Cve", PreparaParam(strCveGpo))
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows = True Then
                If darGpo.Read Then
                    Try
                        strNomGpo = darGpo.GetString(1).Trim()
                    Catch exC As Exception
                        strNomGpo = ""
                    End Try
                    bolExisteGpo = True 'Se encontró el registro
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
        End Try
    End Sub

#End Region

#Region "Lector Datos BD"
    ''' <summary>
    ''' Loads the payroll header whose folio is typed in txtCve from NomPno. It opens and closes its
    ''' own connection and fills the period dates, table, pay period, description, type, month and
    ''' ordinary/extraordinary flag used by the rest of the form.
    ''' </summary>
    Private Sub Leer_Nom()
        bolExisteFolNom = False
        strTipNom = ""
        lblDescNom.Text = ""
        modFec = ""
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strNom = "SELECT * FROM NomPno WHERE NomPno_Fol = @Fol"
            cmdNom = New SqlCommand(strNom, cnnBDNom)
            cmdNom.Parameters.AddWithValue("@Fol", PreparaParam(txtCve.Text))
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            dapNom.SelectCommand.Parameters.AddWithValue("@Fol", PreparaParam(txtCve.Text))
            darNom = cmdNom.ExecuteReader
            If darNom.HasRows = True Then
                If darNom.Read Then
                    Try
                        ' A missing start or end date falls back to the current date and time
                        ' rather than failing the load.
                        datFec1 = darNom.GetDateTime(1)
                    Catch exM As Exception
                        datFec1 = Now
                    End Try
                    Try
                        datFec2 = darNom.GetDateTime(2)
                    Catch exM As Exception
                        datFec2 = Now
                    End Try
                    Try
                        strTabNom = darNom.GetString(3)
                    Catch exM As Exception
                        strTabNom = "2"
                    End Try
                    Try
                        strPerPago = darNom.GetString(12).Trim()
                    Catch exC As Exception
                        strPerPago = "3" 'SE CAMBIO DE CUARENTENAL A QUINCENAL
                    End Try
                    ' The stored digit maps to a two-digit period code. For codes "0" to "8" the
                    ' code is the digit plus one, zero-padded: "1" gives Semanal and "02". Code
                    ' "9" gives "99", and anything else is treated as Quincenal, "04".
                    Select Case strPerPago
                        Case "0"
                            mPeriodPagEmp = "Diario"
                            mPerPag = "01"
                        Case "1"
                            mPeriodPagEmp = "Semanal"
                            mPerPag = "02"
                        Case "2"
                            mPeriodPagEmp = "Catorcenal"
                            mPerPag = "03"
                        Case "3"
                            mPeriodPagEmp = "Quincenal"
                            mPerPag = "04"
                        Case "4"
                            mPeriodPagEmp = "Mensual"
                            mPerPag = "05"
                        Case "5"
                            mPeriodPagEmp = "Bimestral"
                            mPerPag = "06"
                        Case "6"
                            mPeriodPagEmp = "Unidad Obra"
                            mPerPag = "07"
                        Case "7"
                            mPeriodPagEmp = "Comisión"
                            mPerPag = "08"
                        Case "8"
                            mPeriodPagEmp = "Precio alzado"
                            mPerPag = "09"
                        Case "9"
                            mPeriodPagEmp = "Otra Periodicidad"
                            mPerPag = "99"
                        Case Else
                            mPeriodPagEmp = "Quincenal" 'SE CAMBIO DE CUARENTENAL A QUINCENAL
                            mPerPag = "04"
                    End Select
                    Try
                        lblDescNom.Text = darNom.GetString(6).Trim()
                    Catch exC As Exception
                        lblDescNom.Text = ""
                    End Try
                    ' modDes mirrors the label so the description survives after the label is
                    ' cleared.
                    modDes = lblDescNom.Text
                    Try
                        strTipNom = darNom.GetString(5).Trim()
                    Catch exC As Exception
                        strTipNom = ""
                    End Try
                    Try
                        mMes = darNom.GetString(8)
                        ' The month is left-padded to two digits: " 3" trims to "3" and becomes
                        ' "03", and a blank value becomes "00". A value longer than two characters
                        ' makes StrDup receive a negative count and throw, which lands on "01".
                        mMes = StrDup(2 - Len(mMes.Trim()), "0") + mMes.Trim()
                    Catch exC As Exception
                        mMes = "01"
                    End Try
                    Try
                        strTipoNomina = darNom.GetString(13).Trim()
                    Catch exC As Exception
                        strTipoNomina = "0"
                    End Try
                    ' "0" becomes "O" and "1" becomes "E". Any other stored value is kept
                    ' unchanged.
                    Select Case strTipoNomina
                        Case "0"
                            strTipoNomina = "O"
                        Case "1"
                            strTipoNomina = "E"
                    End Select
                    bolExisteFolNom = True 'Se encontró el registro
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdNom.Dispose()
            dapNom.Dispose()
            darNom.Close()
            ' The connection is closed and disposed even on error. Every later user sets
            ' ConnectionString and calls Open again.
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Applies the text-box filters and rebinds the grid to the filtered view, selecting the first
    ''' row if there is one. lblReg shows davEmp.Count, which counts only rows that pass the
    ''' RowFilter.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdEmp.DataSource = davEmp
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
        lblReg.Text = davEmp.Count.ToString
    End Sub
    Private Sub Ejecuta_Proceso()
        ' Each clause is a DataView prefix match on one column. For example, txtCla "A1" gives
        ' "(aCla LIKE 'A1*')". The value always ends in "*", so PreparaStr never returns NULL
        ' here.
        strFilNombre = "(aNomc LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilCla = "(aCla LIKE " & PreparaStr(EscapaLike(txtCla.Text) & "*") & ")"
        strFilDep = "(aDep LIKE " & PreparaStr(EscapaLike(txtDep.Text) & "*") & ")"
        strFilPue = "(aPue LIKE " & PreparaStr(EscapaLike(txtPue.Text) & "*") & ")"
        strFilGpo = "(aGpo LIKE " & PreparaStr(EscapaLike(txtGpo.Text) & "*") & ")"

        ' Clauses for non-empty boxes are joined with AND in the order name, classification,
        ' department, position, group. With txtNombre "JUA" and txtDep "10", the result is "(aNomc
        ' LIKE 'JUA*') AND (aDep LIKE '10*')".
        strFiltro = ""

        'Nombre
        If txtNombre.Text <> "" Then 'Si hay teclado
            If txtNombre.Text <> "" Then 'Si hay teclado
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro + " AND " + strFilNombre
            End If
        End If

        'agregó la clasificación
        If txtCla.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilCla
            Else
                strFiltro = strFiltro + " AND " + strFilCla
            End If
        End If

        'Se agrega el departamento
        If txtDep.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilDep
            Else
                strFiltro = strFiltro + " AND " + strFilDep
            End If
        End If

        'Se agrega el puesto
        If txtPue.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilPue
            Else
                strFiltro = strFiltro + " AND " + strFilPue
            End If
        End If

        'Se agrega el grupo
        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro + " AND " + strFilGpo
            End If
        End If

        ' An empty string removes all filtering. modStrFiltro keeps the same expression for other
        ' code in the class.
        davEmp.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub
    Private Sub Inactivar_campos()
        grdEmp.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False 'Alta
        tbaPrincipal.Buttons(4).Enabled = False 'Guardar
    End Sub
    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes the view, so with sorting or filtering active it picks the row
        ' as displayed.
        modClaveEmp = davEmp.Item(grdEmp.CurrentRowIndex()).Item("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdEmp, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Reloads the employees of the folio in txtCve whose aSta matches strTipNom from vwNomCdx2
    ''' into a fresh DataSet. It binds the resulting view to the grid and, when rows exist, fills in
    ''' catalog data for each one.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strEmp = "SELECT * FROM vwNomCdx2 WHERE aFolNom = @Fol AND aSta = @Sta"
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNom)
            dapEmp.SelectCommand.Parameters.AddWithValue("@Fol", PreparaParam(txtCve.Text))
            dapEmp.SelectCommand.Parameters.AddWithValue("@Sta", PreparaParam(strTipNom))
            ' A new DataSet replaces the one cleared above. davEmp is the DefaultView of its
            ' table, so edits through the view change the table rows that Cargar_Imagenes reads.
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If dasEmp IsNot Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
                grdEmp.DataSource = davEmp
                If grdEmp.CurrentRowIndex <> -1 Then
                    grdEmp.CurrentRowIndex = 0
                    grdEmp.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' This runs after the Finally, so it uses the view even when the fill failed. The
        ' connection is already closed by then, and the catalog lookups open their own
        ' connections.
        If davEmp.Count > 0 Then
            Asigna_ClaDepPue()
        End If
        lblReg.Text = davEmp.Count.ToString
    End Sub
    ''' <summary>
    ''' For each row in the view, Leer_Emp is called with the row's aCve. Whatever classification,
    ''' department and position keys and names the shared fields then hold are written back into the
    ''' row. The catalog connections are opened once for the whole loop rather than per row.
    ''' </summary>
    Private Sub Asigna_ClaDepPue()
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()
        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()
        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()
        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()
        cnnBDNomCiu.ConnectionString = modstrcnnBDNom
        cnnBDNomCiu.Open()
        For intI = 0 To davEmp.Count - 1
            Try
                ' A row whose key cannot be read is looked up with an empty key instead of being
                ' skipped.
                strClave = davEmp.Item(intI).Item("aCve").ToString
            Catch ex As Exception
                strClave = ""
            End Try
            'se hace lectura de datos del empleado
            strCveEmp = strClave
            Leer_Emp()

            'se actualiza clasificacion
            davEmp.Item(intI).Item("aCla") = strCveCla
            davEmp.Item(intI).Item("aNdaCon") = strNomCla

            'se actualiza departamento
            davEmp.Item(intI).Item("aDep") = strCveDep
            davEmp.Item(intI).Item("aNde") = strNomDep

            'se actualiza puesto
            davEmp.Item(intI).Item("aPue") = strCvePue
            davEmp.Item(intI).Item("aNpu") = strNomPue
        Next
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()
        cnnBDNomCiu.Close()
        cnnBDNomCiu.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the SQL text that the caller placed in strDatos on a freshly opened cnnBDNom and closes
    ''' it afterwards. Err.Number and Err.Description reflect the caught exception.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Like Actualiza_datos, but it uses cnnBDNom as the caller left it, so the caller must open
    ''' and close it. This lets several statements share one open connection.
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
    ''' <summary>
    ''' Runs strDatos on cnnBDNomTim, which the caller must have opened. The connection is left
    ''' open.
    ''' </summary>
    Private Sub Actualiza_datos3()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDNomTim)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' For each position up to the view's count, takes that row from the underlying table and loads
    ''' the image file named in aImg into aJpg. A row whose aImg is NULL fails CStr and is skipped
    ''' silently.
    ''' </summary>
    Private Sub Cargar_Imagenes()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        For intI = 0 To davEmp.Count - 1
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                strNomImg = CStr(dr1.Item("aImg"))
                Cargar_Imagen()
            Catch ex As Exception

            End Try
        Next
        cnnBDNom.Close()
        cnnBDNom.Dispose()
    End Sub
    Private Sub Cargar_Imagen()
        Try
            ' When the employee's image file is missing, a fixed default image is loaded instead,
            ' so every processed row gets some bytes.
            If File.Exists(modPathEmpleados + strNomImg) Then 'Si existe el archivo
                fs = New FileStream(modPathEmpleados + strNomImg, FileMode.Open, FileAccess.Read)
            Else
                fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open, FileAccess.Read)
            End If
            br = New BinaryReader(fs)
            Dim temp(CInt(fs.Length)) As Byte
            ' ReadBytes returns an array of the file's exact length, which replaces the one
            ' declared above before it is stored in the row.
            temp = br.ReadBytes(CInt(fs.Length))
            dr1("aJpg") = temp
        Catch ex As Exception

        Finally
            ' If both file opens fail, br and fs still hold values from the previous call, and the
            ' failure is swallowed.
            br.Close()
            fs.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Resets the payroll selection, search boxes and error marks to a blank state. It then checks
    ''' the folio, and loads the alternate grid format only when staCnx is "1" and the tenth
    ''' character of modVecNom is "1" (Mid is 1-based). Last, it sets the date range.
    ''' </summary>
    Private Sub Inicializar_filtros()
        chkPol.Checked = False
        chkPolRes.Checked = False
        bolExisteFolNom = False
        ' Status "0" is the default employee status passed to Exhibe_grid until a payroll header
        ' sets strTipNom.
        strTipNom = "0"
        txtCve.Text = ""
        lblDescNom.Text = ""
        txtNombre.Text = ""
        txtCla.Text = ""
        txtDep.Text = ""
        txtPue.Text = ""
        txtGpo.Text = ""
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtCla, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtGpo, "")

        Verificar_Folio()

        'bloque seguridad GDP
        If staCnx = "1" Then
            If Mid(modVecNom, 10, 1) = "1" Then
                Carga_FormatoGrid2()
            End If
        End If

        Rango_Fecha()
    End Sub
    ''' <summary>
    ''' Builds a literal for SQL or filter text. A blank input gives the bare word NULL. Otherwise
    ''' single quotes are doubled and the trimmed value is quoted, so "O'Neil" becomes "'O''Neil'".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' The parameter counterpart of PreparaStr: a blank input becomes DBNull.Value and any other
    ''' input is passed trimmed.
    ''' </summary>
    Private Function PreparaParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    Private Sub cmbNom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNom.SelectedIndexChanged
        ' bLoad suppresses the reload while the form is still loading. Afterwards, a new selection
        ' reloads the grid, rebuilds the view, reapplies the filters and rechecks the folio, in
        ' that order.
        If bLoad = False Then
            Exhibe_grid()
            carga_Vista()
            Procesa_grid()
            Verificar_Folio()
        End If
    End Sub
End Class
