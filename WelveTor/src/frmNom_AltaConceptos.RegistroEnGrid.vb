' Moves concept rows between a DataView-backed grid and the edit controls and fills readable
' description columns from the stored codes. Clicking a grid row copies its columns into private
' fields and controls, and Registra_EnGrid writes the controls back either as a new row or over
' the current row. The flag bolNuevoCdx chooses between these: the click handler clears it, and
' Registra_EnGrid sets it back to True after every write. So the next registration adds a row
' unless a row is clicked first. Buscar_ConceptoEnCdx separately checks the database view for a
' row matching strTipX and strPosX and reports the answer through bolExisteConCdx.
Imports System.Data.SqlClient

Partial Public Class frmNom_AltaConceptos
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

#End Region

#Region "Formateo Grid"

    ''' <summary>
    ''' Runs on both single and double click and loads the selected view row into the edit controls,
    ''' falling back to defaults for any unreadable column.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click

        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        ' An empty view has no row to load, so bolNuevoCdx keeps its value and a later
        ' registration still inserts.
        If davCdx.Count <= 0 Then
            Exit Sub
        End If
        ' From here on Registra_EnGrid overwrites the current grid row instead of adding one.
        bolNuevoCdx = False
        ' Recupera los datos del grid y los asigna a cada uno de los controles.
        strClaveTab = davCdx.Item(grdCdx.CurrentRowIndex)("aCve").ToString.Trim
        txtRen.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aPos").ToString.Trim
        ' Each column read sits in its own Try so that a missing column, or a DBNull that cannot
        ' convert, falls back to a default without stopping the other reads.
        Try
            strDesc = davCdx.Item(grdCdx.CurrentRowIndex)("aDes")
        Catch ex As Exception
            strDesc = ""
        End Try
        Try
            strCveSat = davCdx.Item(grdCdx.CurrentRowIndex)("aSatTipPerDed")
        Catch ex As Exception
            strCveSat = ""
        End Try
        Try
            ' The SAT key becomes a zero-based number here and is padded back to three digits
            ' below; a non-numeric or empty key falls to 0 and displays as "001".
            intCveSat = CInt(strCveSat) - 1
        Catch ex As Exception
            intCveSat = 0
        End Try
        If intCveSat < 0 Then intCveSat = 0
        ' Rebuilds the key as three digits, for example stored "5" gives intCveSat 4 and then
        ' "005", and stored "42" gives "042".
        strCveSat = StrDup(3 - Len((intCveSat + 1).ToString.Trim), "0") + CStr(intCveSat + 1.ToString.Trim)
        Try
            strUni = davCdx.Item(grdCdx.CurrentRowIndex)("aUni")
        Catch ex As Exception
            strUni = "0"
        End Try
        Try
            strSue = davCdx.Item(grdCdx.CurrentRowIndex)("aSue")
        Catch ex As Exception
            strSue = "0"
        End Try
        Try
            strHab = davCdx.Item(grdCdx.CurrentRowIndex)("aHab")
        Catch ex As Exception
            strHab = "0"
        End Try
        Try
            decFac = davCdx.Item(grdCdx.CurrentRowIndex)("aFac")
        Catch ex As Exception
            decFac = 1
        End Try
        ' A missing, zero or negative factor is forced to 1, the same rule Registra_EnGrid applies
        ' before saving.
        If decFac <= 0 Then decFac = 1
        Try
            strVec = davCdx.Item(grdCdx.CurrentRowIndex)("aVec")
        Catch ex As Exception
            ' The vector defaults to 100 zero characters, the same value a new row receives in
            ' Registra_EnGrid.
            strVec = StrDup(100, "0")
        End Try
        Try
            strTip = davCdx.Item(grdCdx.CurrentRowIndex)("aTip")
        Catch ex As Exception
            strTip = "0"
        End Try
        Try
            strFol = davCdx.Item(grdCdx.CurrentRowIndex)("aFol")
        Catch ex As Exception
            strFol = "00"
        End Try
        Try
            strMod = davCdx.Item(grdCdx.CurrentRowIndex)("aMod")
        Catch ex As Exception
            strMod = "0"
        End Try
        Try
            strPtu = davCdx.Item(grdCdx.CurrentRowIndex)("aPtu")
        Catch ex As Exception
            strPtu = "0"
        End Try
        Try
            strIngVar = davCdx.Item(grdCdx.CurrentRowIndex)("aIng")
        Catch ex As Exception
            strIngVar = "0"
        End Try
        Try
            strDem = davCdx.Item(grdCdx.CurrentRowIndex)("aDem")
        Catch ex As Exception
            strDem = "0"
        End Try
        Try
            strEspOpc = davCdx.Item(grdCdx.CurrentRowIndex)("aEspOpc")
        Catch ex As Exception
            strEspOpc = "0"
        End Try
        Try
            strEspSue = davCdx.Item(grdCdx.CurrentRowIndex)("aEspSue")
        Catch ex As Exception
            strEspSue = "0"
        End Try
        Try
            decEspPor = davCdx.Item(grdCdx.CurrentRowIndex)("aEspPor")
        Catch ex As Exception
            decEspPor = 0
        End Try
        Try
            decEspFij = davCdx.Item(grdCdx.CurrentRowIndex)("aEspFij")
        Catch ex As Exception
            decEspFij = 0
        End Try
        ' Asignar Descripcion del Concepto.
        txtDesc.Text = strDesc.Trim
        txtCveSat.Text = strCveSat

        ' Seleccionar Unidad.
        Try
            ' The string index converts implicitly to an integer; a non-numeric value or an index
            ' outside the list throws, and the catch selects the first item and resets the field
            ' to match.
            cmbUni.SelectedIndex = strUni
        Catch ex As Exception
            cmbUni.SelectedIndex = 0
            strUni = "0"
        End Try

        ' Seleccionar Base Sueldo.
        Try
            cmbSue.SelectedIndex = strSue
        Catch ex As Exception
            cmbSue.SelectedIndex = 0
            strSue = "0"
        End Try

        ' Seleccionar Generador Habilitacion.
        Try
            cmbHab.SelectedIndex = strHab
        Catch ex As Exception
            cmbHab.SelectedIndex = 0
            strHab = "0"
        End Try

        ' Asignar Factor 1.
        txtFac.Text = Format(decFac, "##0.0000")

        ' Seleccionar Tipo.
        Try
            cmbTip.SelectedIndex = strTip
        Catch ex As Exception
            cmbTip.SelectedIndex = 0
            strTip = "0"
        End Try

        ' Seleccionar Folio.
        Try
            cmbFol.SelectedIndex = strFol
        Catch ex As Exception
            cmbFol.SelectedIndex = 0
            strFol = "00"
        End Try
        ' A type other than the first may not keep folio index 0, so the folio moves to index 1
        ' and strFol is kept in step as "01".
        If cmbTip.SelectedIndex > 0 Then
            If cmbFol.SelectedIndex = 0 Then
                cmbFol.SelectedIndex = 1
                strFol = "01"
            End If
        End If

        ' Seleccionar Modifica.
        Try
            cmbMod.SelectedIndex = strMod
        Catch ex As Exception
            cmbMod.SelectedIndex = 0
            strMod = "0"
        End Try

        ' Seleccionar Participacion Utilidades.
        Try
            cmbPtu.SelectedIndex = strPtu
        Catch ex As Exception
            cmbPtu.SelectedIndex = 0
            strPtu = "0"
        End Try

        ' Seleccionar Ingreso Variable.
        Try
            cmbIngVar.SelectedIndex = strIngVar
        Catch ex As Exception
            cmbIngVar.SelectedIndex = 0
            strIngVar = "0"
        End Try

        ' Asignar Especiales Rango Dias.
        Try
            nudEspOpc.Value = CInt(strEspOpc)
        Catch ex As Exception
            nudEspOpc.Value = 0
            strEspOpc = "0"
        End Try

        ' Seleccionar Especiales Sueldos.
        Try
            cmbEspSue.SelectedIndex = strEspSue
        Catch ex As Exception
            cmbEspSue.SelectedIndex = 0
            strEspSue = "0"
        End Try
        ' Overrides whatever the Try above selected, so the combo always shows index 0 while
        ' strEspSue still holds the loaded value; Registra_EnGrid saves the combo index, not the
        ' field.
        cmbEspSue.SelectedIndex = 0 ' Siempre seleccionar a integrado.

        ' Asignar Especiales Porcentaje.
        txtEspPor.Text = Format(decEspPor, "#0.00")

        ' Asignar Especiales Fija.
        txtEspFij.Text = Format(decEspFij, "#,##0.00")

        ' Selecciona la fila actual
        grdCdx.Select(grdCdx.CurrentRowIndex)

        ' Se hacen visibles los botones de Borrar y Grabar.
        btnBorrar.Visible = True
        btnGrabar.Visible = True
        ActivarInactivar_Grabar(False)
        ' Type index 0 resets the folio to index 0 and locks it, index 1 unlocks it, and any other
        ' index leaves the folio's enabled state unchanged.
        Select Case cmbTip.SelectedIndex
            Case 0
                cmbFol.SelectedIndex = 0
                cmbFol.Enabled = False
            Case 1
                cmbFol.Enabled = True
        End Select
        ' Por último: se pasa el foco a la clave SAT
        txtCveSat.Focus()

    End Sub

#End Region

#Region "Búsqueda en Base de Datos.vb"

    ''' <summary>
    ''' Sets bolExisteConCdx to True only when the view returns at least one row for the current
    ''' strTipX and strPosX, which callers must set first; any error is shown in a message box and
    ''' leaves the flag False.
    ''' </summary>
    Private Sub Buscar_ConceptoEnCdx()
        Try
            bolExisteConCdx = False
            cnnBDNomCdx3.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx3.Open()
            strCdx3 = "SELECT * FROM vwNom" &
                " WHERE aTip = @aTip" &
                " AND aPos = @aPos"
            cmdCdx3 = New SqlClient.SqlCommand(strCdx3, cnnBDNomCdx3)
            ' A Nothing field is sent as an empty string, so the parameter always carries a value.
            cmdCdx3.Parameters.AddWithValue("@aTip", If(strTipX, ""))
            cmdCdx3.Parameters.AddWithValue("@aPos", If(strPosX, ""))
            dapCdx3.SelectCommand = cmdCdx3
            darCdx3 = cmdCdx3.ExecuteReader()
            If darCdx3.HasRows Then
                If darCdx3.Read Then
                    bolExisteConCdx = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            ' Cleanup runs on success and failure alike, closing the reader before the connection
            ' it reads from.
            cmdCdx3.Dispose()
            dapCdx3.Dispose()
            If darCdx3 IsNot Nothing Then darCdx3.Close()
            cnnBDNomCdx3.Close()
            cnnBDNomCdx3.Dispose()
        End Try
    End Sub

