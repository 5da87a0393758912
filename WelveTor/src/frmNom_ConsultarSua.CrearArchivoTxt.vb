' Loads the employee catalogue from the payroll database into a view, filters it from the form's
' inputs, and writes fixed-width text files from the filtered rows. Exhibe_grid fills davEmp from
' NomEmp, and Inicializar_filtros sets the year-bounded date range and picks the output file names
' from mStaOpc. Procesa_grid turns the inputs into a RowFilter through Ejecuta_Proceso.
' Crear_ArchivoTxt then walks each row left in davEmp, pads every field into shared variables and
' calls Alta_Registro per row. Because davEmp, strFiltro, strTemp and the field strings are shared
' variables, Exhibe_grid must run before filtering or export.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic

Partial Public Class frmNom_ConsultarSua
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Rebuilds strFiltro, applies it to the already loaded view and rebinds the grid; the row
    ''' count label shows how many rows passed the filter.
    ''' </summary>
    Private Sub Procesa_grid()
        Call Ejecuta_Proceso()
        ' The filter is also kept in modStrFiltro so the last applied expression stays available
        ' after this call.
        davEmp.RowFilter = strFiltro
        modStrFiltro = strFiltro
        grdEmp.DataSource = davEmp
        If grdEmp.CurrentRowIndex <> -1 Then
            ' Despliegue inicial del grid
            grdEmp.CurrentRowIndex = 0
        End If
        Cargar_Consecutivo()
        lblReg.Text = davEmp.Count.ToString
    End Sub

    ''' <summary>
    ''' Builds a DataView filter expression from the text boxes and date pickers, where each value
    ''' goes through PreparaStr so it is quoted with single quotes doubled.
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        ' The trailing "*" makes each text term a prefix match; for example txtCla = "A1" gives
        ' (aCla LIKE 'A1*').
        strFilNombre = "(aNomc LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        ' Dates are rendered with the current culture's short date format, so the comparison
        ' depends on how the view parses that text.
        strFilFecha = "(aFecMod >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFecMod <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        strFilCla = "(aCla LIKE " & PreparaStr(EscapaLike(txtCla.Text) & "*") & ")"
        strFilDep = "(aDep LIKE " & PreparaStr(EscapaLike(txtDep.Text) & "*") & ")"
        strFilPue = "(aPue LIKE " & PreparaStr(EscapaLike(txtPue.Text) & "*") & ")"
        strFilGpo = "(aGpo LIKE " & PreparaStr(EscapaLike(txtGpo.Text) & "*") & ")"
        ' PreparaStr receives the number 0 converted to the string "0", so this term reads
        ' (aSueInt > '0').
        strFilSolo = "(aSueInt > " & PreparaStr(0) & ")"

        strFiltro = ""
        ' The date range is always the first term, so every later non-empty input is joined to it
        ' with AND, and the empty-filter branches below are not reached.
        strFiltro = strFilFecha

        If txtNombre.Text = "" Then
        Else
            If strFiltro = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If
        If txtCla.Text = "" Then
        Else
            If strFiltro = "" Then
                strFiltro = strFilCla
            Else
                strFiltro = strFiltro & " AND " & strFilCla
            End If
        End If
        If txtDep.Text = "" Then
        Else
            If strFiltro = "" Then
                strFiltro = strFilDep
            Else
                strFiltro = strFiltro & " AND " & strFilDep
            End If
        End If
        If txtPue.Text = "" Then
        Else
            If strFiltro = "" Then
                strFiltro = strFilPue
            Else
                strFiltro = strFiltro & " AND " & strFilPue
            End If
        End If
        If txtGpo.Text = "" Then
        Else
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If

        ' The positive integrated salary term is always appended last; with only txtCla = "A1"
        ' filled the result is date range AND (aCla LIKE 'A1*') AND (aSueInt > '0').
        If strFiltro = "" Then
            strFiltro = strFilSolo
        Else
            strFiltro = strFiltro & " AND " & strFilSolo
        End If

    End Sub

    ''' <summary>
    ''' Disables the toolbar buttons at index 2 and 4 of tbaPrincipal.
    ''' </summary>
    Private Sub Inactivar_campos()
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' Reads the key through grdEmp.CurrentRowIndex, which lines up with davEmp only while the
        ' grid is bound to that view.
        modClaveEmp = davEmp.Item(grdEmp.CurrentRowIndex).Item("aEmp").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdEmp, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        ' Exhibe catalogo de empleados en el grid
        Try
            ' Clears the earlier results before reloading, so the view is rebuilt from the
            ' database each time.
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            ' Columns that NomEmp does not supply are filled with '-', 0 or 0.00 literals, so the
            ' view has every column that Crear_ArchivoTxt reads; for example aFecIni always holds
            ' '-'.
            strEmp = "SELECT 0 AS aNum, " & _
                        "NomEmp_Cve AS aEmp, " & _
                        "NomEmp_Nom AS aNom, " & _
                        "'-' AS aNomC, " & _
                        "NomEmp_ApePat AS aPat, " & _
                        "NomEmp_ApeMat AS aMat, " & _
                        "NomEmp_Rfc AS arfc, " & _
                        "NomEmp_Imss AS aIms, " & _
                        "'-' AS aIms1, " & _
                        "'-' AS aIms2, " & _
                        "NomEmp_Curp AS aCur, " & _
                        "NomEmp_SuePer AS aSueDia, " & _
                        "NomEmp_SueInt AS aSueInt, " & _
                        "NomEmp_CmbPla AS aPlaEve, " & _
                        "NomEmp_CmbClaIms AS aClaIms, " & _
                        "0 AS aJor, " & _
                        "NomEmp_FecMod AS aFecMod, " & _
                        "'-' AS aRegPat, " & _
                        "NomEmp_FecIng AS aFecIng, " & _
                        "'-' AS aCreInf, " & _
                        "'-' AS aFecIni, " & _
                        "'-' AS aTipDsc, " & _
                        "0.00 AS aImpDsc, " & _
                        "NomEmp_Pue AS aPue, " & _
                        "NomEmp_Dep AS aDep, " & _
                        "NomEmp_Gpo AS aGpo, " & _
                        "NomEmp_ClaCon AS aCla, " & _
                        "'-' AS aInfDsc, " & _
                        "'-' AS aTipMov, " & _
                        "'-' AS aFolInc, " & _
                        "'-' AS aDiaInc  FROM NomEmp"

            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            dasEmp = New Data.DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                ' davEmp is replaced by the table's default view right away, so the DataView
                ' created on the line above is never used.
                davEmp = dasEmp.Tables("tabEmp").DefaultView
                grdEmp.DataSource = davEmp
                If grdEmp.CurrentRowIndex <> -1 Then
                    grdEmp.CurrentRowIndex = 0
                    grdEmp.Select(0)
                End If
            End If

        Catch Err As Exception
            MessageBox.Show(Err.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter, dataset and connection are released whether or not the load failed, and
            ' the connection is reopened from modstrcnnBDNom on the next call.
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' Runs after the Try block, so it uses whatever view davEmp holds when loading fails.
        lblReg.Text = davEmp.Count.ToString
    End Sub

    ''' <summary>
    ''' Runs the SQL text already placed in strDatos as a non-query on a fresh connection, showing
    ''' any failure in a message box.
    ''' </summary>
    Private Sub Actualiza_datos()
        'Guarda o actualiza datos 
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
    ''' Resets every filter input and error marker, then bounds the date pickers to the year in
    ''' modAno.
    ''' </summary>
    Private Sub Inicializar_filtros()
        chkMov.Checked = False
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
        ' The limits are set before the values below so that each assigned date falls inside the
        ' allowed range of that year.
        dtpFechaIni.MinDate = New Date(CInt(modAno), 1, 1)
        dtpFechaFin.MaxDate = New Date(CInt(modAno) + 1, 1, 1)

        dtpFecMod.MinDate = New Date(CInt(modAno), 1, 1)
        dtpFecMod.MaxDate = New Date(CInt(modAno) + 1, 1, 1)

        dtpFechaIni.Value = DateSerial(CInt(modAno), 1, 1)
        ' For a past or future year the end dates go to January 1 of the next year so the whole
        ' year is covered; for the current year they stop at today.
        If modAno <> Today.Year.ToString Then
            dtpFechaFin.Value = DateSerial(CInt(modAno) + 1, 1, 1)
            dtpFecMod.Value = DateSerial(CInt(modAno) + 1, 1, 1)
        Else
            dtpFechaFin.Value = Today.Date
            dtpFecMod.Value = Today.Date
        End If

        ' strFec1 and strFec2 keep the range as yyyyMMdd text, for example January 5 of a year
        ' becomes yyyy0105.
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        ' mStaOpc picks the output file name; only option 3 fills txtArch2, and Crear_ArchivoTxt
        ' opens that second file only for that option.
        Select Case mStaOpc
            Case 0
                txtArch.Text = "Reingres.txt"
            Case 1
                txtArch.Text = "Bajas02.dat"
            Case 2
                txtArch.Text = "Salarios.txt"
            Case 3
                txtArch.Text = "Aseg.txt"
                txtArch2.Text = "Movt.txt"
        End Select

    End Sub

    ''' <summary>
    ''' Returns the unquoted word NULL for blank input; otherwise it doubles single quotes and wraps
    ''' the trimmed text, so " O'Neil " becomes 'O''Neil'.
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
    ''' intMax must be set before this call, since it becomes the bar's maximum and each step adds
    ''' 1.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        PBar1.Visible = True    ' Hace visible la barra
        PBar1.Minimum = 0       ' Determina valor mínimo
        PBar1.Maximum = intMax  ' Determina el valor máximo 
        PBar1.Value = 0         ' Inicializa el valor actual de la barra
        PBar1.Step = 1          ' Determina el valor que se incrementa la barra

    End Sub

    Private Sub cmbBim_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBim.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Writes one record per filtered row to file number 1, and also opens file number 2 when
    ''' mStaOpc is 3; numbers 1 and 2 must not be in use elsewhere when this runs.
    ''' </summary>
    Private Sub Crear_ArchivoTxt()
        strArch = mPathImss & txtArch.Text
        strArch2 = mPathImss & txtArch2.Text
        Try
            ' Deleting first ignores any failure, such as the file not existing; opening in Output
            ' mode then creates the file or empties it.
            Kill(strArch)
        Catch ex As Exception
        End Try
        FileOpen(1, strArch, OpenMode.Output)
        If mStaOpc = 3 Then
            Try
                Kill(strArch2)
            Catch ex As Exception
            End Try
            FileOpen(2, strArch2, OpenMode.Output)
        End If

        If davEmp.Count > 0 Then
            Try
                strRegPat = modImss.Trim
                ' A value longer than 11 characters makes StrDup receive a negative count and
                ' throw, so the catch writes 11 spaces instead of a truncated value.
                strRegPat &= StrDup(11 - Len(strRegPat), " ")
                strRegPat = strRegPat.ToUpper
            Catch ex As Exception
                strRegPat = StrDup(11, " ")
            End Try
            strRegPat = strRegPat.ToUpper

            For intI = 0 To davEmp.Count - 1
                ' Moving the grid's current row is what points each read below at row intI of
                ' davEmp.
                grdEmp.CurrentRowIndex = intI
                grdEmp.UnSelect(intI)

                Try
                    strIms = davEmp.Item(grdEmp.CurrentRowIndex).Item("aIms").Trim
                    strTemp = strIms
                    ' Eliminar_Caracteres works on the shared strTemp, so the value is copied into
                    ' strTemp and read back after the call.
                    Call Eliminar_Caracteres()
                    strIms = strTemp
                    strIms &= StrDup(11 - Len(strIms), " ")
                    strIms = strIms.ToUpper
                Catch ex As Exception
                    strIms = StrDup(11, " ")
                End Try
                strIms = strIms.ToUpper

                Try
                    strPat = davEmp.Item(grdEmp.CurrentRowIndex).Item("aPat").Trim
                Catch ex As Exception
                    strPat = ""
                End Try
                Try
                    strMat = davEmp.Item(grdEmp.CurrentRowIndex).Item("aMat").Trim
                Catch ex As Exception
                    strMat = ""
                End Try
                Try
                    strNom = davEmp.Item(grdEmp.CurrentRowIndex).Item("aNom").Trim
                Catch ex As Exception
                    strNom = ""
                End Try

                ' With no paternal surname the name becomes maternal&&given, keeping the empty
                ' slot; for example PEREZ, LOPEZ, JUAN gives PEREZ&LOPEZ&JUAN.
                Try
                    If Len(strPat.Trim) = 0 Then
                        strNomCom = strMat & "&&" & strNom
                    Else
                        strNomCom = strPat & "&" & strMat & "&" & strNom
                    End If
                Catch ex As Exception
                    strNomCom = ""
                End Try

                ' The combined name is cut to 50 characters or padded with spaces to exactly 50.
                If Len(strNomCom) > 50 Then
                    strNomCom = Mid(strNomCom, 1, 50)
                Else
                    Try
                        strNomCom &= StrDup(50 - Len(strNomCom), " ")
                    Catch ex As Exception
                        strNomCom = ""
                    End Try
                End If
                strNomCom = strNomCom.ToUpper

                Try
                    decSueInt = CDec(davEmp.Item(grdEmp.CurrentRowIndex).Item("aSueInt"))
                    ' Salary becomes seven digits with an implied two-place decimal; 245.5 gives
                    ' 245.50, then 24550, then 0024550, and a value needing more than seven digits
                    ' throws in StrDup and falls back to 0000000.
                    strSueInt = Format(decSueInt, "##0.00")
                    strSueInt = Replace(strSueInt, ".", "")
                    strSueInt = StrDup(7 - Len(strSueInt), "0") & strSueInt
                Catch ex As Exception
                    strSueInt = StrDup(7, "0")
                End Try

                Try
                    strPla = davEmp.Item(grdEmp.CurrentRowIndex).Item("aPlaEve").ToString
                Catch ex As Exception
                    strPla = "0"
                End Try

                strTur = "0"

                Try
                    strCla = davEmp.Item(grdEmp.CurrentRowIndex).Item("aClaIms").ToString
                Catch ex As Exception
                    strCla = "0"
                End Try

                Try
                    datFecMod = CDate(davEmp.Item(grdEmp.CurrentRowIndex).Item("aFecMod"))
                Catch ex As Exception
                    datFecMod = Today.Date
                End Try
                ' A missing or unreadable modification date is written as today's date in ddMMyyyy
                ' form.
                strFecMod = Format(datFecMod, "ddMMyyyy")

                Try
                    strCveEmp = davEmp.Item(grdEmp.CurrentRowIndex).Item("aEmp").ToString
                    ' Keys longer than 17 characters cause a negative StrDup count, and the catch
                    ' writes 17 spaces instead.
                    strCveEmp = strCveEmp.Trim & StrDup(17 - Len(strCveEmp.Trim), " ")
                Catch ex As Exception
                    strCveEmp = StrDup(17, " ")
                End Try

                Try
                    strCur = davEmp.Item(grdEmp.CurrentRowIndex).Item("aCur").Trim
                    strCur &= StrDup(18 - Len(strCur), " ")
                    strCur = strCur.ToUpper
                Catch ex As Exception
                    strCur = StrDup(18, " ")
                End Try

                ' The extra fields below are only filled for option 3; the other options leave
                ' them holding whatever values they already had.
                If mStaOpc = 3 Then
                    Try
                        strRfc = davEmp.Item(grdEmp.CurrentRowIndex).Item("aRfc").Trim
                        strTemp = strRfc
                        Call Eliminar_Caracteres()
                        strRfc = strTemp
                        strRfc &= StrDup(13 - Len(strRfc), " ")
                        strRfc = strRfc.ToUpper
                    Catch ex As Exception
                        strRfc = StrDup(13, " ")
                    End Try

                    Try
                        datFecIng = CDate(davEmp.Item(grdEmp.CurrentRowIndex).Item("aFecIng"))
                    Catch ex As Exception
                        datFecIng = Today.Date
                    End Try
                    strFecIng = Format(datFecIng, "ddMMyyyy")

                    Try
                        strInfNum = davEmp.Item(grdEmp.CurrentRowIndex).Item("aCreInf").Trim
                        strInfNum &= StrDup(10 - Len(strInfNum), " ")
                    Catch ex As Exception
                        strInfNum = StrDup(10, " ")
                    End Try

                    Try
                        ' With rows loaded by Exhibe_grid this column holds '-', so CDate fails
                        ' and the date is written as eight spaces.
                        datInfFec = CDate(davEmp.Item(grdEmp.CurrentRowIndex).Item("aFecIni"))
                        strInfFec = Format(datInfFec, "ddMMyyyy")
                    Catch ex As Exception
                        strInfFec = StrDup(8, " ")
                    End Try

                    Try
                        strInfTip = davEmp.Item(grdEmp.CurrentRowIndex).Item("aTipDsc").Trim
                    Catch ex As Exception
                        strInfTip = StrDup(1, "0")
                    End Try

                    Try
                        strInfDsc = CStr(davEmp.Item(grdEmp.CurrentRowIndex).Item("aInfDsc"))
                    Catch ex As Exception
                        strInfDsc = StrDup(8, "0")
                    End Try
                End If

                ' Every field for the current row is already in the shared variables when
                ' Alta_Registro is called.
                Call Alta_Registro()
            Next

            ' strKont is the row count padded to six digits, for example 37 gives 000037.
            strKont = davEmp.Count.ToString.Trim
            strKont = StrDup(6 - Len(strKont), "0") & strKont
            ' Only the single-file options get a closing record from Alta_RegistroFinal.
            If mStaOpc <> 3 Then
                Call Alta_RegistroFinal()
            End If

            If grdEmp.CurrentRowIndex <> -1 Then
                grdEmp.CurrentRowIndex = 0
                grdEmp.Select(0)
            End If
            lblReg.Text = davEmp.Count.ToString

            FileClose(1)
            If mStaOpc = 3 Then
                FileClose(2)
            End If

            Beep()
            If mStaOpc = 3 Then
                MessageBox.Show("Archivos creados en: " & vbCr & strArch & vbCr & strArch2 & vbCr, "Archivos para SUA creados...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Archivo creado en: " & vbCr & strArch & vbCr, "Archivo para IMSS creado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            ' With no rows the files are still closed, so the output files exist but are empty.
            FileClose(1)
            If mStaOpc = 3 Then
                FileClose(2)
            End If
        End If
    End Sub
End Class
