' Drives a payroll accumulation query screen: it loads employee, department, movement and
' accumulation data from SQL Server into DataSets and binds their default views to grids. The
' filter text boxes and the cmbTipo status combo are turned into a row-filter string in strFiltro,
' while Exhibe_grid3 and Calcular_Abm build SQL text directly from the same controls. The loaders
' share one pattern: set a SQL string field, point an adapter's SelectCommand at a connection,
' fill a new DataSet, keep its table and DefaultView in form-level fields, and show any exception
' in a message box. Inicializar_filtros resets the controls and fits the date range to the year in
' modAno, and Calcular_Abm later reads those dates.
Partial Public Class frmNom_ConsultarAcumulados
    Inherits System.Windows.Forms.Form

    'Objetos acumulados
    'Objetos del grid empleados
    'Objetos del grid empleados 3
    'Objetos de Altas, Bajas y Modificaciones
    'Objetos de Departamentos

#Region " Windows Form Designer generated code "

#End Region

#Region " Ejecuta_Proceso "

    ''' <summary>
    ''' Builds one starts-with clause per text box, in LIKE syntax where '*' is the trailing
    ''' wildcard. It then joins, in a fixed order, only the clauses whose box has text, with AND,
    ''' into strFiltro. For example, text in txtCla and txtPue only gives "(aCla LIKE '…*') AND
    ''' (aPue LIKE '…*')".
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFilNombre = "(aNomc LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilCla = "(aCla LIKE " & PreparaStr(EscapaLike(txtCla.Text) & "*") & ")"
        strFilDep = "(aDep LIKE " & PreparaStr(EscapaLike(txtDep.Text) & "*") & ")"
        strFilPue = "(aPue LIKE " & PreparaStr(EscapaLike(txtPue.Text) & "*") & ")"
        strFilGpo = "(aGpo LIKE " & PreparaStr(EscapaLike(txtGpo.Text) & "*") & ")"
        strFilEmp = "(aCve LIKE " & PreparaStr(EscapaLike(txtEmp.Text) & "*") & ")"

        ' The combo's index itself is the status value compared with aStaBaj, so index 1 yields
        ' (aStaBaj = '1'). Index 0 still yields '0', because PreparaStr returns NULL only for
        ' blank text.
        strFilTipo = "(aStaBaj = " & PreparaStr(cmbTipo.SelectedIndex.ToString) & ")"

        ' Reset before every build so clauses from an earlier run never carry over; an empty
        ' result means no box had text.
        strFiltro = ""

        If txtNombre.Text <> "" Then
            If txtNombre.Text <> "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If

        If txtCla.Text <> "" Then
            ' The first clause added starts the string and each later one is appended after " AND
            ' ", so no leading AND appears.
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

        If txtEmp.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilEmp
            Else
                strFiltro = strFiltro & " AND " & strFilEmp
            End If
        End If

        ' The status clause is added only when txtCve has text and the combo is not at index 2.
        If txtCve.Text <> "" Then
            If cmbTipo.SelectedIndex <> 2 Then 'No tomamos en cuenta el tipo para el acumulado final
                If strFiltro = "" Then
                    strFiltro = strFilTipo
                Else
                    strFiltro = strFiltro & " AND " & strFilTipo
                End If
            End If
        End If

    End Sub

#End Region

#Region " Inactivar_campos "

    ''' <summary>
    ''' Disables the employee grid and two toolbar buttons, leaving the rest of the toolbar as it
    ''' is.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdEmp.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False 'estado del boton insertar
        tbaPrincipal.Buttons(4).Enabled = False 'estado del boton modificar
    End Sub

#End Region

