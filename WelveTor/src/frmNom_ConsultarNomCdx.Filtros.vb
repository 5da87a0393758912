' Builds the employee list for a payroll folio and lets the user filter it. Exhibe_grid loads the
' view rows for the folio in txtCve and the status chosen in cmbNom. Asigna_ClaDepPue then
' overwrites each row's class, department and position through Leer_Emp. Ejecuta_Proceso turns the
' filter text boxes into a RowFilter on the same view. The two are linked: the aCla, aDep and aPue
' filters match the values written by Asigna_ClaDepPue. Leer_Nom and Leer_Tim look up single
' records and report them through shared fields such as bolExisteFolNom, bolExisteTim, strUuid and
' modFec.
Partial Public Class frmNom_ConsultarNomCdx
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "



    ''' <summary>
    ''' Flags and label are reset first, so a missing folio or a failed query leaves bolExisteFolNom
    ''' False and modFec empty. The description is read by position (column 6 of SELECT *), so it
    ''' depends on the table's column order.
    ''' </summary>
    Private Sub Leer_Nom()
        bolExisteFolNom = False
        lblDescNom.Text = ""
        modFec = ""
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strNom = "SELECT * FROM NomPno WHERE NomPno_Fol = @Fol"
            cmdNom = New SqlClient.SqlCommand(strNom, cnnBDNom)
            cmdNom.Parameters.AddWithValue("@Fol", ValorParam(Me.txtCve.Text))
            dapNom.SelectCommand = New SqlClient.SqlCommand(strNom, cnnBDNom)
            darNom = cmdNom.ExecuteReader
            If darNom.HasRows = True Then
                If darNom.Read = True Then
                    ' GetString throws on a NULL or non-string value; that case is turned into an
                    ' empty description.
                    Try
                        lblDescNom.Text = darNom.GetString(6).Trim
                    Catch ex As Exception
                        lblDescNom.Text = ""
                    End Try
                    modFec = lblDescNom.Text.Trim
                    bolExisteFolNom = True
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If Not cmdNom Is Nothing Then cmdNom.Dispose()
            dapNom.Dispose()
            If Not darNom Is Nothing Then darNom.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Leer_Nom, this does not open cnnBDNomTim, so the caller must open it first and must
    ''' set strClave to the employee key. UUID and its date are read by position, columns 7 and 12.
    ''' </summary>
    Private Sub Leer_Tim()
        bolExisteTim = False
        strUuid = ""
        strFecUuid = ""
        Try
            strTim = "SELECT * FROM NomTim WHERE NomTim_Fol = @Fol AND NomTim_Emp = @Emp"
            cmdTim = New SqlClient.SqlCommand(strTim, cnnBDNomTim)
            cmdTim.Parameters.AddWithValue("@Fol", ValorParam(Me.txtCve.Text))
            cmdTim.Parameters.AddWithValue("@Emp", ValorParam(strClave))
            dapTim.SelectCommand = New SqlClient.SqlCommand(strTim, cnnBDNomTim)
            darTim = cmdTim.ExecuteReader
            If darTim.HasRows = True Then
                If darTim.Read = True Then
                    Try
                        strUuid = darTim.GetString(7).Trim
                    Catch ex As Exception
                        strUuid = ""
                    End Try
                    Try
                        strFecUuid = darTim.GetString(12).Trim
                    Catch ex As Exception
                        strFecUuid = ""
                    End Try
                    bolExisteTim = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdTim.Dispose()
            dapTim.Dispose()
            darTim.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reapplies the current filters to davEmp and rebinds the grid. If the grid has a current row,
    ''' it moves back to the first row.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()

        grdEmp.DataSource = davEmp
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
        ' contador de registros
        Me.lblReg.Text = davEmp.Count.ToString
    End Sub

    ''' <summary>
    ''' Each nonblank box adds a prefix match, and the matches are joined with AND. A blank box adds
    ''' nothing. If EscapaLike leaves the text unchanged, "ana" in txtNombre and "10" in txtDep give
    ''' (aNomc LIKE 'ana*') AND (aDep LIKE '10*').
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFilNombre = "(" & "aNomc" & " LIKE " & PreparaStr(EscapaLike(Me.txtNombre.Text) & "*") & ")"
        strFilCla = "(" & "aCla" & " LIKE " & PreparaStr(EscapaLike(Me.txtCla.Text) & "*") & ")"
        strFilDep = "(" & "aDep" & " LIKE " & PreparaStr(EscapaLike(Me.txtDep.Text) & "*") & ")"
        strFilPue = "(" & "aPue" & " LIKE " & PreparaStr(EscapaLike(Me.txtPue.Text) & "*") & ")"
        strFilGpo = "(" & "aGpo" & " LIKE " & PreparaStr(EscapaLike(Me.txtGpo.Text) & "*") & ")"
        strFilEmp = "(" & "aCve" & " LIKE " & PreparaStr(EscapaLike(Me.txtEmp.Text) & "*") & ")"

        ' With every box blank the filter stays empty, which shows all loaded rows.
        strFiltro = ""

        If Me.txtNombre.Text <> "" Then
            If Me.txtNombre.Text <> "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If
        If Me.txtCla.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilCla
            Else
                strFiltro = strFiltro & " AND " & strFilCla
            End If
        End If
        If Me.txtDep.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilDep
            Else
                strFiltro = strFiltro & " AND " & strFilDep
            End If
        End If
        If Me.txtPue.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilPue
            Else
                strFiltro = strFiltro & " AND " & strFilPue
            End If
        End If
        If Me.txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If
        If Me.txtEmp.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilEmp
            Else
                strFiltro = strFiltro & " AND " & strFilEmp
            End If
        End If
        davEmp.RowFilter = strFiltro
        ' Keeps a copy of the applied filter in modStrFiltro for use outside this method.
        modStrFiltro = strFiltro
    End Sub

    ''' <summary>
    ''' Toolbar buttons are addressed by index (2 and 4), so reordering the toolbar changes which
    ''' ones are disabled.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdEmp.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    ''' <summary>
    ''' Needs a selected grid row. The grid is bound to davEmp, so the grid row index is also the
    ''' view index.
    ''' </summary>
    Private Sub Asigna_campos()
        modClaveEmp = davEmp.Item(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim

    End Sub

    Private Sub Tool_tips()
        ' Chr(13) splits the tooltip into two lines.
        ToolTip1.SetToolTip(grdEmp, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' The status filter is the combo's index as quoted text, e.g. index 1 gives aSta = '1'. The
    ''' folio goes as a parameter.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT * FROM vwNomCdx2 WHERE aFolNom = @Fol AND aSta = " & PreparaStr(cmbNom.SelectedIndex.ToString)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            dapEmp.SelectCommand.Parameters.AddWithValue("@Fol", ValorParam(txtCve.Text))
            ' A fresh DataSet and its DefaultView replace the previous ones. Any RowFilter set
            ' earlier therefore no longer applies until Procesa_grid runs again.
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            ' datEmp es el parametro principal para considerarse total de elementos
            datEmp = dasEmp.Tables("tabEmp")

            If Not dasEmp Is Nothing Then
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
        ' Class, department and position are filled only when the folio returned rows.
        If davEmp.Count > 0 Then
            Asigna_ClaDepPue()
        End If

        ' contador de registros
        Me.lblReg.Text = davEmp.Count.ToString

    End Sub

    Private Sub Asigna_ClaDepPue()
        Try
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()
        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()
        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()
        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()
        For intI = 0 To davEmp.Count - 1
            ' A row without a readable key gets an empty strClave instead of stopping the loop.
            Try
                strClave = davEmp.Item(intI).Item("aCve").ToString
            Catch ex As Exception
                strClave = ""
            End Try
            Leer_Emp()
            ' Writing through the DataRowView changes the underlying table rows. The grid shows
            ' the new values, and later filters on aCla, aDep and aPue see them.
            davEmp.Item(intI).Item("aCla") = strCveCla
            davEmp.Item(intI).Item("aNdaCon") = strNomCla
            davEmp.Item(intI).Item("aDep") = strCveDep
            davEmp.Item(intI).Item("aNde") = strNomDep
            davEmp.Item(intI).Item("aPue") = strCvePue
            davEmp.Item(intI).Item("aNpu") = strNomPue
        Next intI

        Finally
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' Runs whatever statement strDatos holds, so the caller must set it first. Err.Number and
    ''' Err.Description report the exception that was caught.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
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
    ''' The current row is handed to Cargar_Imagen through the shared field dr1. An error on one row
    ''' is ignored so that the remaining rows are still processed.
    ''' </summary>
    Private Sub Cargar_Imagenes()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        For intI = 0 To davEmp.Count - 1
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                ' aImg holds a file name relative to modPathEmpleados.
                strNomImg = dr1.Item("aImg")

                Cargar_Imagen()
            Catch ex As Exception

            End Try
        Next
        cnnBDNom.Close()
        cnnBDNom.Dispose()

    End Sub

    ''' <summary>
    ''' Loads the employee's image file into the row's aJpg column as bytes. If the file does not
    ''' exist, a fixed default image is used instead. The file is opened with FileShare.ReadWrite,
    ''' so files already open elsewhere can still be read.
    ''' </summary>
    Private Sub Cargar_Imagen()
        Try
            If System.IO.File.Exists(modPathEmpleados & strNomImg) Then
                fs = New System.IO.FileStream(modPathEmpleados & strNomImg, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
            Else
                fs = New System.IO.FileStream("C:\SierraDocs\Imag\sierra1x.png", System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
            End If
            br = New System.IO.BinaryReader(fs)

            Dim imgDWBin(fs.Length) As Byte
            imgDWBin = br.ReadBytes(Convert.ToInt32(fs.Length))

            dr1.Item("aJpg") = imgDWBin

        Catch ex As Exception

        Finally
            br.Close()
            fs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Resets every filter and selection to its starting state, clears the error marks, and then
    ''' rechecks the (now empty) folio.
    ''' </summary>
    Private Sub Inicializar_filtros()
        chkHoj.Checked = False
        modImp = "0"
        ' Index 3 is the default report option.
        cmbOpcRep.SelectedIndex = 3
        bolExisteFolNom = False
        Me.txtCve.Text = ""
        lblDescNom.Text = ""
        Me.txtNombre.Text = ""
        Me.txtCla.Text = ""
        Me.txtDep.Text = ""
        Me.txtPue.Text = ""
        Me.txtGpo.Text = ""
        Me.txtEmp.Text = ""

        Me.ErrorProv.SetError(Me.txtCve, "")
        Me.ErrorProv.SetError(Me.txtCla, "")
        Me.ErrorProv.SetError(Me.txtDep, "")
        Me.ErrorProv.SetError(Me.txtPue, "")
        Me.ErrorProv.SetError(Me.txtGpo, "")
        Verificar_Folio()
    End Sub

    ''' <summary>
    ''' Builds a quoted SQL literal. Blank input gives the bare word NULL, and embedded quotes are
    ''' doubled, e.g. "O'Neil" becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' A blank value is sent as DBNull, so an equality test on that parameter matches no rows under
    ''' standard NULL comparison.
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' chkRepCom, chkRepImg and chkRepCla act as a group where at most one is checked. Clearing the
    ''' others fires their handlers, but those only act when checked, so the changes do not loop.
    ''' All three may end up unchecked.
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

    ''' <summary>
    ''' bLoad suppresses reloading while the form is still loading. Order matters: reload rows,
    ''' prepare the view, reapply the text filters, then recheck the folio.
    ''' </summary>
    Private Sub cmbNom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNom.SelectedIndexChanged
        If bLoad = False Then
            Exhibe_grid()
            carga_Vista()
            Procesa_grid()
            Verificar_Folio()
        End If
    End Sub

    ''' <summary>
    ''' intMax must be set before this is called; it becomes the bar's upper bound, and the bar
    ''' advances one unit per step.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Unchecking does nothing; the boxes keep whatever was typed after the clear.
    ''' </summary>
    Private Sub chkTodDep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTodDep.CheckedChanged
        If chkTodDep.Checked = True Then
            Inicializa_TodoDep()
        End If
    End Sub

    ''' <summary>
    ''' Clears the class, department, name and employee boxes and unchecks chkSoloRes. It leaves
    ''' txtPue and txtGpo as they are.
    ''' </summary>
    Private Sub Inicializa_TodoDep()
        Me.txtCla.Text = ""
        Me.txtDep.Text = ""
        Me.txtNombre.Text = ""
        Me.txtEmp.Text = ""
        chkSoloRes.Checked = False
    End Sub

End Class
