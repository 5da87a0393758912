Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmNom_ConsultarIngresosYdeducciones

    Inherits System.Windows.Forms.Form

#Region " PUE "

    ''' <summary>
    ''' Looks up one position by the key in strCvePue on cnnBDNomPue, which the caller must already
    ''' have open. On a match it fills the position's name, daily salary, daily hours, salary-base
    ''' code and base amount, and sets bolExistePue. The connection stays open so that callers such
    ''' as Carga_Nombres can run many lookups over one connection.
    ''' </summary>
    Private Sub Leer_Pue()

        ' The flag is reset first, so a missing row or a failed query leaves it False. Unlike
        ' Leer_Gpo, the previous name and amounts are kept in that case.
        bolExistePue = False
        Try

            'SELECT *
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " & PreparaStr(strCvePue)
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            ' The fields are read by column position (1, 2, 3, 4 and 6), so they depend on the
            ' column order of NomPue.
            darPue = cmdPue.ExecuteReader()

            If darPue.HasRows Then

                If darPue.Read() Then

                    Try
                        ' Each field has its own Try, so a NULL or a wrongly typed value falls
                        ' back to a default without losing the other fields.
                        strNomPue = darPue.GetString(1).Trim()
                    Catch exc As Exception
                        strNomPue = ""
                    End Try

                    Try
                        decSueDia = darPue.GetDecimal(2)
                    Catch exc As Exception
                        decSueDia = 0
                    End Try

                    Try
                        decHrsDia = darPue.GetDecimal(3)
                    Catch exc As Exception
                        decHrsDia = 0
                    End Try

                    ' A failed read falls back to the text "0", not to an empty string.
                    Try
                        strBasSuePue = darPue.GetString(4)
                    Catch exc As Exception
                        strBasSuePue = "0"
                    End Try

                    Try
                        decCanBasPue = darPue.GetDecimal(6)
                    Catch exc As Exception
                        decCanBasPue = 0
                    End Try

                    ' This is set only after a row was actually read, even if some of its fields
                    ' fell back to defaults.
                    bolExistePue = True

                End If

            End If

        Catch exc As Exception
            ' Any query error is shown to the user and is not raised to the caller, so callers
            ' must check bolExistePue.
            MessageBox.Show(exc.Message)
        Finally
            ' Only the command and the reader are released here; the shared connection is left
            ' open for the caller.
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try

    End Sub

#End Region

#Region " GPO "

    ''' <summary>
    ''' Looks up a group name by strCveGpo on the caller's open cnnBDNomGpo. The name is cleared
    ''' before the query, so a missing group yields an empty name and bolExisteGpo False.
    ''' </summary>
    Private Sub Leer_Gpo()

        strNomGpo = ""
        bolExisteGpo = False
        Try

            'SELECT *
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = " & PreparaStr(strCveGpo)
            cmdGpo = New SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader()

            If darGpo.HasRows Then

                If darGpo.Read() Then

                    Try
                        strNomGpo = darGpo.GetString(1).Trim()
                    Catch exc As Exception
                        strNomGpo = ""
                    End Try

                    bolExisteGpo = True

                End If

            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
        End Try

    End Sub

#End Region

#Region " CLA "

    ''' <summary>
    ''' Same pattern as Leer_Gpo, applied to the classification table: it fills strNomCla and
    ''' bolExisteClaCon from strCveCla on cnnBDNomClaCon.
    ''' </summary>
    Private Sub Leer_ClaCon()

        strNomCla = ""
        bolExisteClaCon = False
        Try

            'SELECT *
            strClaCon = "SELECT * FROM NomCla WHERE NomCla_Cve = " & PreparaStr(strCveCla)
            cmdClaCon = New SqlCommand(strClaCon, cnnBDNomClaCon)
            dapClaCon.SelectCommand = New SqlCommand(strClaCon, cnnBDNomClaCon)
            darClaCon = cmdClaCon.ExecuteReader()

            If darClaCon.HasRows Then

                If darClaCon.Read() Then

                    Try
                        strNomCla = darClaCon.GetString(1).Trim()
                    Catch exc As Exception
                        strNomCla = ""
                    End Try

                    bolExisteClaCon = True

                End If

            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdClaCon.Dispose()
            dapClaCon.Dispose()
            darClaCon.Close()
        End Try

    End Sub

