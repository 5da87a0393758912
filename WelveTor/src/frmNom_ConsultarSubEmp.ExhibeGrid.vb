' Loads the employees of one payroll folio into a grid, fills in extra columns for each row, and
' narrows the rows with prefix filters typed by the user. Exhibe_grid queries vwNomCdx2 into
' dasEmp and binds its default view davEmp to grdEmp; Asigna_ClaDepPue then opens the shared
' lookup connections and writes the values left by Leer_Emp into each row. Ejecuta_Proceso turns
' the filter text boxes into a RowFilter on davEmp, and Procesa_grid rebinds the grid and
' refreshes the row count. The methods pass data through form-level fields rather than parameters,
' so each lookup reads keys such as strCvePue and leaves results such as strNomPue for its caller,
' and the lookup connections must be open before the Leer_ methods run.
Imports WelveTor.Module1
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlClient.SqlException
Imports System.IO

Partial Public Class frmNom_ConsultarSubEmp
    Inherits System.Windows.Forms.Form

#Region " Declaración de Objetos "

#End Region

#Region " Declaración de Variables "

#End Region

    ''' <summary>
    ''' Looks up one NomPue row by strCvePue on cnnBDNomPue, which must already be open; the caller
    ''' reads the result from strNomPue, decSueDia and bolExistePue. When no row matches, only
    ''' bolExistePue is reset, so strNomPue and decSueDia keep their previous values.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = @Cve"
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            ' ValorParam sends a blank key as DBNull, and "= NULL" matches no row under SQL
            ' Server's default null comparison, so a blank key leaves bolExistePue False.
            cmdPue.Parameters.AddWithValue("@Cve", ValorParam(strCvePue))
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader()

            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        strNomPue = darPue.GetString(1).Trim
                    Catch ex As Exception
                        strNomPue = ""
                    End Try
                    Try
                        decSueDia = darPue.GetDecimal(2)
                    Catch ex As Exception
                        decSueDia = 0
                    End Try
                    bolExistePue = True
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
    ''' Same lookup pattern as Leer_Pue for NomGpo by strCveGpo, except that strNomGpo is cleared
    ''' first, so a missing row yields an empty name.
    ''' </summary>
    Private Sub Leer_Gpo()
        strNomGpo = ""
        bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = @Cve"
            cmdGpo = New SqlCommand(strGpo, cnnBDNomGpo)
            cmdGpo.Parameters.AddWithValue("@Cve", ValorParam(strCveGpo))
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader()

            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strNomGpo = darGpo.GetString(1).Trim
                    Catch ex As Exception
                        strNomGpo = ""
                    End Try
                    bolExisteGpo = True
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

    ''' <summary>
    ''' Reads the NomPno row whose folio equals txtCve and shows its seventh column in lblDescNom,
    ''' also keeping it in modFec. Unlike the lookups above, it opens and closes cnnBDNom itself.
    ''' </summary>
    Private Sub Leer_Nom()
        bolExisteFolNom = False
        lblDescNom.Text = ""
        modFec = ""

        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strNom = "SELECT * FROM NomPno WHERE NomPno_Fol = @Fol"
            cmdNom = New SqlCommand(strNom, cnnBDNom)
            cmdNom.Parameters.AddWithValue("@Fol", ValorParam(txtCve.Text))
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            darNom = cmdNom.ExecuteReader()

            If darNom.HasRows Then
                If darNom.Read Then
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
            cmdNom.Dispose()
            dapNom.Dispose()
            darNom.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Run after the view has been loaded, so that the RowFilter applies to the current davEmp
    ''' before the grid is rebound and counted.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdEmp.DataSource = davEmp
        ' The first row is selected only when the grid reports a current row; CurrentRowIndex is
        ' -1 when the bound view is empty.
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
        lblReg.Text = davEmp.Count().ToString
    End Sub

    ''' <summary>
    ''' Each filter is a prefix match: "*" is the DataView LIKE wildcard, and because it is appended
    ''' before PreparaStr runs, the value is never blank and never becomes NULL. Only non-empty
    ''' boxes are joined with AND; with aCla and aPue filled the result is "(aCla LIKE …) AND (aPue
    ''' LIKE …)", and with all boxes empty the filter is "", which shows every row.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFilNombre = "(aNomc LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilCla = "(aCla LIKE " & PreparaStr(EscapaLike(txtCla.Text) & "*") & ")"
        strFilDep = "(aDep LIKE " & PreparaStr(EscapaLike(txtDep.Text) & "*") & ")"
        strFilPue = "(aPue LIKE " & PreparaStr(EscapaLike(txtPue.Text) & "*") & ")"
        strFilGpo = "(aGpo LIKE " & PreparaStr(EscapaLike(txtGpo.Text) & "*") & ")"
        strFilEmp = "(aCve LIKE " & PreparaStr(EscapaLike(txtEmp.Text) & "*") & ")"
        strFiltro = ""

        ' strFiltro is always empty at this point, so the inner test always takes its first
        ' branch.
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

        If txtEmp.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilEmp
            Else
                strFiltro = strFiltro & " AND " & strFilEmp
            End If
        End If

        ' The same text is kept in modStrFiltro for use outside this method.
        davEmp.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdEmp.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    ''' <summary>
    ''' CurrentRowIndex is used directly as an index into davEmp because the grid is bound to that
    ''' view, so grid rows and view rows follow the same order.
    ''' </summary>
    Private Sub Asigna_campos()
        '2009/07/29 Cambio para utilizar en el proceso de alta empleado
        modClaveEmp = davEmp.Item(grdEmp.CurrentRowIndex()).Item("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ' Chr(13) splits the tooltip into two lines.
        ToolTip1.SetToolTip(Me.grdEmp, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Rebuilds dasEmp from vwNomCdx2 for the folio in txtCve with aSta equal to "0", then binds
    ''' its default view to the grid.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT * FROM vwNomCdx2 WHERE aFolNom = @Fol AND aSta = @Sta"
            dapEmp.SelectCommand() = New SqlCommand(strEmp, cnnBDNom)
            dapEmp.SelectCommand.Parameters.AddWithValue("@Fol", ValorParam(txtCve.Text))
            dapEmp.SelectCommand.Parameters.AddWithValue("@Sta", ValorParam("0"))
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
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
        ' Asigna_ClaDepPue is called after the Finally block, outside the Try, so any exception it
        ' raises reaches the caller of Exhibe_grid.
        If davEmp.Count > 0 Then
            Asigna_ClaDepPue()
        End If
        lblReg.Text = davEmp.Count().ToString
    End Sub

    ''' <summary>
    ''' Opens all five lookup connections once and keeps them open for the whole loop, so the
    ''' per-row lookups reached through Leer_Emp can reuse them. The Finally block closes and
    ''' disposes all five even if a row fails, and there is no Catch, so errors propagate.
    ''' </summary>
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

        cnnBDNomCiu.ConnectionString = modstrcnnBDNom
        cnnBDNomCiu.Open()
        ' The aCla, aDep and aPue values written here are the columns that Ejecuta_Proceso later
        ' filters on.
        For intI = 0 To davEmp.Count() - 1
            Try
                ' An unreadable key becomes "", and Leer_Emp is still called for that row.
                strClave = davEmp.Item(intI).Item("aCve").ToString
            Catch ex As Exception
                strClave = ""
            End Try

            strCveEmp = strClave
            Call Leer_Emp()

            davEmp.Item(intI)("aCla") = strCveCla
            davEmp.Item(intI)("aNdaCon") = strNomCla
            davEmp.Item(intI)("aDep") = strCveDep
            davEmp.Item(intI)("aNde") = strNomDep
            davEmp.Item(intI)("aPue") = strCvePue
            davEmp.Item(intI)("aNpu") = strNomPue
        Next

        Finally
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
        End Try

    End Sub

    ''' <summary>
    ''' Runs whatever SQL the caller left in strDatos as a non-query; errors are rethrown unchanged
    ''' after the command and connection are released.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rows are taken from tabEmp by position, not through davEmp, so the index follows table order
    ''' even when the view is sorted or filtered.
    ''' </summary>
    Private Sub Cargar_Imagenes()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        For intI = 0 To davEmp.Count() - 1
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                ' A failure for one row is swallowed, so the loop goes on with the next employee.
                strNomImg = dr1("aImg")
                Call Cargar_Imagen()
            Catch ex As Exception

            End Try
        Next intI
        cnnBDNom.Close()
        cnnBDNom.Dispose()

    End Sub

    ''' <summary>
    ''' Loads the file named by strNomImg from modPathEmpleados into the aJpg column of dr1, falling
    ''' back to a fixed default image file when it does not exist; any read error leaves aJpg
    ''' unchanged.
    ''' </summary>
    Private Sub Cargar_Imagen()
        Try
            If File.Exists(modPathEmpleados & strNomImg) Then
                fs = New System.IO.FileStream(modPathEmpleados & strNomImg, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Else
                fs = New System.IO.FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            End If
            br = New System.IO.BinaryReader(fs)
            Dim bytBLOB() As Byte
            ReDim bytBLOB(fs.Length)
            ' ReadBytes returns a new array of the bytes actually read, which replaces the array
            ' allocated by ReDim.
            bytBLOB = br.ReadBytes(Convert.ToInt32(fs.Length))
            dr1("aJpg") = bytBLOB
        Catch ex As Exception

        Finally

            br.Close()
            fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the screen to its starting state: subsidy fields hidden, all filters and their error
    ''' marks cleared, and only the folio box enabled.
    ''' </summary>
    Private Sub Inicializar_filtros()
        Registro_Subsidio(False)
        bolExisteFolNom = False
        txtCve.Text = ""
        lblDescNom.Text = ""
        txtNombre.Text = ""
        txtCla.Text = ""
        txtDep.Text = ""
        txtPue.Text = ""
        txtGpo.Text = ""
        txtEmp.Text = ""
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtCla, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtGpo, "")
        Verificar_Folio()
        txtCve.Enabled = True
        GroupBox2.Enabled = False
        GroupBox4.Enabled = False
    End Sub

    ''' <summary>
    ''' Shows or hides the eight subsidy labels and boxes as one group.
    ''' </summary>
    Private Sub Registro_Subsidio(ByVal bolValor As Boolean)
        lblEmpTit.Visible = bolValor
        lblEmp.Visible = bolValor
        lblNomTit.Visible = bolValor
        lblNom.Visible = bolValor
        lblSubTit.Visible = bolValor
        txtSub.Visible = bolValor
        lblFijTit.Visible = bolValor
        txtFij.Visible = bolValor
    End Sub


#Region " De uso general "
    ''' <summary>
    ''' Builds a quoted SQL literal: blank input gives the unquoted word NULL, otherwise apostrophes
    ''' are doubled and the trimmed text is wrapped in quotes, so "O'Neil " becomes "'O''Neil'".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Nothing or blank becomes DBNull.Value, and any other value is trimmed, so "  12 " is sent as
    ''' "12".
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function
#End Region

    ''' <summary>
    ''' Does nothing while bLoad is set. Otherwise the order matters: the grid is loaded and its
    ''' extra columns filled before the filters are applied and the count is shown.
    ''' </summary>
    Private Sub cmbNom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not bLoad Then
            Exhibe_grid()
            carga_Vista()
            Procesa_grid()
            Verificar_Folio()
        End If
    End Sub
    ''' <summary>
    ''' intMax must be set before this call, since it becomes the bar's maximum and each step adds
    ''' one.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

End Class
