' Handles the records of a payroll-concept capture screen. Rows for the current concept are read
' from the vwCon view into the DataSet dasCdx, exposed through the DataView davCdx and bound to
' grdCdx. Registra_EnGridAut copies the form's values into davCdx, and Grabar_Tabla then sends
' every pending row change to table NomCon through the adapter dapCdx before resetting the form.
' The bolNuevoCdx flag chooses between adding a row and editing the current one, and davCdx's row
' count decides which toolbar buttons are enabled. Lookup routines set bolExisteTab and
' bolExisteCon to report whether a concept/position pair exists in vwCon or is used in vwNom.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Partial Public Class frmNom_AltaConceptos
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Procedimientos"

    'Registra en el grid de autorización los datos
    Private Sub Registra_EnGridAut()

        ' A factor of zero or below is replaced by 1 before either branch stores it in aFac, so 0
        ' or -2.5 becomes 1 while 0.5 is kept as is.
        If decFac <= 0 Then decFac = 1
        'Verifica si es un nuevo registro o si es una modificación
        If bolNuevoCdx Then
            ' The new row takes its values from the str variables already prepared by the caller,
            ' not from the controls as the edit branch does.
            Try
                With davCdx
                    'Primero se agrega un nuevo registro y después se actualiza el mismo
                    Dim drvBusca As DataRowView = davCdx.AddNew
                    drvBusca.BeginEdit()
                    drvBusca("aCve") = strConcepto
                    drvBusca("aPos") = strRen
                    ' The row id is the concept key followed by the position. For example, key "P"
                    ' and position "05" give "P05", which fits the 3-character @aCid parameter.
                    drvBusca("aCid") = strConcepto + strRen
                    drvBusca("aDes") = strDesc
                    drvBusca("aSatTipPerDed") = txtCveSat.Text
                    drvBusca("aUni") = strUni
                    drvBusca("aDuni") = strDuni
                    drvBusca("aSue") = strSue
                    drvBusca("aDsue") = strDsue
                    drvBusca("aHab") = strHab
                    drvBusca("aDhab") = strDhab
                    drvBusca("aFac") = decFac
                    ' A new row starts its aVec with 100 "0" characters, matching the
                    ' 100-character size of the @aVec parameter.
                    drvBusca("aVec") = StrDup(100, "0")
                    drvBusca("aTip") = strTip
                    drvBusca("aDtip") = strDtip
                    drvBusca("aFol") = strFol
                    drvBusca("aMod") = strMod
                    drvBusca("aDmod") = strDmod
                    drvBusca("aPtu") = strPtu
                    drvBusca("aDptu") = strDptu
                    drvBusca("aIng") = strIngVar
                    drvBusca("aDiv") = strDingVar
                    drvBusca("aDem") = strDem
                    drvBusca("aEspOpc") = strEspOpc
                    drvBusca("aEspSue") = strEspSue
                    drvBusca("aEspPor") = decEspPor
                    drvBusca("aEspFij") = decEspFij
                    drvBusca.EndEdit()
                End With
            Catch exc As Exception
                ' An error only shows a message. The routine still goes on to refresh the record
                ' count and reset the flag.
                MessageBox.Show(exc.Message)
            End Try
        Else
            'Se edita el actual
            Try
                'En el grid de autorización se va a editar el registro
                With davCdx
                    ' Editing writes straight into the row at the grid's current index, so that
                    ' index must point to a row of davCdx. The row moves to the Modified state,
                    ' and the adapter then sends it through the UpdateCommand.
                    davCdx(grdCdx.CurrentRowIndex).Item("aCve") = strConcepto
                    davCdx(grdCdx.CurrentRowIndex).Item("aPos") = txtRen.Text
                    davCdx(grdCdx.CurrentRowIndex).Item("aCid") = strConcepto + txtRen.Text.Trim
                    davCdx(grdCdx.CurrentRowIndex).Item("aDes") = txtDesc.Text.Trim
                    davCdx(grdCdx.CurrentRowIndex).Item("aSatTipPerDed") = txtCveSat.Text.Trim
                    ' Each combo box stores its SelectedIndex as text in the code column and its
                    ' item text in the matching description column. For example, choosing the
                    ' third item of cmbUni stores "2" in aUni.
                    davCdx(grdCdx.CurrentRowIndex).Item("aUni") = cmbUni.SelectedIndex.ToString
                    ' If a combo box has no selected item, ToString fails here and the Catch takes
                    ' over. Any columns assigned before that point keep their new values.
                    davCdx(grdCdx.CurrentRowIndex).Item("aDuni") = cmbUni.SelectedItem.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aSue") = cmbSue.SelectedIndex.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aDsue") = cmbSue.SelectedItem.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aHab") = cmbHab.SelectedIndex.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aDhab") = cmbHab.SelectedItem.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aFac") = decFac
                    davCdx(grdCdx.CurrentRowIndex).Item("aVec") = strVec
                    davCdx(grdCdx.CurrentRowIndex).Item("aTip") = cmbTip.SelectedIndex.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aDtip") = cmbTip.SelectedItem.ToString
                    ' aFol takes the item text instead of the index and has no description column.
                    davCdx(grdCdx.CurrentRowIndex).Item("aFol") = cmbFol.SelectedItem.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aMod") = cmbMod.SelectedIndex.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aDmod") = cmbMod.SelectedItem.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aPtu") = cmbPtu.SelectedIndex.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aDptu") = cmbPtu.SelectedItem.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aIng") = cmbIngVar.SelectedIndex.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aDiv") = cmbIngVar.SelectedItem.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aDem") = strDem
                    ' The option value from the numeric control is stored as text; a value of 1
                    ' becomes "1" for the 1-character @aEspOpc parameter.
                    davCdx(grdCdx.CurrentRowIndex).Item("aEspOpc") = nudEspOpc.Value.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aEspSue") = cmbEspSue.SelectedIndex.ToString
                    davCdx(grdCdx.CurrentRowIndex).Item("aEspPor") = decEspPor
                    davCdx(grdCdx.CurrentRowIndex).Item("aEspFij") = decEspFij
                End With
            Catch exc As Exception
                MessageBox.Show(exc.Message)
            End Try
        End If     '   If bolNuevoCdx Then
        ' The count is refreshed whether or not the add or edit succeeded. The flag is then set
        ' back to "new", so the next call adds a row unless a caller clears the flag again.
        lblReg.Text = davCdx.Count.ToString
        'Deshabilita los autorizantes. Hasta que realmente cambie el valor del grid
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Writes every pending change in table "tblCdx" of dasCdx to NomCon. The insert, update and
    ''' delete commands are rebuilt on each call over cnnBDNomCdx.
    ''' </summary>
    Private Sub Grabar_Tabla()
        'Valida información
        strClaveTab = strConcepto + txtRen.Text
        Try
            ' The connection is opened here and closed in Finally. The adapter's Update finds it
            ' already open and leaves it that way.
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            'Crea los comandos para los eventos Insert, Update y Delete
            Dim cmdInsCdx As New SqlCommand("Insert NomCon " _
            + "(NomCon_Cve,NomCon_Pos,NomCon_Cid,NomCon_Des,NomCon_Uni,NomCon_Sue,NomCon_Hab,NomCon_Fac,NomCon_Vec,NomCon_Tip,NomCon_Fol,NomCon_Mod,NomCon_Ptu,NomCon_Ing,NomCon_Dem,NomCon_Opc,NomCon_Sdi,NomCon_Por,NomCon_Fij,NomCon_SatTipPerDed) " _
            + "values (" _
            + "@aCveCon," _
            + "@aPos," _
            + "@aCid," _
            + "@aDes," _
            + "@aUni," _
            + "@aSue," _
            + "@aHab," _
            + "@aFac," _
            + "@aVec," _
            + "@aTip," _
            + "@aFol," _
            + "@aMod," _
            + "@aPtu," _
            + "@aIng," _
            + "@aDem," _
            + "@aEspOpc," _
            + "@aEspSue," _
            + "@aEspPor," _
            + "@aEspFij," _
            + "@aSatTipPerDed)")

            'Agrega los parámetros del Insert command
            cmdInsCdx.Parameters.Add("@aCveCon", SqlDbType.Char).Value = If(strConcepto, "")
            ' Parameters given a source column take their value from that column of each row when
            ' Update runs. @aCveCon instead has one fixed value, strConcepto (or "" when it is
            ' Nothing), shared by every inserted row.
            cmdInsCdx.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            cmdInsCdx.Parameters.Add("@aCid", SqlDbType.Char, 3, "aCid")
            cmdInsCdx.Parameters.Add("@aDes", SqlDbType.Char, 80, "aDes")
            cmdInsCdx.Parameters.Add("@aUni", SqlDbType.Char, 1, "aUni")
            cmdInsCdx.Parameters.Add("@aSue", SqlDbType.Char, 1, "aSue")
            cmdInsCdx.Parameters.Add("@aHab", SqlDbType.Char, 1, "aHab")
            ' Decimal parameters declare size 9 and read aFac, aEspPor and aEspFij from the row.
            cmdInsCdx.Parameters.Add("@aFac", SqlDbType.Decimal, 9, "aFac")
            cmdInsCdx.Parameters.Add("@aVec", SqlDbType.Char, 100, "aVec")
            cmdInsCdx.Parameters.Add("@aTip", SqlDbType.Char, 1, "aTip")
            cmdInsCdx.Parameters.Add("@aFol", SqlDbType.Char, 2, "aFol")
            cmdInsCdx.Parameters.Add("@aMod", SqlDbType.Char, 1, "aMod")
            cmdInsCdx.Parameters.Add("@aPtu", SqlDbType.Char, 1, "aPtu")
            cmdInsCdx.Parameters.Add("@aIng", SqlDbType.Char, 1, "aIng")
            cmdInsCdx.Parameters.Add("@aDem", SqlDbType.Char, 2, "aDem")
            cmdInsCdx.Parameters.Add("@aEspOpc", SqlDbType.Char, 1, "aEspOpc")
            cmdInsCdx.Parameters.Add("@aEspSue", SqlDbType.Char, 1, "aEspSue")
            cmdInsCdx.Parameters.Add("@aEspPor", SqlDbType.Decimal, 9, "aEspPor")
            cmdInsCdx.Parameters.Add("@aEspFij", SqlDbType.Decimal, 9, "aEspFij")
            cmdInsCdx.Parameters.Add("@aSatTipPerDed", SqlDbType.Char, 3, "aSatTipPerDed")

            cmdInsCdx.Connection = cnnBDNomCdx
            ' Giving the adapter an InsertCommand lets Update send Added rows; rows in any other
            ' state use the commands set below.
            dapCdx.InsertCommand = cmdInsCdx

            ' NomCon_Cve is written as a literal built by PreparaStr from the current concept key,
            ' so a blank key stores NULL. Each updated row is matched on NomCon_Con through the
            ' row's aCon value.
            Dim cmdUpdCdx As New SqlCommand("Update NomCon Set " _
            + "NomCon_Cve = " & PreparaStr(strConcepto) & ", " _
            + "NomCon_Pos = @aPos, " _
            + "NomCon_Cid = @aCid, " _
            + "NomCon_Des = @aDes, " _
            + "NomCon_Uni = @aUni, " _
            + "NomCon_Sue = @aSue, " _
            + "NomCon_Hab = @aHab, " _
            + "NomCon_Fac = @aFac, " _
            + "NomCon_Vec = @aVec, " _
            + "NomCon_Tip = @aTip, " _
            + "NomCon_Fol = @aFol, " _
            + "NomCon_Mod = @aMod, " _
            + "NomCon_Ptu = @aPtu, " _
            + "NomCon_Ing = @aIng, " _
            + "NomCon_Dem = @aDem, " _
            + "NomCon_Opc = @aEspOpc, " _
            + "NomCon_Sdi = @aEspSue, " _
            + "NomCon_Por = @aEspPor, " _
            + "NomCon_Fij = @aEspFij, NomCon_SatTipPerDed = @aSatTipPerDed " _
            + "Where NomCon_Con=@aCon")

            'Parámetros del Update command
            cmdUpdCdx.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdUpdCdx.Parameters.Add("@aCve", SqlDbType.Char, 1, "aCve")
            cmdUpdCdx.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            cmdUpdCdx.Parameters.Add("@aCid", SqlDbType.Char, 3, "aCid")
            cmdUpdCdx.Parameters.Add("@aDes", SqlDbType.Char, 80, "aDes")
            cmdUpdCdx.Parameters.Add("@aUni", SqlDbType.Char, 1, "aUni")
            cmdUpdCdx.Parameters.Add("@aSue", SqlDbType.Char, 1, "aSue")
            cmdUpdCdx.Parameters.Add("@aHab", SqlDbType.Char, 1, "aHab")
            cmdUpdCdx.Parameters.Add("@aFac", SqlDbType.Decimal, 9, "aFac")
            cmdUpdCdx.Parameters.Add("@aVec", SqlDbType.Char, 100, "aVec")
            cmdUpdCdx.Parameters.Add("@aTip", SqlDbType.Char, 1, "aTip")
            cmdUpdCdx.Parameters.Add("@aFol", SqlDbType.Char, 2, "aFol")
            cmdUpdCdx.Parameters.Add("@aMod", SqlDbType.Char, 1, "aMod")
            cmdUpdCdx.Parameters.Add("@aPtu", SqlDbType.Char, 1, "aPtu")
            cmdUpdCdx.Parameters.Add("@aIng", SqlDbType.Char, 1, "aIng")
            cmdUpdCdx.Parameters.Add("@aDem", SqlDbType.Char, 2, "aDem")
            cmdUpdCdx.Parameters.Add("@aEspOpc", SqlDbType.Char, 1, "aEspOpc")
            cmdUpdCdx.Parameters.Add("@aEspSue", SqlDbType.Char, 1, "aEspSue")
            cmdUpdCdx.Parameters.Add("@aEspPor", SqlDbType.Decimal, 9, "aEspPor")
            cmdUpdCdx.Parameters.Add("@aEspFij", SqlDbType.Decimal, 9, "aEspFij")
            cmdUpdCdx.Parameters.Add("@aSatTipPerDed", SqlDbType.Char, 3, "aSatTipPerDed")
            ' The update command shares the open connection with the insert and delete commands,
            ' so all three run inside the same open/close window.
            cmdUpdCdx.Connection = cnnBDNomCdx
            dapCdx.UpdateCommand = cmdUpdCdx

            'Comando que se ejecuta cuando la fila se borra de las tablas
            Dim cmdDelCdx As New SqlCommand("Delete NomCon " _
            + "Where NomCon_Con=@aCon")
            ' Deleted rows are matched by their original aCon key only.
            cmdDelCdx.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdDelCdx.Connection = cnnBDNomCdx
            dapCdx.DeleteCommand = cmdDelCdx

            ' Hace que los cambios se reflejen en la base de datos.
            dapCdx.Update(dasCdx, "tblCdx")
            ' The beep is reached only if Update finished without an exception. Update sends
            ' Added, Modified and Deleted rows according to their RowState.
            Beep()
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            ' The adapter and connection are released whatever the outcome. Exhibe_Cdx assigns a
            ' new SelectCommand before its next Fill.
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
        ' The form is reset and focus goes back to the position field, whether or not the save
        ' succeeded.
        Proceso_cancelar()
        Inicializar_Tabla()
        txtRen.Focus()
    End Sub

    'Función para llenar el grid de celdas
    Private Sub Exhibe_Cdx()
        'Exhibe los datos de matriz en la tabla
        Try
            ' Loading uses cnnBDNom, a different connection object from the one Grabar_Tabla and
            ' Carga_FormatoCdx use.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            'Carga el grid de registros
            strCdx = "SELECT * FROM vwCon WHERE aCve = " _
            + PreparaStr(strConcepto) _
            + " ORDER BY aPos"
            ' Rows are filtered on the concept key and ordered by position; a blank key makes
            ' PreparaStr produce "aCve = NULL".
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNom)
            ' A fresh DataSet is created on each load, so row changes not yet saved are dropped
            ' from what the grid shows.
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                ' The DataView created on the line above is replaced right away by the table's
                ' DefaultView, and the grid binds to that.
                davCdx = dasCdx.Tables("tblCdx").DefaultView()
                grdCdx.DataSource = davCdx

                'Posiciona el grid en el primer renglón
                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

        ' This reads davCdx after the Finally, so the count shown is of whatever view was last
        ' assigned.
        lblReg.Text = davCdx.Count.ToString
        Botones_ImprimeModifica()
    End Sub

    'Detalle del concepto
    Private Sub Leer_Cdx()
        ' ExecuteReader needs cnnBDNom to be open already. This routine neither opens nor closes
        ' it, so the caller owns the connection's state.
        Try
            bolExisteTab = False
            strTab = "SELECT * FROM vwCon WHERE aCve = " _
                   + PreparaStr(strConcepto) _
                   + " AND aPos = " _
                   + PreparaStr(strRen)
            cmdTab = New SqlCommand(strTab, cnnBDNom)
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDNom)
            darTab = cmdTab.ExecuteReader()
            ' bolExisteTab becomes True only when at least one row for this concept and position
            ' was read; any error leaves it False.
            If darTab.HasRows Then
                If darTab.Read Then
                    bolExisteTab = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdTab.Dispose()
            dapTab.Dispose()
            darTab.Close()
        End Try
    End Sub   'Private Sub Leer_Cdx 

    'Verifica si el concepto se encuentra en alguna nómina
    Private Sub Buscar_ConceptoEnNomina()
        ' Follows the same pattern as Leer_Cdx, but on cnnBDNomCon and vwNom. It matches the
        ' concept key against aTip, and the caller must have opened cnnBDNomCon first.
        Try
            bolExisteCon = False
            strCon = "SELECT * FROM vwNom WHERE aTip = " & PreparaStr(strConcepto) & " AND aPos = " & PreparaStr(strRen)
            cmdCon = New SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader()
            If darCon.HasRows Then
                If darCon.Read Then bolExisteCon = True
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
        End Try
    End Sub   'Private Sub Buscar_ConceptoEnNomina

    ''' <summary>
    ''' Toolbar button 4 is enabled in both branches. Only button 6 depends on whether davCdx has
    ''' rows.
    ''' </summary>
    Private Sub Botones_ImprimeModifica()
        If davCdx.Count > 0 Then
            'El boton imprimir y modificar se habilitan si hay una nómina
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = True
        Else
            'El boton modificar se deshabilita si no hay una nómina
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = False
        End If
    End Sub

    'Carga el formato de celdas
    Private Sub Carga_FormatoCdx()
        'Lee 1 registro con conceptos = clave
        strClave = StrDup(1, "9")
        ' strClave is "9", so the grid is reloaded with the vwCon rows whose aCve is "9". Clearing
        ' dasCdx first keeps those rows from being added to the ones already loaded.
        Try
            dasCdx.Clear()
            ' This shares cnnBDNomCdx with Grabar_Tabla and is opened and closed within this
            ' routine.
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            'Carga el grid de registros
            strCdx = "SELECT * FROM vwCon " _
                   + "WHERE aCve  = " _
                   + PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNomCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView
            ' Binding to the DefaultView means the grid reflects rows added or edited through
            ' davCdx before they are saved.
            davCdx = dasCdx.Tables("tblCdx").DefaultView()
            grdCdx.DataSource = davCdx
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Unlocks the position field for a new entry and clears its error mark. Disabling the record
    ''' fields also clears them, because ActivarInactivar_Registro calls Limpiar_Registro.
    ''' </summary>
    Private Sub Inicializar_Registro()
        txtRen.Enabled = True
        txtRen.Text = ""
        ErrorProv.SetError(txtRen, "")
        'Inicializa los nombres
        ActivarInactivar_Registro(False)   'Desactiva los registros
    End Sub

    'Permite habilitar el botón de grabar y de cancelar
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        ' Button 2 and button 6 always share the same state here.
        tbaPrincipal.Buttons(2).Enabled = bolValor  'Botón de grabar
        tbaPrincipal.Buttons(6).Enabled = bolValor
    End Sub

    'Inicializa los campos del formulario
    Private Sub Inicializar_Campos()
        ' Text fields are cleared and bolNuevoCdx is set first. The position field is then locked
        ' and the save buttons are set from the row count.
        Inicializar_camposTxt()
        txtRen.Enabled = False
        ActivarInactivar_Registro(False)
        Inicializa_Registro()
    End Sub

    ''' <summary>
    ''' Unlike Inicializar_Campos, this keeps the position field editable and leaves bolNuevoCdx and
    ''' lblReg unchanged.
    ''' </summary>
    Private Sub Inicializar_Tabla()
        txtRen.Enabled = True
        ActivarInactivar_Registro(False)
        Inicializa_Registro()
        txtRen.Focus()
    End Sub

    ''' <summary>
    ''' Hides the record-level buttons. The toolbar's save buttons are enabled only while davCdx
    ''' holds at least one row.
    ''' </summary>
    Private Sub Inicializa_Registro()
        ActivarInactivar_BotonesRegistro(False)
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
    End Sub

    'Inicializa los nombres de la tabla de estados
    Private Sub Inicializar_camposTxt()
        'Inicializa los nombres
        txtRen.Text = ""
        ' Clearing the record fields also resets every combo box to index 0, so each combo box
        ' must contain at least one item.
        ErrorProv.SetError(txtRen, "")
        Limpiar_Registro()
        lblReg.Text = ""
        ErrorProv.SetError(txtRen, "")
        ' The next Registra_EnGridAut call will add a new row instead of editing the grid's
        ' current one.
        bolNuevoCdx = True   'Para indicar que la forma esta en nuevo estado de captura
    End Sub

    'Permite activar y desactivar el registro
    Private Sub ActivarInactivar_Registro(ByVal bolValor As Boolean)
        ' The record is cleared before fields are enabled or disabled, so calling this with either
        ' value also wipes the current entry.
        Limpiar_Registro()
        txtDesc.Enabled = bolValor
        txtCveSat.Enabled = bolValor
        cmbUni.Enabled = bolValor
        cmbSue.Enabled = bolValor
        cmbHab.Enabled = bolValor
        txtFac.Enabled = bolValor
        cmbTip.Enabled = bolValor
        cmbFol.Enabled = bolValor
        cmbMod.Enabled = bolValor
        cmbPtu.Enabled = bolValor
        cmbIngVar.Enabled = bolValor
        nudEspOpc.Enabled = bolValor
        ' The salary-type combo box is always disabled, whatever value is passed.
        cmbEspSue.Enabled = False
        txtEspPor.Enabled = bolValor

        ' When the first table is selected and the position is "26", "27" or "35", the
        ' fixed-amount field stays enabled even when bolValor is False; for example, position "28"
        ' follows bolValor.
        If cmbTab.SelectedIndex = 0 Then
            Select Case txtRen.Text
                Case "26", "27", "35"
                    txtEspFij.Enabled = True
                Case Else
                    txtEspFij.Enabled = bolValor
            End Select
        Else
            txtEspFij.Enabled = bolValor
        End If
    End Sub

    'Inicializa el campo para ingresar celdas
    Private Sub Limpiar_Registro()
        ' Gives every record control its empty state; text boxes become "" and numeric and list
        ' controls return to zero or their first item.
        txtDesc.Text = ""
        txtCveSat.Text = ""
        cmbUni.SelectedIndex = 0
        cmbSue.SelectedIndex = 0
        cmbHab.SelectedIndex = 0
        txtFac.Text = ""
        cmbTip.SelectedIndex = 0
        cmbFol.SelectedIndex = 0
        cmbMod.SelectedIndex = 0
        cmbPtu.SelectedIndex = 0
        cmbIngVar.SelectedIndex = 0
        nudEspOpc.Value = 0
        cmbEspSue.SelectedIndex = 0
        txtEspPor.Text = ""
        txtEspFij.Text = ""
    End Sub

    'Permite habilitar los 2 botones
    Private Sub ActivarInactivar_BotonesRegistro(ByVal bolValor As Boolean)
        ' The two record buttons are shown or hidden instead of being enabled or disabled.
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
    End Sub

    'Verifica los botones de Navegación
    Private Sub Verifica_Botones()
        ' Buttons 2, 6 and 12 are switched together according to whether the view has rows.
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(2).Enabled = True       'Botón de grabar
            tbaPrincipal.Buttons(6).Enabled = True       'Botón de modificar
            tbaPrincipal.Buttons(12).Enabled = True      'Botón de imprimir
        Else
            tbaPrincipal.Buttons(2).Enabled = False      'Botón de grabar
            tbaPrincipal.Buttons(6).Enabled = False      'Botón de modificar
            tbaPrincipal.Buttons(12).Enabled = False     'Botón de imprimir
        End If
    End Sub

    'Procedimiento que define los mensajes de error
    Private Sub Msg_Error()
        ' Fills indexes 0 through 7 of MsgErr, so the array must have room for at least eight
        ' entries.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ' Prepara un string para evitar error cuando seute texto con tildes.
    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank or all-space value becomes the unquoted SQL word NULL. Otherwise single quotes
        ' are doubled, surrounding spaces are trimmed and the result is wrapped in quotes; for
        ' example, " O'Neil " becomes 'O''Neil'.
        If strValor.Trim = "" Then
            strValor = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            strValor = "'" & strValor.Trim & "'"
        End If
        Return strValor
    End Function

    'subrutina que muestra diferentes mesnsajes
    Private Sub Exhibe_mensaje()
        ' A value of 1 asks for confirmation and leaves the answer in Respuesta. A value of 2 only
        ' warns that the record is related, and any other value shows nothing.
        Select Case intMensaje
            Case 1  'Para mostrar el mensaje de borrar
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2  'Para mostrar el mensaje de que no se puede borrar porque está relacionado
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub   'Private Sub Exhibe_mensaje

    Private Sub Carga_controles()
    End Sub

    Private Sub Autoriza_opcion()
        ' Mid is 1-based, so this checks the character at position intAut of modOpciones. Only "1"
        ' enables the menu entry, and a position past the end yields "" and disables it.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub ConceptosDefinidos_PorSistema()
        'Percepciones
        modCveOrd = "01"   'Sueldos y salarios
        modCveSep = "02"   'Pago por separación
        modCveHorExt = "03"   'Horas extras
        modCveAgu = "11"   'Aguinaldo
        modCvePtu = "12"   'PTU
        modCvePriDom = "13"   'Prima dominical
        modCveVac = "14"   'Vacaciones
        modCvePriVac = "15"   'Prima vacacional
        modCveIndem = "16"   'Indemnización
        modCvePriAntig = "17"   'Prima de antigüedad
        modCveComp = "18"   'Compensación

        'Deducciones
        modCveIspt = "01"   'ISPT
        ' These assignments set module-level variables, so other forms that read them see these
        ' deduction codes.
        modCveImss = "02"   'IMSS
        modCveInfo = "03"   'INFONAVIT

    End Sub

    Private Sub Tool_tips()
        'Define los tip de los botones
        ToolTip1.SetToolTip(nudEspOpc, "INGRESOS:" & vbCr & _
                                               "0 26 Premio por asistencia: DiasTrab * Sue:Dia/Int * %Porc" & vbCr & _
                                               "0 27 Premio por puntualidad: DiasTrab * Sue:Dia/Int * %Porc" & vbCr & _
                                               "0 28 Despensa: DiasTrab * SalMin * %Porc" & vbCr & _
                                               "1 28 Despensa: Importe" & vbCr & _
                                               "2 28 Despensa: Importe * DiasTrab/DiasBase" & vbCr & _
                                               "0 29 Ayuda para alimentos: DiasTrab * SalMin * Porc%" & vbCr & vbCr & _
                                                "DEDUCCIONES" & vbCr & _
                                                "0 16 Alimentos: DiasTrab * Importe" & vbCr & _
                                                "1 16 Alimentos: DiasTrab * SalMin * %Porc")
        ToolTip1.SetToolTip(lblOpc, "INGRESOS:     (Clic para exhibir)" & vbCr & _
                                        "0 26 Premio por asistencia: DiasTrab * Sue:Dia/Int * %Porc" & vbCr & _
                                        "0 27 Premio por puntualidad: DiasTrab * Sue:Dia/Int * %Porc" & vbCr & _
                                        "0 28 Despensa: DiasTrab * SalMin * %Porc" & vbCr & _
                                        "1 28 Despensa: Importe" & vbCr & _
                                        "2 28 Despensa: Importe * DiasTrab/DiasBase" & vbCr & _
                                        "0 29 Ayuda para alimentos: DiasTrab * SalMin * Porc%" & vbCr & vbCr & _
                                        "DEDUCCIONES" & vbCr & _
                                        "0 16 Alimentos: DiasTrab * Importe" & vbCr & _
                                        "1 16 Alimentos: DiasTrab * SalMin * %Porc")

    End Sub

    Private Sub lblOpc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOpc.Click
        ' Clicking the label shows the same calculation help in a message box; this text uses
        ' "Dia-Int" where the tooltips use "Dia/Int".
        Beep()
        MessageBox.Show("INGRESOS:" & vbCr & _
                        "0 26 Premio por asistencia: DiasTrab * Sue:Dia-Int * %Porc" & vbCr & _
                        "0 27 Premio por puntualidad: DiasTrab * Sue:Dia-Int * %Porc" & vbCr & _
                        "0 28 Despensa: DiasTrab * SalMin * %Porc" & vbCr & _
                        "1 28 Despensa: Importe" & vbCr & _
                        "2 28 Despensa: Importe * DiasTrab/DiasBase" & vbCr & _
                        "0 29 Ayuda para alimentos: DiasTrab * SalMin * Porc%" & vbCr & vbCr & _
                        "DEDUCCIONES" & vbCr & _
                        "0 16 Alimentos: DiasTrab * Importe" & vbCr & _
                        "1 16 Alimentos: DiasTrab * SalMin * %Porc" & vbCr, _
                         "Opciones de Cálculo de Nómina", _
                         MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

#End Region

End Class