#End Region

#Region " Procesos datagrid "

    ''' <summary>
    ''' Rebuilds the grid's row filter from the filter boxes and check boxes, then rebinds the grid
    ''' and shows the filtered row count.
    ''' </summary>
    Private Sub Procesa_grid()

        ' This runs first because it resets strFiltro; the conditions below only append to the
        ' filter it builds.
        Ejecuta_Proceso()
        If modTipRep = "1" Then
            strFilCla = "(aCla LIKE " & PreparaStr(EscapaLike(txtCla.Text) & "*") & ")"
            ' Report type "1" adds a condition that keeps only rows whose aStaBaj is "0".
            strFiltro = IIf(strFiltro = "", "", strFiltro & " AND ") & "(aStaBaj = " & PreparaStr(0) & ")"
        End If
        ' The AND-or-nothing join keeps the filter valid whether or not earlier conditions exist.
        ' For example, an empty filter becomes just "(aTipReg = '02')".
        If chkImpEdo.Checked Then
            strFilReg = "(aTipReg = " & PreparaStr("02") & ")"
            strFiltro = IIf(strFiltro = "", "", strFiltro & " AND ") & strFilReg
        End If

        ' The filter is also copied to modStrFiltro so that other code can reuse the same
        ' selection.
        davEmp.RowFilter = strFiltro
        modStrFiltro = strFiltro
        grdEmp.DataSource = davEmp
        ' A CurrentRowIndex of -1 means the view is empty, so no row is selected in that case.
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
        lblReg.Text = davEmp.Count.ToString

    End Sub

    ''' <summary>
    ''' Builds strFiltro as a DataView filter expression, joining one prefix-match condition for
    ''' each non-empty filter box with AND.
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        ' The appended "*" turns each LIKE into a starts-with match. For example, txtCla "A1"
        ' gives "(aCla LIKE 'A1*')".
        strFilNombre = "(aNomc LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilCla = "(aCla LIKE " & PreparaStr(EscapaLike(txtCla.Text) & "*") & ")"
        strFilDep = "(aDep LIKE " & PreparaStr(EscapaLike(txtDep.Text) & "*") & ")"
        strFilPue = "(aPue LIKE " & PreparaStr(EscapaLike(txtPue.Text) & "*") & ")"
        strFilGpo = "(aGpo LIKE " & PreparaStr(EscapaLike(txtGpo.Text) & "*") & ")"
        ' This condition is added only when chkSolIng is checked, and it keeps rows whose
        ' aIngNetBim is above zero.
        strFilSolo = "(aIngNetBim > " & PreparaStr(0) & ")"

        ' Starting from empty lets each block below decide whether it needs a leading " AND ".
        strFiltro = ""

        If txtNombre.Text <> "" Then
            If txtNombre.Text <> "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If

        If txtCla.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilCla
            Else
                strFiltro = strFiltro & " AND " & strFilCla
            End If
        End If

        If txtDep.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilDep
            Else
                strFiltro = strFiltro & " AND " & strFilDep
            End If
        End If

        If txtPue.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilPue
            Else
                strFiltro = strFiltro & " AND " & strFilPue
            End If
        End If

        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If

        If chkSolIng.Checked Then
            If strFiltro = "" Then
                strFiltro = strFilSolo
            Else
                strFiltro = strFiltro & " AND " & strFilSolo
            End If
        End If

    End Sub

    ''' <summary>
    ''' Locks the grid and the toolbar buttons at positions 2 and 4.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdEmp.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    ''' <summary>
    ''' The grid is bound to davEmp, so its current index is a position in the sorted and filtered
    ''' view. The key is therefore read through the view, not from the table.
    ''' </summary>
    Private Sub Asigna_campos()
        modClaveEmp = davEmp.Item(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub

    ''' <summary>
    ''' Chr(13) breaks each tooltip into separate lines.
    ''' </summary>
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(Me.grdEmp, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
        ToolTip1.SetToolTip(Me.picInfo, _
        "1. CALCULO DE SALARIO INTEGRADO DIARIO (Empleados activos)" & Chr(13) & _
                "Salario integrado = Sueldo diario + Sueldo variable + (Aguinaldo + Prima vacacional) / 365)" & Chr(13) & Chr(13) & _
        "2. CALCULO DE SALARIO INTEGRADO DIARIO (Empleados activos)" & Chr(13) & _
                "Factor integración = 1 + Dias aguinaldo/365 + ((Dias vacaciones/365) * Prima vacacional) + Dias gratificación/365" & Chr(13) & _
                "Salario integrado = Sueldo diario * factor integración + Suedo variable")
    End Sub

    ''' <summary>
    ''' Loads every row of vwEmpNomAcum into a new dataset, binds its default view to the grid and
    ''' shows the row count.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            'COMMANDO SELECT
            strEmp = "SELECT * FROM vwEmpNomAcum "
            'SE PUEDE ORGANIZAR EN VARIOS RENGLONES.
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNom)

            ' A new dataset replaces the one cleared above, so davEmp and datEmp both point to the
            ' fresh table.
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")

            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                ' The grid shows the table's default view, so later RowFilter changes in
                ' Procesa_grid act on this same view.
                davEmp = dasEmp.Tables("tabEmp").DefaultView
                grdEmp.DataSource = davEmp
                If grdEmp.CurrentRowIndex <> -1 Then
                    grdEmp.CurrentRowIndex = 0
                    grdEmp.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter and the connection are released after each load; the bound view keeps
            ' the rows it already filled.
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

        lblReg.Text = davEmp.Count.ToString

    End Sub

    ''' <summary>
    ''' Fills davAcu from the query in strAcu on cnnBDAcu, so the caller must set both first.
    ''' </summary>
    Private Sub Cargar_Acumulados()
        'SELECT para cargar dataset
        Try
            ' SqlDataAdapter.Fill opens a closed connection itself and closes it afterwards.
            dapAcu.SelectCommand = New SqlCommand(strAcu, cnnBDAcu)

            dasAcu = New DataSet
            dapAcu.Fill(dasAcu, "tblAcu")
            datAcu = dasAcu.Tables("tblAcu")

            If Not dasAcu Is Nothing Then
                davAcu = New DataView
                davAcu = dasAcu.Tables("tblAcu").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAcu.Dispose()
            dasAcu.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Runs the statement in strDatos as a non-query on a freshly opened connection. The caller
    ''' builds the statement first.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            ' Inside a Catch, VB's Err object holds the caught exception, so its number and
            ' description are shown to the user.
            MessageBox.Show("Error al actualizar datos:" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Walks every row visible in davEmp and stores that employee's image bytes in the row's aJpg
    ''' column.
    ''' </summary>
    Private Sub Cargar_Imagenes()

        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        ' A failure for one row, for example a NULL aImg, skips that row only.
        For intI = 0 To davEmp.Count - 1
            Try
                dr1 = davEmp.Item(intI).Row
                ' dr1 and strNomImg are shared fields that Cargar_Imagen reads, so they must be
                ' set before each call.
                strNomImg = dr1("aImg")
                Cargar_Imagen()

            Catch exc As Exception

            End Try
        Next
        cnnBDNom.Close()
        cnnBDNom.Dispose()

    End Sub

    ''' <summary>
    ''' Reads the whole image file named by strNomImg, under modPathEmpleados, into the current row
    ''' dr1.
    ''' </summary>
    Private Sub Cargar_Imagen()

        Try
            ' If no file exists for the employee, a fixed default image path is read instead, so
            ' each processed row gets some picture.
            If File.Exists(modPathEmpleados & strNomImg) Then
                fs = New FileStream(modPathEmpleados & strNomImg, FileMode.Open, FileAccess.Read)
            Else
                fs = New FileStream("C:\CumbreDocs\Imag\cumbre1x.png", FileMode.Open, FileAccess.Read)
            End If
            br = New BinaryReader(fs)
            Dim arrbyImg(fs.Length) As Byte
            arrbyImg = br.ReadBytes(Convert.ToInt32(fs.Length))
            ' The full file contents are stored as a byte array in aJpg; any read error leaves the
            ' column unchanged.
            dr1("aJpg") = arrbyImg
        Catch exc As Exception
        Finally
            br.Close()
            fs.Close()
        End Try

    End Sub

#End Region

#Region " Progress bar "

    ''' <summary>
    ''' Resets the filter boxes and their error marks, then fits the date pickers to the working
    ''' year in modAno.
    ''' </summary>
    Private Sub Inicializar_filtros()

        bolExisteFolNom = False
        txtNombre.Text = ""
        txtCla.Text = ""
        txtDep.Text = ""
        txtPue.Text = ""
        txtGpo.Text = ""
        ErrorProv.SetError(txtCla, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtGpo, "")

        Verificar_Folio()


        ' The start and end pickers are limited to the working year. The modification date may
        ' extend to the end of the next year, so the sixth bimester's first-of-January date stays
        ' in range.
        dtpFechaIni.MinDate = New Date(modAno, 1, 1)
        dtpFechaFin.MaxDate = New Date(modAno, 12, 31)
        dtpFecMod.MinDate = New Date(modAno, 1, 1)
        dtpFecMod.MaxDate = New Date(CInt(modAno) + 1, 12, 31)

        dtpFechaIni.Value = DateSerial(modAno, 1, 1)
        ' In the current year the end dates stop at today; in any other year they go to the year's
        ' last day.
        If modAno <> Today.Year.ToString Then
            dtpFechaFin.Value = DateSerial(modAno, 12, 31)
            dtpFecMod.Value = DateSerial(modAno, 12, 31)
        Else
            dtpFechaFin.Value = Today.Date
            dtpFecMod.Value = Today.Date
        End If

        ' The dates are kept as eight-digit year-month-day strings.
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

    End Sub

    ''' <summary>
    ''' Quotes a value for inline SQL or DataView filters. Single quotes are doubled and the value
    ''' is trimmed, so "O'Neil " becomes "'O''Neil'". Blank or whitespace-only input returns an
    ''' unquoted NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim() & "'"

    End Function

    ''' <summary>
    ''' These three handlers keep the report options mutually exclusive. Unchecking one triggers the
    ''' others' handlers with Checked False, so the changes do not cascade.
    ''' </summary>
    Private Sub chkRepCom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRepCom.CheckedChanged
        If chkRepCom.Checked Then
            chkRepImg.Checked = False
            chkRepCla.Checked = False
        End If
    End Sub

    Private Sub chkRepImg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRepImg.CheckedChanged
        If chkRepImg.Checked Then
            chkRepCom.Checked = False
            chkRepCla.Checked = False
        End If
    End Sub

    Private Sub chkRepCla_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRepCla.CheckedChanged
        If chkRepCla.Checked Then
            chkRepImg.Checked = False
            chkRepCom.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Requires intMax to be set first; Carga_Nombres sets it to the row count and calls
    ''' PerformStep once per row.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0 'Primer valor de la barra, 0%
        PBar1.Maximum = intMax 'Último valor de la barra
        PBar1.Value = 0 'Limpia el indicador
        PBar1.Step = 1 'Incremento del indicador en 1 unidad por cada iteración
    End Sub

#End Region

    ''' <summary>
    ''' The modification date can be edited only while chkBim is checked; either way it is checked
    ''' again against the last recorded movement.
    ''' </summary>
    Private Sub chkBim_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBim.CheckedChanged
        If chkBim.Checked = True Then dtpFecMod.Enabled = True Else dtpFecMod.Enabled = False
        Verifica_UltFec()
    End Sub

    ''' <summary>
    ''' Maps each bimester to the first day of the month after it: index 0 (January–February) gives
    ''' March 1, and index 5 gives January 1 of the next year.
    ''' </summary>
    Private Sub cmbBim_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBim.SelectedIndexChanged
        dtpFecMod.Enabled = False
        Select Case cmbBim.SelectedIndex
            Case 0
                dtpFecMod.Value = DateSerial(modAno, 3, 1)
            Case 1
                dtpFecMod.Value = DateSerial(modAno, 5, 1)
            Case 2
                dtpFecMod.Value = DateSerial(modAno, 7, 1)
            Case 3
                dtpFecMod.Value = DateSerial(modAno, 9, 1)
            Case 4
                dtpFecMod.Value = DateSerial(modAno, 11, 1)
            Case 5
                dtpFecMod.Value = DateSerial(CInt(modAno) + 1, 1, 1)
        End Select
        Verifica_UltFec()
    End Sub

    ''' <summary>
    ''' Compares the modification date with datUltFec, which Leer_UltimaFec must already have
    ''' loaded. A date on or before it sets bolUltFec and shows an error mark.
    ''' </summary>
    Private Sub Verifica_UltFec()
        If dtpFecMod.Value.Date <= datUltFec.Date Then
            Beep()
            If chkBim.Checked Then
                ' The extra warning that the integrated salary change will not be recorded appears
                ' only when chkBim is checked.
                ErrorProv.SetError(dtpFecMod, "Ya existen registros con fecha igual o mayor. " & Chr(13) & _
                        "No registrará la modificación de salario integrado.")
            Else
                ErrorProv.SetError(dtpFecMod, "Ya existen registros con fecha igual o mayor. ")
            End If
            bolUltFec = True
        Else
            ErrorProv.SetError(dtpFecMod, "")
            bolUltFec = False
        End If
    End Sub

    ''' <summary>
    ''' Loads the latest movement date of status "2" into datUltFec, defaulting to today.
    ''' </summary>
    Private Sub Leer_UltimaFec()
        datUltFec = Today.Date
        strFechaG = Format(dtpFecMod.Value.Date, "yyyyMMdd")
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom 'strConn
            cnnBDNom.Open()
            'SELECT
            strNom = "SELECT Max(NomAbm_FecMov) FROM NomAbm WHERE NomAbm_Sta = " & PreparaStr("2")
            cmdNom = New SqlCommand(strNom, cnnBDNom)
            Try
                ' MAX over no rows returns DBNull, whose conversion throws; that case also falls
                ' back to today.
                datUltFec = cmdNom.ExecuteScalar()
            Catch exc As Exception
                datUltFec = Today
            End Try

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reads column 28 of IMSS record "0001" into mdecToEm. If no row exists the previous value is
    ''' kept, and a NULL gives 0.
    ''' </summary>
    Private Sub Leer_PorcImss()

        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom 'strConn
            cnnBDNom.Open()
            'SELECT
            strIms = "SELECT * FROM NomIms WHERE NomIms_Cve = " & PreparaStr("0001")
            cmdIms = New SqlCommand(strIms, cnnBDNom)
            dapIms.SelectCommand = New SqlCommand(strIms, cnnBDNom)
            darIms = cmdIms.ExecuteReader()

            If darIms.HasRows Then
                If darIms.Read() Then
                    Try
                        mdecToEm = darIms.GetDecimal(28)
                    Catch exc As Exception
                        mdecToEm = 0
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdIms.Dispose()
            dapIms.Dispose()
            darIms.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub

    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        Beep()
        strPsw = InputBox("Para uso exclusivo de Cumbre...", "Clave de acceso...")
        ' The entered text must match a value computed from the current date; anything else shows
        ' an error and exits before any data changes.
        If strPsw <> (CInt(Now.Year) + CInt(Now.Month) + CInt(Now.Day) + 1991).ToString Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        '-------------------------------------

        Respuesta = MessageBox.Show("Este proceso copia importe de conceptos 08 y 28 a Exento. " & Chr(13) & _
                                    "Confirmar...", "Proceso...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        ' The confirmation defaults to No, so an accidental Enter does not start the update.
        If Respuesta = MsgBoxResult.Yes Then
            cnnBDNom2.ConnectionString = modstrcnnBDNom 'strConn
            cnnBDNom2.Open()
            Leer_Conceptos()
            ' Rows are read from the table by the view's index, which lines up only because
            ' Leer_Conceptos leaves the default view unsorted and unfiltered.
            For intI = 0 To davCon2.Count - 1
                Try
                    dr1 = dasCon2.Tables("tabCon2").Rows(intI)
                    strClave = dr1.Item("aCon")
                    Try
                        decImp = CDec(dr1.Item("aExt"))
                    Catch exc As Exception
                        decImp = 0
                    End Try
                    ' The WHERE clause matches only on the concept key. Each concept's aExt is
                    ' therefore written to every NomNom row with that key, and a later row with
                    ' the same key overwrites an earlier one.
                    strEmp = "UPDATE NomNom SET NomNom_Exe = " & PreparaStr(CStr(decImp)) & " WHERE NomNom_Con = " & PreparaStr(strClave)
                    dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDNom2)
                    strDatos = strEmp
                    '-------------------------------------
                    'MODIFICAR PROCEDIMIENTO.
                    Actualiza_datos2()
                    '--------------------------------------
                Catch exc As Exception
                End Try
            Next
            ' Per-row failures are ignored, so the closing message appears even if some updates
            ' did not run.
            cnnBDNom2.Close()
            cnnBDNom2.Dispose()
            Beep()
            MessageBox.Show("Fin de proceso...", "Fin de proceso...", MessageBoxButtons.OK)
        End If

    End Sub

    ''' <summary>
    ''' Loads every type "0" row of vwNom for positions 08 and 28 into dasCon2 and davCon2, for
    ''' PicLogo_Click to loop over.
    ''' </summary>
    Private Sub Leer_Conceptos()

        Try

            ' Clearing the old dataset first means a failed reload leaves no rows from a previous
            ' run.
            If Not dasCon2 Is Nothing Then dasCon2.Clear()

            cnnBDNomCon2.ConnectionString = modstrcnnBDNom
            cnnBDNomCon2.Open()
            'SELECT COMPLETO.
            strCon2 = "SELECT * FROM vwNom WHERE aTip = " & PreparaStr("0") _
                    & " AND (aPos = " & PreparaStr("08") _
                    & " OR aPos = " & PreparaStr("28") _
                    & ")"
            'SE PUEDE ORGANIZAR EN VARIOS RENGLONES.
            dapCon2.SelectCommand = New SqlCommand(strCon2, cnnBDNomCon2)

            dasCon2 = New DataSet
            dapCon2.Fill(dasCon2, "tabCon2")
            datCon2 = dasCon2.Tables("tabCon2")

            If Not dasCon2 Is Nothing Then
                davCon2 = New DataView
                davCon2 = dasCon2.Tables("tabCon2").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCon2.Dispose()
            dasCon2.Dispose()
            cnnBDNomCon2.Close()
            cnnBDNomCon2.Dispose()
        End Try

    End Sub

End Class