#Region " Asigna_campos "

    Private Sub Asigna_campos()
        ' Reads the key from davEmp at the grid's current row; the indexes line up because
        ' Exhibe_grid binds the grid to this same view.
        modClaveEmp = davEmp.Item(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub

#End Region

#Region " Tool_tips "

    Private Sub Tool_tips()
        'TIPS
        ToolTip1.SetToolTip(grdEmp, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

#End Region

#Region " Exhibe_grid "

    ''' <summary>
    ''' Reloads the whole vwEmpNomAcum view into dasEmp, binds its DefaultView to grdEmp and shows
    ''' the view's row count in lblReg.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try
            dasEmp.Clear()

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT * FROM vwEmpNomAcum "


            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)

            dasEmp = New DataSet()
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")

            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
                grdEmp.DataSource = davEmp

                ' CurrentRowIndex is -1 when the bound view has no rows, so the first row is
                ' selected only when one exists, and intCri records that position.
                If grdEmp.CurrentRowIndex <> -1 Then
                    grdEmp.CurrentRowIndex = 0
                    grdEmp.Select(0)
                    intCri = grdEmp.CurrentRowIndex
                End If
            End If
        Catch er As Exception
            MessageBox.Show(er.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success and on failure alike and closes the connection opened above; the
            ' filled table stays reachable through davEmp and datEmp.
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        lblReg.Text = davEmp.Count.ToString

    End Sub

    ''' <summary>
    ''' Lists one row per employee with payroll records by grouping the NomNom–NomEmp join on the
    ''' employee columns. aNom and aTot are constant columns, '-' and 0.00, set in the query rather
    ''' than computed.
    ''' </summary>
    Private Sub Exhibe_grid3()

        Try
            dasEmp3.Clear()

            cnnBDNomEmp3.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp3.Open()

            ' Indexes other than 2 add a HAVING clause that matches NomEmp_StaBaj to the index as
            ' text; for example, index 0 keeps status '0'. Index 2 keeps every status.
            If cmbTipo.SelectedIndex <> 2 Then 'No tomamos en cuenta el tipo para el acumulado final 
                strEmp3 = "SELECT TOP (100) PERCENT NomNom.NomNom_Emp AS aEmp, NomEmp.NomEmp_Nom AS aNomEmp, NomEmp.NomEmp_ApePat AS aApePat, " & _
                          "NomEmp.NomEmp_ApeMat AS aApeMat, '-' AS aNom, 0.00 AS aTot, NomEmp.NomEmp_StaBaj AS aStaBaj " & _
                          "FROM NomNom INNER JOIN NomEmp ON NomNom.NomNom_Emp = NomEmp.NomEmp_Cve GROUP BY NomNom.NomNom_Emp, NomEmp.NomEmp_Nom, " & _
                          "NomEmp.NomEmp_ApePat, NomEmp.NomEmp_ApeMat, NomEmp.NomEmp_StaBaj HAVING NomEmp.NomEmp_StaBaj = " & PreparaStr(cmbTipo.SelectedIndex.ToString) & "ORDER BY aEmp"

            Else
                strEmp3 = "SELECT TOP (100) PERCENT NomNom.NomNom_Emp AS aEmp, NomEmp.NomEmp_Nom AS aNomEmp, NomEmp.NomEmp_ApePat AS aApePat, " & _
                          "NomEmp.NomEmp_ApeMat AS aApeMat, '-' AS aNom, 0.00 AS aTot, NomEmp.NomEmp_StaBaj AS aStaBaj " & _
                          "FROM NomNom INNER JOIN NomEmp ON NomNom.NomNom_Emp = NomEmp.NomEmp_Cve GROUP BY NomNom.NomNom_Emp, NomEmp.NomEmp_Nom, " & _
                          "NomEmp.NomEmp_ApePat, NomEmp.NomEmp_ApeMat, NomEmp.NomEmp_StaBaj ORDER BY aEmp"
            End If

            dapEmp3.SelectCommand = New SqlClient.SqlCommand(strEmp3, cnnBDNomEmp3)

            dasEmp3 = New DataSet()
            dapEmp3.Fill(dasEmp3, "tabEmp3")
            datEmp3 = dasEmp3.Tables("tabEmp3")

            If Not dasEmp3 Is Nothing Then
                davEmp3 = New DataView
                davEmp3 = dasEmp3.Tables("tabEmp3").DefaultView
                grdEmp3.DataSource = davEmp3

            End If

        Catch er As Exception
            MessageBox.Show(er.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp3.Dispose()
            dasEmp3.Dispose()
            cnnBDNomEmp3.Close()
            cnnBDNomEmp3.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads vwDep into datDep and davDep only; no grid is bound here.
    ''' </summary>
    Private Sub Cargar_Dep()

        Try
            dasDep.Clear()

            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            strDep = "SELECT * FROM vwDep "

            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            dasDep = New DataSet()
            dapDep.Fill(dasDep, "tabDep")
            datDep = dasDep.Tables("tabDep")

            If Not dasDep Is Nothing Then
                davDep = New DataView
                davDep = dasDep.Tables("tabDep").DefaultView
            End If
        Catch er As Exception
            MessageBox.Show(er.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDep.Dispose()
            dasDep.Dispose()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
        End Try

    End Sub

#End Region

#Region " Cargar_Acumulados "

    ''' <summary>
    ''' Expects the caller to prepare strAcu and cnnBDAcu. No Open is done here: a DataAdapter opens
    ''' a closed connection for Fill and closes it again, and it leaves an already open connection
    ''' open.
    ''' </summary>
    Private Sub Cargar_Acumulados()
        Try

            dapAcu.SelectCommand = New SqlClient.SqlCommand(strAcu, cnnBDAcu)
            dasAcu = New DataSet()
            dapAcu.Fill(dasAcu, "tblAcu")
            datAcu = dasAcu.Tables("tblAcu")

            If Not dasAcu Is Nothing Then
                davAcu = New DataView
                davAcu = dasAcu.Tables("tblAcu").DefaultView
            End If

        Catch er As Exception
            MessageBox.Show(er.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAcu.Dispose()
            dasAcu.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs the statement in strDatos without returning rows, so strDatos must be assigned first.
    ''' The error text comes from the Err object, which a Catch block fills from the caught
    ''' exception.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()

        Catch er As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' For each employee row, reads the file name in aImg and has Cargar_Imagen store that file's
    ''' bytes in the row's aJpg column through the shared dr1 and strNomImg fields. A failure on one
    ''' row is swallowed, so the loop goes on to the next row.
    ''' </summary>
    Private Sub Cargar_Imagenes()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()

        For intI = 0 To davEmp.Count - 1
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                strNomImg = dr1.Item("aImg")
                Cargar_Imagen()
            Catch er As Exception

            End Try
        Next
        cnnBDNom.Close()
        cnnBDNom.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the image named by strNomImg from modPathEmpleados, or a fixed default image when that
    ''' file does not exist, and writes the whole content as a byte array into dr1's aJpg column.
    ''' Any error leaves aJpg unchanged. FileShare.ReadWrite lets the file open even while another
    ''' process holds it for writing.
    ''' </summary>
    Private Sub Cargar_Imagen()

        Try
            If System.IO.File.Exists(modPathEmpleados & strNomImg) = True Then
                fs = New System.IO.FileStream(modPathEmpleados & strNomImg, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
            Else
                fs = New System.IO.FileStream("C:\SierraDocs\Imag\sierra1x.png", System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
            End If
            br = New System.IO.BinaryReader(fs)

            Dim imgData As Byte()
            ReDim imgData(fs.Length)

            ' Reading the full length takes the whole file; the Int32 conversion throws for files
            ' of 2 GB or more, which the Catch absorbs.
            imgData = br.ReadBytes(Convert.ToInt32(fs.Length))
            dr1.Item("aJpg") = imgData

        Catch ex As Exception

        Finally
            br.Close()
            fs.Close()

        End Try
    End Sub

#End Region

#Region " Inicializar_filtros "

    ''' <summary>
    ''' Returns every filter to its starting state: status combos at index 0, text boxes empty,
    ''' error marks cleared and report flags reset. Verificar_Folio then runs, and the date pickers
    ''' are fitted to the year in modAno.
    ''' </summary>
    Private Sub Inicializar_filtros()
        cmbTipo.SelectedIndex = 0
        cmbTip.SelectedIndex = 0
        txtCve.Text = ""
        GroupBox2.Visible = False
        chkRepDet.Checked = False

        modRep = "0"
        bolExisteFolNom = False
        txtNombre.Text = ""
        txtCla.Text = ""
        txtDep.Text = ""
        txtPue.Text = ""
        txtGpo.Text = ""
        txtEmp.Text = ""

        ErrorProv.SetError(txtCla, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtGpo, "")

        Verificar_Folio()

        'fecha
        dtpFechaIni.MinDate = New Date(modAno, 1, 1)
        ' Bounds are set before the values so that the values assigned below fall inside the
        ' allowed range instead of throwing.
        dtpFechaFin.MaxDate = New Date(modAno, 12, 31)

        dtpFechaIni.Value = DateSerial(modAno, 1, 1)

        ' For the current year the end date is today, so the range never reaches into the future;
        ' for any other year it runs to the year's last day.
        If modAno <> Today.Year.ToString Then
            dtpFechaFin.Value = DateSerial(modAno, 12, 31)
        Else
            dtpFechaFin.Value = Date.Today.Date
        End If

        ' Kept as eight-digit yyyyMMdd text; Calcular_Abm rebuilds them from the pickers before it
        ' compares aFecMov.
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

    End Sub

#End Region

#Region " PreparaStr "

    ''' <summary>
    ''' Turns a value into a quoted SQL literal. Blank or whitespace-only input becomes the bare
    ''' word NULL; otherwise single quotes are doubled, and the result is trimmed and wrapped in
    ''' quotes. Example: " O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

#End Region

#Region " Checkboxs "

    ''' <summary>
    ''' The three report checkboxes act as a mutually exclusive set: checking one clears the other
    ''' two. Clearing them raises their handlers again, but those act only on a checked state, so
    ''' the chain stops there.
    ''' </summary>
    Private Sub chkRepCom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepCom.CheckedChanged
        If chkRepCom.Checked = True Then
            chkRepImg.Checked = False
            chkRepCla.Checked = False
        End If
    End Sub

    Private Sub chkRepImg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepImg.CheckedChanged
        If chkRepImg.Checked = True Then
            chkRepCom.Checked = False
            chkRepCla.Checked = False
        End If
    End Sub

    Private Sub chkRepCla_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepCla.CheckedChanged
        If chkRepCla.Checked = True Then
            chkRepImg.Checked = False
            chkRepCom.Checked = False
        End If
    End Sub

#End Region

#Region " Parametros_ProgressBar "

    ''' <summary>
    ''' intMax must hold the number of steps before this runs; each step then advances the bar by
    ''' one from zero.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

#End Region

#Region " Calcular_Abm "

    ''' <summary>
    ''' Counts movements in the chosen date range for the three aSta codes 0, 1 and 2 in vwAbm, as
    ''' labeled below, and stores the counts in modAltEmp, modBajEmp and modModEmp. When txtDep has
    ''' text, each count is limited to that department by exact match.
    ''' </summary>
    Private Sub Calcular_Abm()

        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        ' Both ends are inclusive, so a movement dated on the end day is counted.
        strFilFecha = "(aFecMov >= " & PreparaStr(strFec1) & " AND aFecMov <= " & PreparaStr(strFec2) & ")"

        'Altas
        cnnBDAbm.ConnectionString = modstrcnnBDNom
        ' Opened once here and shared by the three Calcula_Abm calls, which do not open it
        ' themselves; it is closed after the third count.
        cnnBDAbm.Open()
        If txtDep.Text = "" Then
            ' PreparaStr(0) turns the integer 0 into the literal '0', because only blank text
            ' becomes NULL.
            strAbm = "SELECT * FROM vwAbm WHERE aSta = " & PreparaStr(0) & " AND " & strFilFecha
        Else
            strAbm = "SELECT * FROM vwAbm WHERE aSta = " & PreparaStr(0) & " AND aDep = " & PreparaStr(txtDep.Text) & " AND " & strFilFecha
        End If
        Calcula_Abm()
        modAltEmp = davAbm.Count

        'Bajas
        If txtDep.Text = "" Then
            strAbm = "SELECT * FROM vwAbm WHERE aSta = " & PreparaStr(1) & " AND " & strFilFecha
        Else
            strAbm = "SELECT * FROM vwAbm WHERE aSta = " & PreparaStr(1) & " AND aDep = " & PreparaStr(txtDep.Text) & " AND " & strFilFecha
        End If
        Calcula_Abm()
        modBajEmp = davAbm.Count

        'Modificaciones
        If txtDep.Text = "" Then
            strAbm = "SELECT * FROM vwAbm WHERE aSta = " & PreparaStr(2) & " AND " & strFilFecha
        Else
            strAbm = "SELECT * FROM vwAbm WHERE aSta = " & PreparaStr(2) & " AND aDep = " & PreparaStr(txtDep.Text) & " AND " & strFilFecha
        End If
        Calcula_Abm()
        modModEmp = davAbm.Count

        cnnBDAbm.Close()
        cnnBDAbm.Dispose()

    End Sub

    ''' <summary>
    ''' Runs strAbm on cnnBDAbm and replaces davAbm with the new result. If the query fails, the
    ''' error is shown and davAbm keeps the view from the previous call, so the caller's Count reads
    ''' that earlier result.
    ''' </summary>
    Private Sub Calcula_Abm()
        Try
            dapAbm.SelectCommand = New SqlClient.SqlCommand(strAbm, cnnBDAbm)
            dasAbm = New DataSet()
            dapAbm.Fill(dasAbm, "tabAbm")
            datAbm = dasAbm.Tables("tabAbm")

            If Not dasAbm Is Nothing Then
                davAbm = New DataView
                davAbm = dasAbm.Tables("tabAbm").DefaultView
            End If

        Catch er As Exception
            MessageBox.Show(er.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAbm.Dispose()
            dasAbm.Dispose()
        End Try

    End Sub

#End Region

End Class