#End Region

#Region "Funciones y Procedimientos Personales de Procesamiento"

    ''' <summary>
    ''' Returns the form to its starting state: clears the tab selection, locks the row and
    ''' registration controls, reloads the grid format and fields, and hides delete and save.
    ''' </summary>
    Private Sub Proceso_cancelar()
        ' inicializa la variable de listbox y comboboxs al principio
        cmbTab.SelectedItem = Nothing
        ' tambien Deshabilita los controles NO fijos
        txtRen.Enabled = False
        ActivarInactivar_Registro(False)
        cmbTab.Enabled = True
        Carga_FormatoCdx()
        Inicializar_Campos()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        ' Por último: se pasa el foco al renglón
        txtRen.Focus()
    End Sub

    ''' <summary>
    ''' Writes the controls into the grid first and only then clears them, because Registra_EnGrid
    ''' reads its values from those controls.
    ''' </summary>
    Private Sub Proceso_Registrar()
        Registra_EnGrid()
        Finalizar_ProcesoRegistrar()
    End Sub

    ''' <summary>
    ''' Clears the entry fields, hides delete and save, removes any error mark on the row box and
    ''' returns focus there for the next entry.
    ''' </summary>
    Private Sub Finalizar_ProcesoRegistrar()
        Inicializar_Registro()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        ActivarInactivar_Grabar(True)
        ErrorProv.SetError(Me.txtRen, "")
        txtRen.Focus()
    End Sub

