' Queries active employees into a dataset, shows them in a grid and narrows the rows with a filter
' built from text boxes and a month check box. Exhibe_grid must run first because it creates
' dasEmp and davEmp, which Procesa_grid, Asigna_campos and Cargar_Imagenes all read. Procesa_grid
' calls Ejecuta_Proceso to set the view's RowFilter, rebinds the grid and shows how many rows
' pass. For the row held in dr1, Asigna_Combos turns coded columns into text labels and
' Cargar_Imagen stores picture bytes in it. The lookup menu handlers take the key picked in
' another form from a module variable and put it into the matching filter box.
Imports System.IO

Partial Public Class frmNom_ConsultarAntiguedad
    Inherits System.Windows.Forms.Form
    'Declaración de objetos de acceso a datos
    'Declaracion de variables de acceso a datas

    Private Sub Asigna_Combos()

        ' Each block reads one coded column of dr1 into strTem, and any read failure falls back to
        ' code "0", which selects the first label. There is no Case Else, so a code that is not
        ' listed leaves that label variable with its previous value.
        Try
            strTem = dr1.Item("aTra")
        Catch ex As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strTra = "SINDICALIZADO"
            Case "1" : strTra = "CONFIANZA"
        End Select

        Try
            strTem = dr1.Item("aPla")
        Catch ex As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strPla = "PLANTA"
            Case "1" : strPla = "EVENTUAL"
            Case "2" : strPla = "CONFIANZA"
            Case "3" : strPla = "SINDICALIZADO"
            Case "4" : strPla = "A PRUEBA"
        End Select

        Try
            strTem = dr1.Item("aTip")
        Catch ex As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strTip = "ADMINISTRATIVO"
            Case "1" : strTip = "OBRERO"
            Case "2" : strTip = "OTROS"
        End Select

        Try
            strTem = dr1.Item("aTur")
        Catch ex As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strTur = "MATUTINO"
            Case "1" : strTur = "VESPERTINO"
            Case "2" : strTur = "NOCTURNO"
        End Select

        Try
            strTem = dr1.Item("aEmp")
        Catch ex As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strEmp2 = "ADMINISTRATIVO"
            Case "1" : strEmp2 = "DIRECTO"
            Case "2" : strEmp2 = "INDIRECTO"
        End Select

        Try
            strTem = dr1.Item("aCla")
        Catch ex As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strCla = "FIJO"
            Case "1" : strCla = "MIXTO"
            Case "2" : strCla = "VARIABLE"
        End Select

        Try
            strTem = dr1.Item("aSex")
        Catch ex As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strSex = "HOMBRE"
            Case "1" : strSex = "MUJER"
        End Select

        Try
            strTem = dr1.Item("aEci")
        Catch ex As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strEci = "SOLTERO"
            Case "1" : strEci = "CASADO"
            Case "2" : strEci = "VIUDO"
            Case "3" : strEci = "DIVORCIADO"
            Case "4" : strEci = "UNION LIBRE"
        End Select

        Try
            strTem = dr1.Item("aUni")
        Catch ex As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strUni = "DIAS"
            Case "1" : strUni = "HORAS"
        End Select

        Try
            strTem = dr1.Item("aBas")
        Catch ex As Exception
            strTem = "0"
        End Try
        Select Case strTem
            Case "0" : strBas = "PUESTO"
            Case "1" : strBas = "PERSONAL"
        End Select

        ' Blood type falls back to "6" instead of "0", so a failed read gives "O  RH-".
        Try
            strTem = dr1.Item("aTipSan")
        Catch ex As Exception
            strTem = "6"
        End Try
        Select Case strTem
            Case "0" : strTipSan = "A  RH-"
            Case "1" : strTipSan = "A  RH+"
            Case "2" : strTipSan = "B  RH-"
            Case "3" : strTipSan = "B  RH+"
            Case "4" : strTipSan = "AB  RH-"
            Case "5" : strTipSan = "AB  RH+"
            Case "6" : strTipSan = "O  RH-"
            Case "7" : strTipSan = "O  RH+"
        End Select

    End Sub

    ''' <summary>
    ''' lblReg shows davEmp.Count, which counts only the rows that pass the RowFilter just set.
    ''' </summary>
    Private Sub Procesa_grid()


        Ejecuta_Proceso()

        grdEmp.DataSource = davEmp
        ' CurrentRowIndex is -1 when the grid has no rows, so row 0 is selected only when at least
        ' one row exists.
        If grdEmp.CurrentRowIndex <> -1 Then
            'Se posiciona en el primer registro del grid

            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)

        End If

        'Exhibe el número de partidas cuando el filtro es positivo

        lblReg.Text = davEmp.Count.ToString()

    End Sub

    ''' <summary>
    ''' Each filled box becomes a prefix match on its column, so typing A1 in txtDep keeps aDep
    ''' values that begin with A1. Conditions are joined with AND, and empty boxes add nothing.
    ''' </summary>
    Private Sub Ejecuta_Proceso()


        strFilNombre = "(aNomc LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilCla = "(aClac LIKE " & PreparaStr(EscapaLike(txtCla.Text) & "*") & ")"
        strFilDep = "(aDep LIKE " & PreparaStr(EscapaLike(txtDep.Text) & "*") & ")"
        strFilPue = "(aPue LIKE " & PreparaStr(EscapaLike(txtPue.Text) & "*") & ")"
        strFilGpo = "(aGpo LIKE " & PreparaStr(EscapaLike(txtGpo.Text) & "*") & ")"

        ' The month is turned into an integer before quoting: modMesOpe "03" becomes 3, giving
        ' "aMin = '3'". A value that is not numeric makes CInt throw.
        strFilMes = "aMin = " & PreparaStr(CInt(modMesOpe).ToString().Trim())
        ' The filter starts empty so each call builds it again from the current inputs.
        strFiltro = ""

        If txtNombre.Text <> "" Then
            'Verifica si es el primero
            If txtNombre.Text <> "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If
        If txtCla.Text <> "" Then
            'Verifica si es el primero
            If strFiltro = "" Then
                strFiltro = strFilCla
            Else
                strFiltro = strFiltro & " AND " & strFilCla
            End If
        End If
        If txtDep.Text <> "" Then
            'Verifica si es el primero
            If strFiltro = "" Then
                strFiltro = strFilDep
            Else
                strFiltro = strFiltro & " AND " & strFilDep
            End If
        End If

        If txtPue.Text <> "" Then
            'Verifica si es el primero
            If strFiltro = "" Then
                strFiltro = strFilPue
            Else
                strFiltro = strFiltro & " AND " & strFilPue
            End If
        End If
        If txtGpo.Text <> "" Then
            'Verifica si es el primero
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If

        ' The month condition is added only while chkSolMes is checked.
        If chkSolMes.Checked Then
            'Verifica si es el primero
            If strFiltro = "" Then
                strFiltro = strFilMes
            Else
                strFiltro = strFiltro & " AND " & strFilMes
            End If
        End If

        ' An empty filter shows every loaded row. The expression is also kept in modStrFiltro for
        ' code outside this method.
        davEmp.RowFilter = strFiltro
        modStrFiltro = strFiltro


    End Sub

    Private Sub Inactivar_campos()

        grdEmp.Enabled = False

        'Deshabilita botones

        tbaPrincipal.Buttons(2).Enabled = False
        ' Toolbar button indexes start at zero, so these are the third and fifth buttons.
        tbaPrincipal.Buttons(4).Enabled = False


    End Sub

    ''' <summary>
    ''' The index comes from the grid but is applied to davEmp, so it follows the view's filtered
    ''' and sorted order. A CurrentRowIndex of -1 (empty grid) would throw here.
    ''' </summary>
    Private Sub Asigna_campos()
        'Asigna los datos en las variables públicas

        modClaveEmp = davEmp(grdEmp.CurrentRowIndex)("aCve").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        ' Chr(13) splits the tip into two lines.
        ToolTip1.SetToolTip(grdEmp, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")


    End Sub

    ''' <summary>
    ''' PreparaStr("0") yields "'0'", so only rows whose aSta is '0' are loaded. Errors are shown in
    ''' a message box, and Finally always closes and disposes the connection, adapter and dataset.
    ''' </summary>
    Private Sub Exhibe_grid()
        'Configura el acceso a datos
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strEmp = "SELECT * FROM vwEmp WHERE aSta = " & PreparaStr("0")


            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)

            dasEmp = New DataSet

            dapEmp.Fill(dasEmp, "tabEmp")

            datEmp = dasEmp.Tables("tabEmp")
            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                ' DefaultView replaces the view created on the line above, so davEmp stays tied to
                ' the table.
                davEmp = dasEmp.Tables("tabEmp").DefaultView

                grdEmp.DataSource = davEmp

                If grdEmp.CurrentRowIndex <> -1 Then
                    'Se posiciona en el primer registro del grid

                    grdEmp.CurrentRowIndex = 0
                    grdEmp.Select(0)

                End If

            End If

        Catch ex2 As Exception
            MessageBox.Show(ex2.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Positions 0 to davEmp.Count - 1 are used as indexes into the table's Rows. Each row's aImg
    ''' name is passed to Cargar_Imagen through dr1 and strNomImg.
    ''' </summary>
    Private Sub Cargar_Imagenes()
        'Configura el acceso a datos

        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()

        For intI = 0 To davEmp.Count - 1

            ' A row that fails is skipped silently, so the loop goes on with the next one.
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                strNomImg = dr1.Item("aImg")
                Cargar_Imagen()
            Catch ex1 As Exception

            End Try


        Next intI

        cnnBDNom.Close()
        cnnBDNom.Dispose()

    End Sub

    ''' <summary>
    ''' The folder and file name are joined directly, so modPathEmpleados must end with a path
    ''' separator. When the file is missing, a fixed default image is read instead.
    ''' </summary>
    Private Sub Cargar_Imagen()

        Try
            If File.Exists(modPathEmpleados & strNomImg) Then
                ' FileShare.ReadWrite lets the file open even while another process has it open
                ' for writing.
                fs = New FileStream(modPathEmpleados & strNomImg, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Else
                fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            End If

            br = New BinaryReader(fs)
            Dim imgdata(fs.Length) As Byte
            ' The whole file is read in one call and its bytes replace the value of aJpg in dr1.
            imgdata = br.ReadBytes(Convert.ToInt32(fs.Length))

            'Se llena el DataRow con la imagen
            dr1.Item("aJpg") = imgdata

        Catch ex1 As Exception

        Finally
            ' br and fs are form-level fields, and they are closed here whether or not the read
            ' succeeded.
            If br IsNot Nothing Then br.Close()
            If fs IsNot Nothing Then fs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Only the five text filters are cleared; chkSolMes keeps its state.
    ''' </summary>
    Private Sub Inicializar_filtros()

        txtNombre.Text = ""
        txtCla.Text = ""
        txtDep.Text = ""
        txtPue.Text = ""
        txtGpo.Text = ""

    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input gives the unquoted word NULL. Otherwise single quotes are
    ''' doubled and the trimmed text is quoted: "O'Neil " becomes "'O''Neil'". The filter values
    ''' always end in "*", so they never become NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If

    End Function

    ''' <summary>
    ''' After the dialog closes, modClaveCla holds the chosen key. An empty key means nothing was
    ''' picked, and focus moves on to the department box.
    ''' </summary>
    Private Sub ConsultarClasificacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarClasificacionesToolStripMenuItem.Click

        Dim frmNom_ConsultarClasif_ As New frmNom_ConsultarClasif

        frmNom_ConsultarClasif_.ShowDialog()

        If modClaveCla = "" Then
            txtDep.Focus()
        Else
            txtCla.Text = modClaveCla
        End If

    End Sub

    ''' <summary>
    ''' Same pattern: a picked key fills txtDep, otherwise focus moves to txtPue.
    ''' </summary>
    Private Sub ConsultarDepartamentosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarDepartamentosToolStripMenuItem.Click

        Dim frmNom_ConsultarDeptos_ As New frmNom_ConsultarDeptos

        frmNom_ConsultarDeptos_.ShowDialog()

        If modClaveDep = "" Then
            txtPue.Focus()
        Else
            txtDep.Text = modClaveDep
        End If

    End Sub

    ''' <summary>
    ''' A picked key fills txtPue, otherwise focus moves to txtGpo.
    ''' </summary>
    Private Sub ConsultarPuestosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarPuestosToolStripMenuItem.Click

        Dim frmNom_ConsultarPuestos_ As New frmNom_ConsultarPuestos

        frmNom_ConsultarPuestos_.ShowDialog()

        If modClavePue = "" Then
            txtGpo.Focus()
        Else
            txtPue.Text = modClavePue
        End If

    End Sub

    ''' <summary>
    ''' A picked key fills txtGpo, otherwise focus returns to txtNombre.
    ''' </summary>
    Private Sub ConsultarGruposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarGruposToolStripMenuItem.Click

        Dim frmNom_ConsultarGrupos_ As New frmNom_ConsultarGrupos

        frmNom_ConsultarGrupos_.ShowDialog()

        If modClaveGpo = "" Then
            txtNombre.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If

    End Sub

End Class
