' Loads payroll lookup data from SQL Server into form-level fields and builds the filtered
' employee grid for a payroll folio. Each Leer_ routine builds a SELECT with PreparaStr, reads
' only the first matching row, copies columns by ordinal into shared variables and shows a message
' box when the query fails. Leer_Patron, Leer_Nom, Exhibe_grid and Actualiza_datos open and
' dispose cnnBDNom themselves, while the other readers expect their connection to be open already,
' as Asigna_ClaDepPue arranges around its per-row loop. Exhibe_grid loads the rows,
' Asigna_ClaDepPue fills their class, department and position columns, and Ejecuta_Proceso applies
' the text-box filter.
Imports Sie.AddOn.Integral
Imports System.IO
Imports ZXing
Imports ZXing.Common
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging

Partial Public Class frmNom_ConsultarRecibosNomina   'antes frmNom_Jornadas_pagadas
    Inherits System.Windows.Forms.Form

#Region "Privadas"

    ''' <summary>
    ''' Reads the employer record with key "001" and turns the code in column 10 into the label kept
    ''' in mRiesTra. For example, a stored "3" becomes "3  CLASE(III)". A "0", a null or an
    ''' unreadable column gives an empty string, and any code outside 0 to 5 is kept as read.
    ''' </summary>
    Private Sub Leer_Patron()
        'Patron de Rie y Tra
        mRiesTra = ""
        Try
            ' The connection is disposed at the end of every use, so its connection string is set
            ' again before each Open.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            ' Abrir conexión.
            cnnBDNom.Open()
            strPat = "SELECT * FROM NomPat " & "WHERE NomPat_Cve = " & PreparaStr("001")
            cmdPat = New SqlClient.SqlCommand(strPat, cnnBDNom)
            dapPat.SelectCommand = New SqlClient.SqlCommand(strPat, cnnBDNom)
            darPat = cmdPat.ExecuteReader()

            If darPat.HasRows = True Then

                If darPat.Read = True Then

                    ' GetString throws on a null or non-string column. Falling back to "0" lets
                    ' the Select Case below turn that case into an empty label.
                    Try
                        mRiesTra = darPat.GetString(10).Trim
                    Catch ex As Exception
                        mRiesTra = "0"
                    End Try

                    Select Case mRiesTra
                        Case "0"
                            mRiesTra = ""
                        Case "1"
                            mRiesTra = "1  CLASE(I)"
                        Case "2"
                            mRiesTra = "2  CLASE(II)"
                        Case "3"
                            mRiesTra = "3  CLASE(III)"
                        Case "4"
                            mRiesTra = "4  CLASE(IV)"
                        Case "5"
                            mRiesTra = "5 CLASE(V)"
                    End Select
                End If
            End If

        Catch eErr As Exception
            MessageBox.Show(eErr.Message)
        Finally
            cmdPat.Dispose()
            dapPat.Dispose()
            If darPat IsNot Nothing Then darPat.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up concept key "1" at position strConE on cnnBDNomCon, which the caller must already
    ''' have opened, and keeps column 10 in strPrestAhorr. bolExisteCon becomes True only when a row
    ''' is actually read. When no row matches, strPrestAhorr keeps its previous value.
    ''' </summary>
    Private Sub Leer_Con()
        bolExisteCon = False
        Try
            strFol = ""
            strCon = "SELECT * FROM NomCon " & "WHERE NomCon_Cve = " & PreparaStr("1") & " AND NomCon_Pos = " & PreparaStr(strConE)
            cmdCon = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader()

            If darCon.HasRows = True Then

                If darCon.Read = True Then

                    Try
                        strPrestAhorr = darCon.GetString(10).Trim
                    Catch eErr As Exception
                        strPrestAhorr = ""
                    End Try

                    bolExisteCon = True

                End If
            End If
        Catch eErr As Exception
            MessageBox.Show(eErr.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same lookup pattern as Leer_Con but is keyed by strTipX and strPosX and returns
    ''' column 20 in strTipConSat. It shares bolExisteCon with Leer_Con, so the flag reflects
    ''' whichever of the two ran last.
    ''' </summary>
    Private Sub Leer_TipConSat()
        bolExisteCon = False
        strTipConSat = ""
        Try
            strCon = "SELECT * FROM NomCon " & "WHERE NomCon_Cve = " & PreparaStr(strTipX) & " AND NomCon_Pos = " & PreparaStr(strPosX)
            cmdCon = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader()

            If darCon.HasRows = True Then

                If darCon.Read = True Then

                    Try
                        strTipConSat = darCon.GetString(20).Trim
                    Catch eErr As Exception
                        strTipConSat = ""
                    End Try

                    bolExisteCon = True

                End If
            End If
        Catch eErr As Exception
            MessageBox.Show(eErr.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the stamp record for folio strCveFol and employee strCveEmp on cnnBDNomTim, which must
    ''' already be open.
    ''' </summary>
    Private Sub Leer_Tim()

        ' All eight fields are cleared first. When the employee has no stamp row, nothing read for
        ' a previous employee is left behind.
        mFeNumCerEmi = "" : mFeSelDigEmi = "" : mFeUuid = "" : strQrCode = "" : mFeCadOriSat = "" : mFeSelSat = "" : mFeNumCer = "" : mFeFecSat = ""

        Try
            strTim = "SELECT * FROM NomTim " & "WHERE NomTim_Fol = " & PreparaStr(strCveFol) & " AND NomTim_Emp = " & PreparaStr(strCveEmp)
            cmdTim = New SqlClient.SqlCommand(strTim, cnnBDNomTim)
            dapTim.SelectCommand = New SqlClient.SqlCommand(strTim, cnnBDNomTim)
            darTim = cmdTim.ExecuteReader()

            If darTim.HasRows = True Then

                If darTim.Read = True Then

                    ' Each column has its own Try, so a null in one column blanks only that field.
                    ' Columns 4, 5 and 7 to 12 are read; column 6 is skipped.
                    Try
                        mFeNumCerEmi = darTim.GetString(4).Trim
                    Catch eErr As Exception
                        mFeNumCerEmi = ""
                    End Try

                    Try
                        mFeSelDigEmi = darTim.GetString(5).Trim
                    Catch eErr As Exception
                        mFeSelDigEmi = ""
                    End Try

                    Try
                        mFeUuid = darTim.GetString(7).Trim
                    Catch eErr As Exception
                        mFeUuid = ""
                    End Try

                    Try
                        ' This base64 text is later decoded into an image by Crear_ImagenQrCode.
                        strQrCode = darTim.GetString(8).Trim
                    Catch eErr As Exception
                        strQrCode = ""
                    End Try

                    Try
                        mFeCadOriSat = darTim.GetString(9).Trim
                    Catch eErr As Exception
                        mFeCadOriSat = ""
                    End Try

                    Try
                        mFeSelSat = darTim.GetString(10).Trim
                    Catch eErr As Exception
                        mFeSelSat = ""
                    End Try

                    Try
                        mFeNumCer = darTim.GetString(11).Trim
                    Catch eErr As Exception
                        mFeNumCer = ""
                    End Try

                    Try
                        mFeFecSat = darTim.GetString(12).Trim
                    Catch eErr As Exception
                        mFeFecSat = ""
                    End Try
                End If
            End If
        Catch eErr As Exception
            MessageBox.Show(eErr.Message)
        Finally
            cmdTim.Dispose()
            dapTim.Dispose()
            darTim.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the department name for strCveDep. The name and flag are reset first, so a missing
    ''' key leaves an empty name and False.
    ''' </summary>
    Private Sub Leer_Dep()
        strNomDep = "" : bolExisteDep = False
        Try
            strDep = "SELECT * FROM NomDep " & "WHERE NomDep_Cve = " & PreparaStr(strCveDep)
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader()

            If darDep.HasRows = True Then

                If darDep.Read = True Then

                    Try
                        strNomDep = darDep.GetString(1).Trim
                    Catch eErr As Exception
                        strNomDep = ""
                    End Try

                    bolExisteDep = True

                End If
            End If
        Catch eErr As Exception
            MessageBox.Show(eErr.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the class name for strCveCla. Unlike Leer_Dep, this routine does not clear
    ''' strNomCla beforehand. When no row matches, strNomCla keeps the value from the previous
    ''' lookup while bolExisteCla is False.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False

            strCla = "SELECT * FROM NomCla " & "WHERE NomCla_Cve = " & PreparaStr(strCveCla)

            cmdCla = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader()

            If darCla.HasRows = True Then

                If darCla.Read = True Then

                    Try
                        strNomCla = darCla.GetString(1).Trim
                    Catch eErr As Exception
                        strNomCla = ""
                    End Try

                    bolExisteCla = True

                End If
            End If
        Catch eErr As Exception
            MessageBox.Show(eErr.Message)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the name from column 1, and the decimals in columns 2 and 3 into decSueDia and
    ''' decHorPorDia, for strCvePue. Only bolExistePue is reset up front, so the other three fields
    ''' keep their earlier values when no row matches.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            strPue = "SELECT * FROM NomPue " & "WHERE NomPue_Cve = " & PreparaStr(strCvePue)

            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader()

            If darPue.HasRows = True Then

                If darPue.Read = True Then

                    Try
                        strNomPue = darPue.GetString(1).Trim
                    Catch eErr As Exception
                        strNomPue = ""
                    End Try

                    Try
                        ' GetDecimal throws on a null or on a column of a different type, and the
                        ' fallback is zero. A zero here can therefore mean either a stored zero or
                        ' an unreadable value.
                        decSueDia = darPue.GetDecimal(2)
                    Catch eErr As Exception
                        decSueDia = 0
                    End Try

                    Try
                        decHorPorDia = darPue.GetDecimal(3)
                    Catch eErr As Exception
                        decHorPorDia = 0
                    End Try

                    bolExistePue = True

                End If
            End If
        Catch eErr As Exception
            MessageBox.Show(eErr.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the group name for strCveGpo. The name and flag are reset first, so a missing key
    ''' gives "" and False.
    ''' </summary>
    Private Sub Leer_Gpo()
        strNomGpo = "" : bolExisteGpo = False
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = " & PreparaStr(strCveGpo)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader()

            If darGpo.HasRows = True Then

                If darGpo.Read = True Then

                    Try
                        strNomGpo = darGpo.GetString(1).Trim
                    Catch eErr As Exception
                        strNomGpo = ""
                    End Try

                    bolExisteGpo = True

                End If
            End If
        Catch eErr As Exception
            MessageBox.Show(eErr.Message)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the payroll period header for the folio typed in txtCve, setting the dates,
    ''' description and payment period text used by the rest of the form. bolExisteFolNom is True
    ''' only when a row was read.
    ''' </summary>
    Private Sub Leer_Nom()
        bolExisteFolNom = False
        lblDescNom.Text = "" : modFec = ""
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom

            ' Abrir conexión.
            cnnBDNom.Open()

            strNom = "SELECT * FROM NomPno " & "WHERE NomPno_Fol = " & PreparaStr(txtCve.Text)
            cmdNom = New SqlClient.SqlCommand(strNom, cnnBDNom)
            dapNom.SelectCommand = New SqlClient.SqlCommand(strNom, cnnBDNom)
            darNom = cmdNom.ExecuteReader()

            If darNom.HasRows = True Then

                If darNom.Read = True Then

                    Try
                        ' A null or unreadable start or end date falls back to today, so neither
                        ' date is ever left unset.
                        datfecIni = darNom.GetDateTime(1)

                    Catch eErr As Exception
                        datfecIni = Today.Date
                    End Try
                    strFecIni = datfecIni.ToShortDateString


                    Try
                        datFecFin = darNom.GetDateTime(2)

                    Catch eErr As Exception
                        datFecFin = Today.Date
                    End Try
                    strFecFin = datFecFin.ToShortDateString

                    ' The payment date is taken as the period end. mFec holds that same end date
                    ' formatted as four-digit year, month and day.
                    strFecPag = strFecFin
                    mFec = Format(datFecFin.Date, "yyyy-MM-dd")
                    Try
                        lblDescNom.Text = darNom.GetString(6).Trim
                    Catch eErr As Exception
                        lblDescNom.Text = ""
                    End Try
                    ' modFec receives the description text, not a date.
                    modFec = lblDescNom.Text.Trim

                    Try
                        ' DatFec re-reads column 2, giving the same end date as datFecFin.
                        DatFec = darNom.GetDateTime(2)

                    Catch eErr As Exception
                        DatFec = Today.Date
                    End Try

                    Try
                        strPerPago = darNom.GetString(12).Trim
                    Catch eErr As Exception
                        strPerPago = ""
                    End Try

                    ' Maps the stored period code to its label. For example, "3" becomes
                    ' "QUINCENAL". An empty value or any code outside 0 to 8 is left unchanged.
                    Select Case strPerPago
                        Case "0"
                            strPerPago = "DIARIO"
                        Case "1"
                            strPerPago = "SEMANAL"
                        Case "2"
                            strPerPago = "CATORCENAL"
                        Case "3"
                            strPerPago = "QUINCENAL"
                        Case "4"
                            strPerPago = "MENSUAL"
                        Case "5"
                            strPerPago = "BIMESTRAL"
                        Case "6"
                            strPerPago = "UNIDAD DE OBRA"
                        Case "7"
                            strPerPago = "COMISION"
                        Case "8"
                            strPerPago = "PRECIO ALZADO"
                    End Select

                    bolExisteFolNom = True
                End If
            End If

        Catch eErr As Exception
            MessageBox.Show(eErr.Message)
        Finally
            ' These are checked for Nothing because an exception before ExecuteReader leaves the
            ' reader unset, and on a first call the command too.
            If cmdNom IsNot Nothing Then cmdNom.Dispose()
            dapNom.Dispose()
            If darNom IsNot Nothing Then darNom.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Re-applies the current text-box filter, rebinds the grid, selects the first row when there
    ''' is one, and shows how many rows pass the filter.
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

    ''' <summary>
    ''' Builds a DataView RowFilter. Each non-empty text box adds a prefix match on its column,
    ''' using "*" after the escaped text, and the clauses are joined with AND. For example, with
    ''' only txtCla and txtDep filled, the filter is the aCla clause, then " AND ", then the aDep
    ''' clause. With every box empty the filter is "" and all rows show.
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        strFilNombre = "(aNomc LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilCla = "(aCla LIKE " & PreparaStr(EscapaLike(txtCla.Text) & "*") & ")"
        strFilDep = "(aDep LIKE " & PreparaStr(EscapaLike(txtDep.Text) & "*") & ")"
        strFilPue = "(aPue LIKE " & PreparaStr(EscapaLike(txtPue.Text) & "*") & ")"
        strFilGpo = "(aGpo LIKE " & PreparaStr(EscapaLike(txtGpo.Text) & "*") & ")"
        strFilEmp = "(aCve LIKE " & PreparaStr(EscapaLike(txtEmp.Text) & "*") & ")"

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

        If txtEmp.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilEmp
            Else
                strFiltro = strFiltro & " AND " & strFilEmp
            End If
        End If

        davEmp.RowFilter = strFiltro
        ' modStrFiltro keeps a copy of the filter just applied.
        modStrFiltro = strFiltro

    End Sub
    ''' <summary>
    ''' Disables the grid and toolbar buttons 2 and 4, so the user cannot change the selection until
    ''' they are enabled again.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdEmp.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False

    End Sub
    ''' <summary>
    ''' Grid rows index the DataView in its current sort and filter order, so the current grid row
    ''' maps directly to a davEmp item. A row must be selected, because an index of -1 is out of
    ''' range.
    ''' </summary>
    Private Sub Asigna_campos()
        'Asigna la clave del empleado seleccionado
        modClaveEmp = davEmp.Item(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub

    ''' <summary>
    ''' Chr(13) starts a second line in the tooltip text.
    ''' </summary>
    Private Sub Tool_tips()
        'Instrucciones breves
        ToolTip1.SetToolTip(grdEmp, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    ''' <summary>
    ''' Reloads the employee rows for the folio in txtCve whose aSta equals the combo's selected
    ''' index as text; for example, index 1 gives "1". A fresh DataSet and its default view replace
    ''' the old ones, so any earlier RowFilter is dropped until Ejecuta_Proceso runs again.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom

            ' Abrir conexión.
            cnnBDNom.Open()

            strEmp = "SELECT * FROM vwNomCdx2 WHERE aFolNom = " & PreparaStr(txtCve.Text) & " AND aSta = " & PreparaStr(cmbNom.SelectedIndex.ToString)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)

            'Crear DataSet
            dasEmp = New DataSet

            'Traer nóminas
            dapEmp.Fill(dasEmp, "tabEmp")

            'Crear Tabla
            datEmp = dasEmp.Tables("tabEmp")

            If Not dasEmp Is Nothing Then
                'Vista por defecto
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView

                'Presentar datos en el grid
                grdEmp.DataSource = davEmp
                If grdEmp.CurrentRowIndex <> -1 Then
                    grdEmp.CurrentRowIndex = 0
                    grdEmp.Select(0)
                End If
            End If
        Catch eErr As Exception
            MessageBox.Show(eErr.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

        ' Runs after the load and outside the Try, so the class, department and position columns
        ' are filled before any filter on them is applied. An exception raised inside that call is
        ' not caught here.
        If davEmp.Count > 0 Then
            Asigna_ClaDepPue()
        End If


        lblReg.Text = davEmp.Count.ToString
    End Sub

    ''' <summary>
    ''' Opens six connections once, so the per-row lookups reuse them instead of reconnecting for
    ''' every employee. They are closed and disposed after the loop.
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

        cnnBDNomGpo.ConnectionString = modstrcnnBDNom
        cnnBDNomGpo.Open()

        For intI = 0 To davEmp.Count - 1
            Try
                ' A row whose key cannot be read is looked up with an empty key.
                strClave = davEmp.Item(intI).Item("aCve").ToString
            Catch ex As Exception
                strClave = ""
            End Try
            strCveEmp = strClave
            Leer_Emp()

            ' Values are written through the DataRowView into the underlying table, so the grid
            ' and any later filter on aCla, aDep or aPue see them. Each value is whatever Leer_Emp
            ' left in these fields for the current employee.
            davEmp.Item(intI).Item("aCla") = strCveCla 'asigna clave de clasificador
            davEmp.Item(intI).Item("aNdaCon") = strNomCla 'asigna nombre de clasificador

            davEmp.Item(intI).Item("aDep") = strCveDep 'asigna clave de departamento
            davEmp.Item(intI).Item("aNde") = strNomDep 'asigna nombre de departamento
            davEmp.Item(intI).Item("aPue") = strCvePue 'asigna clave de puesto
            davEmp.Item(intI).Item("aNpu") = strNomPue 'asigna nombre de puesto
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

        cnnBDNomGpo.Close()
        cnnBDNomGpo.Dispose()
    End Sub


    ''' <summary>
    ''' Runs the statement the caller placed in strDatos on a freshly opened cnnBDNom. Nothing is
    ''' returned, and failures are reported with the Err object's number and description.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom

            ' Abrir conexión.
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)

            cmdDatos.ExecuteNonQuery()

        Catch eErr As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Writes the image encoded in strQrCode to QrCodeNom.jpg under strPathDocs.
    ''' </summary>
    Private Sub Crear_ImagenQrCode()
        'INICIO Genera imagen de QR
        Try
            ' The previous file is deleted first, and the error raised when it does not exist is
            ' ignored. An employee without QR text therefore does not inherit an earlier
            ' employee's image.
            Kill(strPathDocs & "\QrCodeNom.jpg")

        Catch ex As Exception

        End Try

        If strQrCode <> "" Then
            ' The MemoryStream must stay open while the image is in use, which is why the save
            ' happens inside both Using blocks. Text that is not valid base64, or bytes that are
            ' not an image, raise an exception that is not caught here.
            Dim Imagen_Bytes As Byte() = Convert.FromBase64String(strQrCode)
            Using ms As New MemoryStream(Imagen_Bytes, 0, Imagen_Bytes.Length)
                Using Imagen_Imagen As Drawing.Image = Image.FromStream(ms)

                    Dim strRutaImg As String = strPathDocs & "\QrCodeNom.jpg"
                    Imagen_Imagen.Save(strRutaImg, System.Drawing.Imaging.ImageFormat.Jpeg)
                End Using
            End Using
        End If

        'FIN Genera imagen de QR
    End Sub
#End Region

End Class