#End Region

    ''' <summary>
    ''' The table must be prepared and filled before carga_Vista can write description columns into
    ''' its rows.
    ''' </summary>
    Private Sub Exhibe_Conceptos()
        Inicializar_Tabla()
        Exhibe_Cdx()
        carga_Vista()
        txtRen.Focus()
    End Sub

    ''' <summary>
    ''' Walks the loaded rows and writes a readable text for each stored code; a code not listed
    ''' leaves its description unchanged, for example aPtu "3" becomes "Ambos".
    ''' </summary>
    Private Sub carga_Vista()
        If davCdx.Count <= 0 Then Exit Sub
        ' The view's count bounds the loop while rows are read from the table "tblCdx" by
        ' position.
        For intI = 0 To davCdx.Count - 1     'Cargar grid
            ' A failure on one row is swallowed so the remaining rows are still described.
            Try
                dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                ' UNI      aDUni
                strUniC = dr1("aUni")
                Select Case strUniC
                    Case "0" : dr1("aDuni") = "Dias"
                    Case "1" : dr1("aDuni") = "Horas"
                    Case "2" : dr1("aDuni") = "Unidad"
                End Select
                ' SUE      aDSue
                strSueC = dr1("aSue")
                Select Case strSueC
                    Case "0" : dr1("aDsue") = "Diario"
                    Case "1" : dr1("aDsue") = "Integrado"
                End Select
                ' HAB
                strHabC = dr1("aHab")
                Select Case strHabC
                    Case "0" : dr1("aDhab") = "Cantidad"
                    Case "1" : dr1("aDhab") = "Unitario"
                    Case "2" : dr1("aDhab") = "Cantidad y Unitario"
                End Select
                ' aCve aDcve
                strCveC = dr1("aCve")
                Select Case strCveC
                    Case "0" : dr1("aDcve") = "PERCEPCIONES"
                    Case "1" : dr1("aDcve") = "DEDUCCIONES"
                End Select
                ' Tip      aDtip
                strTipC = dr1("aTip")
                Select Case strTipC
                    Case "0" : dr1("aDtip") = "Valor"
                    Case "1" : dr1("aDtip") = "Préstamo"
                    Case "2" : dr1("aDtip") = "Ahorro"
                End Select
                ' MOD      aDMod
                strModC = dr1("aMod")
                Select Case strModC
                    Case "0" : dr1("aDmod") = "No"
                    Case "1" : dr1("aDmod") = "Si"
                End Select
                ' Ptu      aDPtu
                strPtuC = dr1("aPtu")
                Select Case strPtuC
                    Case "0" : dr1("aDptu") = "No"
                    Case "1" : dr1("aDptu") = "Dias"
                    Case "2" : dr1("aDptu") = "Ingreso"
                    Case "3" : dr1("aDptu") = "Ambos"
                End Select
                ' Ing      aDiv
                strIngC = dr1("aIng")
                Select Case strIngC
                    Case "0" : dr1("aDiv") = "No"
                    Case "1" : dr1("aDiv") = "Si"
                End Select
            Catch ex As Exception
            End Try
        Next

        'Cargar contadores...
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Copies the edit controls into the view, adding a row when bolNuevoCdx is True and otherwise
    ''' overwriting the row at the grid's current index.
    ''' </summary>
    Private Sub Registra_EnGrid()

        ' Validar Folio, factor y vector para cuando cambia el tabulador.
        If strFolio = Nothing Then
            strFolio = ""
        End If
        If decFac <= 0 Then decFac = 1

        If bolNuevoCdx Then 'Cdx.
            Try
                ' AddNew creates a pending row, and EndEdit commits it to the view once every
                ' column is set.
                Dim davRowCdx As DataRowView = davCdx.AddNew
                davRowCdx.BeginEdit()
                davRowCdx.Item("aCve") = strConcepto
                davRowCdx.Item("aPos") = txtRen.Text
                ' The combined id is the concept key followed by the trimmed row number, for
                ' example "0" and "12 " give "012".
                davRowCdx.Item("aCid") = strConcepto & txtRen.Text.Trim
                davRowCdx.Item("aDes") = txtDesc.Text.Trim
                davRowCdx.Item("aSatTipPerDed") = txtCveSat.Text
                ' Code columns store the selected index as text and the matching description
                ' column stores the item text, the same pairs carga_Vista fills.
                davRowCdx.Item("aUni") = cmbUni.SelectedIndex.ToString
                davRowCdx.Item("aDuni") = cmbUni.SelectedItem.trim
                davRowCdx.Item("aSue") = cmbSue.SelectedIndex.ToString
                davRowCdx.Item("aDsue") = cmbSue.SelectedItem.ToString
                davRowCdx.Item("aHab") = cmbHab.SelectedIndex.ToString
                davRowCdx.Item("aDhab") = cmbHab.SelectedItem.trim
                davRowCdx.Item("aFac") = decFac
                ' A new row always starts with a zeroed vector and aDem "0", whereas an update
                ' keeps the strVec and strDem loaded by the click handler.
                davRowCdx.Item("aVec") = StrDup(100, "0")
                davRowCdx.Item("aTip") = cmbTip.SelectedIndex.ToString
                davRowCdx.Item("aDtip") = cmbTip.SelectedItem.trim
                ' The folio column stores the item text, not its index, unlike the other combo
                ' columns.
                davRowCdx.Item("aFol") = cmbFol.SelectedItem.ToString
                davRowCdx.Item("aMod") = cmbMod.SelectedIndex.ToString
                davRowCdx.Item("aDmod") = cmbMod.SelectedItem.ToString
                davRowCdx.Item("aPtu") = cmbPtu.SelectedIndex.ToString
                davRowCdx.Item("aDptu") = cmbPtu.SelectedItem.ToString
                davRowCdx.Item("aIng") = cmbIngVar.SelectedIndex.ToString
                davRowCdx.Item("aDiv") = cmbIngVar.SelectedItem.ToString
                davRowCdx.Item("aDem") = "0"
                davRowCdx.Item("aEspOpc") = nudEspOpc.Value.ToString
                davRowCdx.Item("aEspSue") = cmbEspSue.SelectedIndex.ToString
                davRowCdx.Item("aEspPor") = decEspPor
                davRowCdx.Item("aEspFij") = decEspFij
                davRowCdx.EndEdit()
            Catch exc As Exception
                MessageBox.Show(exc.Message)
            End Try
        Else  'Actualiza Cdx
            Try
                ' Writes to whatever row the grid currently points at, so the grid position must
                ' not have moved since the row was clicked.
                davCdx.Item(grdCdx.CurrentRowIndex)("aCve") = strConcepto
                davCdx.Item(grdCdx.CurrentRowIndex)("aPos") = txtRen.Text
                davCdx.Item(grdCdx.CurrentRowIndex)("aCid") = strConcepto & txtRen.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex)("aDes") = txtDesc.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex)("aSatTipPerDed") = txtCveSat.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex)("aUni") = cmbUni.SelectedIndex.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aDuni") = cmbUni.SelectedItem.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aSue") = cmbSue.SelectedIndex.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aDsue") = cmbSue.SelectedItem.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aHab") = cmbHab.SelectedIndex.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aDhab") = cmbHab.SelectedItem.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aFac") = decFac
                davCdx.Item(grdCdx.CurrentRowIndex)("aVec") = strVec
                davCdx.Item(grdCdx.CurrentRowIndex)("aTip") = cmbTip.SelectedIndex.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aDtip") = cmbTip.SelectedItem.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aFol") = cmbFol.SelectedItem.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aMod") = cmbMod.SelectedIndex.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aDmod") = cmbMod.SelectedItem.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aPtu") = cmbPtu.SelectedIndex.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aDptu") = cmbPtu.SelectedItem.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aIng") = cmbIngVar.SelectedIndex.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aDiv") = cmbIngVar.SelectedItem.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aDem") = strDem.Trim
                davCdx.Item(grdCdx.CurrentRowIndex)("aEspOpc") = nudEspOpc.Value.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aEspSue") = cmbEspSue.SelectedIndex.ToString
                davCdx.Item(grdCdx.CurrentRowIndex)("aEspPor") = decEspPor
                davCdx.Item(grdCdx.CurrentRowIndex)("aEspFij") = decEspFij
            Catch exc As Exception
                MessageBox.Show(exc.Message)
            End Try
        End If
        'Cargar contadores...
        lblReg.Text = davCdx.Count.ToString
        ' Resetting the flag means the next registration inserts unless a grid row is clicked
        ' again.
        bolNuevoCdx = True
    End Sub

End Class
