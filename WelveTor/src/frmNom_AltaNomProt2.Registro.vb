' Maintains an editable grid of employee rows for a payroll key and writes it to the NomPro table.
' Carga_FormatoCdx fills table "tblCdx" in dasCdx and binds its DefaultView (davCdx) to grdCdx.
' Valida_AltaEmp checks an employee against the database and the grid, and Registra_EnGrid then
' adds or rewrites a row in davCdx. Grabar_NomProt pushes every pending add, change and delete in
' "tblCdx" to NomPro in one adapter update. The shared flags bolNuevoCdx and bolExisteEmp carry
' decisions between these methods, so the order of calls matters.
Option Strict Off
Option Explicit On 
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Partial Public Class frmNom_AltaNomProt2
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

#Region " Declaraciones Windows "
#End Region

#Region " Declaraciones empleado en grid "
#End Region

#Region " Declaraciones conceptos "
#End Region

#End Region

    ''' <summary>
    ''' Writes the current employee and concept values into the grid's view. When bolNuevoCdx is
    ''' True a new row is appended; otherwise the row under the grid's current row is overwritten.
    ''' </summary>
    Private Sub Registra_EnGrid()

        ' bolNuevoCdx picks between appending and editing. It is forced back to True at the end,
        ' so a caller must set it to False before each edit.
        If bolNuevoCdx = True Then
            Try
                Dim aDRV As DataRowView
                ' AddNew on the view creates a row in dasCdx's "tblCdx". The row is attached when
                ' EndEdit commits it, and Grabar_NomProt later sends it as an insert.
                aDRV = davCdx.AddNew()
                aDRV.BeginEdit()
                aDRV("aEmp") = strCve.Trim
                aDRV("aNemp") = strNomEmp.Trim
                aDRV("aCla") = strCveCla.Trim
                aDRV("aDep") = strCveDep.Trim
                aDRV("aPue") = strCvePue.Trim
                aDRV("aGpo") = strCveGpo.Trim
                ' The form fills only slots 0 to 3. Slots 4 to 9 are always reset to an empty code
                ' and a zero amount, so any values those slots held are lost on both paths.
                aDRV("aCon0") = strCon0
                aDRV("aCan0") = decCan0
                aDRV("aCon1") = strCon1
                aDRV("aCan1") = decCan1
                aDRV("aCon2") = strCon2
                aDRV("aCan2") = decCan2
                aDRV("aCon3") = strCon3
                aDRV("aCan3") = decCan3
                aDRV("aCon4") = ""
                aDRV("aCan4") = 0
                aDRV("aCon5") = ""
                aDRV("aCan5") = 0
                aDRV("aCon6") = ""
                aDRV("aCan6") = 0
                aDRV("aCon7") = ""
                aDRV("aCan7") = 0
                aDRV("aCon8") = ""
                aDRV("aCan8") = 0
                aDRV("aCon9") = ""
                aDRV("aCan9") = 0

                aDRV.EndEdit()
            Catch ex As Exception
                ' Capturamos el mensaje de error
                MessageBox.Show(ex.Message)
            End Try
        Else
            ' The edit path takes classification, department, position and group from the
            ' on-screen labels, not from the strCve* fields used when adding. It also trims the
            ' concept codes, which the add path leaves untrimmed.
            Try
                ' The grid's CurrentRowIndex is used as an index into davCdx. This works because
                ' the grid is bound to that same view, and Buscar_EnGrid leaves the current row on
                ' a matching employee.
                davCdx(grdCdx.CurrentRowIndex).Item("aEmp") = strCve.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aNemp") = strNomEmp.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aCla") = lblCla.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aDep") = lblDep.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aPue") = lblPue.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aGpo") = lblGpo.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aCon0") = strCon0.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aCan0") = decCan0
                davCdx(grdCdx.CurrentRowIndex).Item("aCon1") = strCon1.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aCan1") = decCan1
                davCdx(grdCdx.CurrentRowIndex).Item("aCon2") = strCon2.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aCan2") = decCan2
                davCdx(grdCdx.CurrentRowIndex).Item("aCon3") = strCon3.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aCan3") = decCan3
                davCdx(grdCdx.CurrentRowIndex).Item("aCon4") = ""
                davCdx(grdCdx.CurrentRowIndex).Item("aCan4") = 0
                davCdx(grdCdx.CurrentRowIndex).Item("aCon5") = ""
                davCdx(grdCdx.CurrentRowIndex).Item("aCan5") = 0
                davCdx(grdCdx.CurrentRowIndex).Item("aCon6") = ""
                davCdx(grdCdx.CurrentRowIndex).Item("aCan6") = 0
                davCdx(grdCdx.CurrentRowIndex).Item("aCon7") = ""
                davCdx(grdCdx.CurrentRowIndex).Item("aCan7") = 0
                davCdx(grdCdx.CurrentRowIndex).Item("aCon8") = ""
                davCdx(grdCdx.CurrentRowIndex).Item("aCan8") = 0
                davCdx(grdCdx.CurrentRowIndex).Item("aCon9") = ""
                davCdx(grdCdx.CurrentRowIndex).Item("aCan9") = 0
            Catch ex As Exception
                ' Capturamos el mensaje de error
                MessageBox.Show(ex.Message)
            End Try
        End If

        ' The count is refreshed whether or not the add or edit raised an error.
        lblReg.Text = davCdx.Count.ToString()
        bolNuevoCdx = True

    End Sub

    ''' <summary>
    ''' Saves all pending changes in "tblCdx" to NomPro. It builds insert, update and delete
    ''' commands, hands them to dapCdx, and calls Update, which runs one command per added, modified
    ''' or deleted row.
    ''' </summary>
    Private Sub Grabar_NomProt()

        Dim dadCdx As System.Data.SqlClient.SqlCommand

        Try
            ' Establecemos la cadena de conexión
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            ' Abrimos la conexión 
            cnnBDNomCdx.Open()
            ''''Alta

            Dim daiCdx As New SqlCommand("Insert NomPro (NomPro_Cve" _
            & ",NomPro_Emp,NomPro_Con0,NomPro_Con1,NomPro_Con2,NomPro_Con3,NomPro_Con4,NomPro_Can0,NomPro_Can1,NomPro_Can2,NomPro_Can3" _
            & ",NomPro_Can4,NomPro_Cla,NomPro_Dep,NomPro_Pue,NomPro_Gpo, NomPro_Con5, NomPro_Can5, NomPro_Con6, NomPro_Can6" _
            & ", NomPro_Con7, NomPro_Can7, NomPro_Con8, NomPro_Can8, NomPro_Con9, NomPro_Can9) values (@CveTxt,@aEmp" _
            & "" & ",@aCon0,@aCon1,@aCon2,@aCon3,@aCon4" _
            & "" & ",@aCan0,@aCan1,@aCan2,@aCan3,@aCan4" _
            & "" & ",@aCla,@aDep,@aPue,@aGpo" _
            & ",@aCon5,@aCan5,@aCon6,@aCan6" _
            & ",@aCon7,@aCan7,@aCon8,@aCan8,@aCon9,@aCan9)")

            ' @CveTxt has a fixed value taken from txtCve. Every inserted row gets the same
            ' NomPro_Cve, whatever its own row holds.
            daiCdx.Parameters.AddWithValue("@CveTxt", txtCve.Text)
            daiCdx.Parameters.Add("@Cve", SqlDbType.Char, 3, "aCve")
            daiCdx.Parameters.Add("@aEmp", SqlDbType.Char, 5, "aEmp")
            daiCdx.Parameters.Add("@aCon0", SqlDbType.Char, 2, "aCon0")
            daiCdx.Parameters.Add("@aCon1", SqlDbType.Char, 2, "aCon1")
            daiCdx.Parameters.Add("@aCon2", SqlDbType.Char, 2, "aCon2")
            daiCdx.Parameters.Add("@aCon3", SqlDbType.Char, 2, "aCon3")
            daiCdx.Parameters.Add("@aCon4", SqlDbType.Char, 2, "aCon4")

            daiCdx.Parameters.Add("@aCan0", SqlDbType.Decimal, 9, "aCan0")
            daiCdx.Parameters.Add("@aCan1", SqlDbType.Decimal, 9, "aCan1")
            daiCdx.Parameters.Add("@aCan2", SqlDbType.Decimal, 9, "aCan2")
            daiCdx.Parameters.Add("@aCan3", SqlDbType.Decimal, 9, "aCan3")
            daiCdx.Parameters.Add("@aCan4", SqlDbType.Decimal, 9, "aCan4")

            daiCdx.Parameters.Add("@aCla", SqlDbType.Char, 3, "aCla")
            daiCdx.Parameters.Add("@aDep", SqlDbType.Char, 3, "aDep")
            daiCdx.Parameters.Add("@aPue", SqlDbType.Char, 3, "aPue")
            daiCdx.Parameters.Add("@aGpo", SqlDbType.Char, 3, "aGpo")

            daiCdx.Parameters.Add("@aCon5", SqlDbType.Char, 2, "aCon5")
            daiCdx.Parameters.Add("@aCan5", SqlDbType.Decimal, 9, "aCan5")
            daiCdx.Parameters.Add("@aCon6", SqlDbType.Char, 2, "aCon6")
            daiCdx.Parameters.Add("@aCan6", SqlDbType.Decimal, 9, "aCan6")
            daiCdx.Parameters.Add("@aCon7", SqlDbType.Char, 2, "aCon7")
            daiCdx.Parameters.Add("@aCan7", SqlDbType.Decimal, 9, "aCan7")
            daiCdx.Parameters.Add("@aCon8", SqlDbType.Char, 2, "aCon8")
            daiCdx.Parameters.Add("@aCan8", SqlDbType.Decimal, 9, "aCan8")
            daiCdx.Parameters.Add("@aCon9", SqlDbType.Char, 2, "aCon9")
            daiCdx.Parameters.Add("@aCan9", SqlDbType.Decimal, 9, "aCan9")

            daiCdx.Connection = cnnBDNomCdx
            dapCdx.InsertCommand = daiCdx

            '''Cambios
            Dim ducCdx As New SqlCommand("Update NomPro Set NomPro_Cve = " & PreparaStr(txtCve.Text) _
            & ", NomPro_Emp = @aEmp" _
            & ", NomPro_Con0 = @aCon0, NomPro_Con1 = @aCon1, NomPro_Con2 = @aCon2, NomPro_Con3 = @aCon3, NomPro_Con4 = @aCon4" _
            & ", NomPro_Can0 = @aCan0, NomPro_Can1 = @aCan1, NomPro_Can2 = @aCan2, NomPro_Can3 = @aCan3, NomPro_Can4 = @aCan4" _
            & ", NomPro_Cla = @aCla, NomPro_Dep = @aDep, NomPro_Pue = @aPue, NomPro_Gpo = @aGpo" _
            & ", NomPro_Con5 = @aCon5, NomPro_Can5 = @aCan5, NomPro_Con6 = @aCon6, NomPro_Can6 = @aCan6" _
            & ", NomPro_Con7 = @aCon7, NomPro_Can7 = @aCan7, NomPro_Con8 = @aCon8, NomPro_Can8 = @aCan8, NomPro_Con9 = @aCon9, NomPro_Can9 = @aCan9 " _
            & "Where NomPro_Con=@aCon")

            ducCdx.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            ducCdx.Parameters.Add("@aEmp", SqlDbType.Char, 5, "aEmp")
            ducCdx.Parameters.Add("@aCon0", SqlDbType.Char, 2, "aCon0")
            ducCdx.Parameters.Add("@aCon1", SqlDbType.Char, 2, "aCon1")
            ducCdx.Parameters.Add("@aCon2", SqlDbType.Char, 2, "aCon2")
            ducCdx.Parameters.Add("@aCon3", SqlDbType.Char, 2, "aCon3")
            ducCdx.Parameters.Add("@aCon4", SqlDbType.Char, 2, "aCon4")

            ducCdx.Parameters.Add("@aCan0", SqlDbType.Decimal, 9, "aCan0")
            ducCdx.Parameters.Add("@aCan1", SqlDbType.Decimal, 9, "aCan1")
            ducCdx.Parameters.Add("@aCan2", SqlDbType.Decimal, 9, "aCan2")
            ducCdx.Parameters.Add("@aCan3", SqlDbType.Decimal, 9, "aCan3")
            ducCdx.Parameters.Add("@aCan4", SqlDbType.Decimal, 9, "aCan4")

            ducCdx.Parameters.Add("@aCla", SqlDbType.Char, 3, "aCla")
            ducCdx.Parameters.Add("@aDep", SqlDbType.Char, 3, "aDep")
            ducCdx.Parameters.Add("@aPue", SqlDbType.Char, 3, "aPue")
            ducCdx.Parameters.Add("@aGpo", SqlDbType.Char, 3, "aGpo")

            ducCdx.Parameters.Add("@aCon5", SqlDbType.Char, 2, "aCon5")
            ducCdx.Parameters.Add("@aCan5", SqlDbType.Decimal, 9, "aCan5")
            ducCdx.Parameters.Add("@aCon6", SqlDbType.Char, 2, "aCon6")
            ducCdx.Parameters.Add("@aCan6", SqlDbType.Decimal, 9, "aCan6")
            ducCdx.Parameters.Add("@aCon7", SqlDbType.Char, 2, "aCon7")
            ducCdx.Parameters.Add("@aCan7", SqlDbType.Decimal, 9, "aCan7")
            ducCdx.Parameters.Add("@aCon8", SqlDbType.Char, 2, "aCon8")
            ducCdx.Parameters.Add("@aCan8", SqlDbType.Decimal, 9, "aCan8")
            ducCdx.Parameters.Add("@aCon9", SqlDbType.Char, 2, "aCon9")
            ducCdx.Parameters.Add("@aCan9", SqlDbType.Decimal, 9, "aCan9")

            ducCdx.Connection = cnnBDNomCdx
            dapCdx.UpdateCommand = ducCdx

            ''''Bajas
            dadCdx = New SqlCommand("Delete NomPro Where NomPro_Con=@aCon")
            dadCdx.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            dadCdx.Connection = cnnBDNomCdx
            dapCdx.DeleteCommand = dadCdx

            ' Update only runs the commands for rows whose state has changed since the last Fill.
            ' The Beep is reached only if no exception was raised.
            dapCdx.Update(dasCdx, "tblCdx")
            Beep()

        Catch ex As Exception
            ' Capturamos el mensaje de error
            MessageBox.Show(ex.Message)
        Finally
            ' Liberamos el objeto
            dapCdx.Dispose()
            ' Cerramos la conexión
            cnnBDNomCdx.Close()
            ' Liberamos el objeto
            cnnBDNomCdx.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs the SQL text in strDatos, which must be set before the call, as a statement that
    ''' returns no rows. A failure is reported through the VB Err object's number and description.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            ' Establecemos la cadena de conexión
            cnnBDNom.ConnectionString = modstrcnnBDNom
            ' Abrimos la conexión
            cnnBDNom.Open()
            ' Creamos el objeto Command
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch excError As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Liberamos el objeto
            cmdDatos.Dispose()
            ' Cerramos la conexión
            cnnBDNom.Close()
            ' Liberamos el objeto
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' With at least one grid row, this enables the two save buttons and the controls for editing
    ''' concepts. With an empty grid it disables them.
    ''' </summary>
    Private Sub Botones_ImprimeModifica()

        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
            txtConX.Enabled = True
            nudCon.Enabled = True
            txtCanX.Enabled = True
            btnConX.Enabled = True
        Else
            ActivarInactivar_Grabar(False)
            txtConX.Enabled = False
            nudCon.Enabled = False
            txtCanX.Enabled = False
            btnConX.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Toolbar button 8 is enabled only when txtCve is non-empty. A value of only spaces still
    ''' counts as non-empty here.
    ''' </summary>
    Private Sub Boton_RegistraEmp()
        If txtCve.Text = "" Then
            tbaPrincipal.Buttons(8).Enabled = False
        Else
            tbaPrincipal.Buttons(8).Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Loads the rows keyed "000" (StrDup(3, "0")), which gives "tblCdx" its columns. The result
    ''' feeds the grid through the table's DefaultView, so edits made in davCdx land in dasCdx for
    ''' Grabar_NomProt.
    ''' </summary>
    Private Sub Carga_FormatoCdx()
        strClave = StrDup(3, "0")

        Try
            ' Limpiamos el DataSet, por si ya estaba asignado
            dasCdx.Clear()
            ' Establecemos la cadena de conexión
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            ' Abrimos la conexión
            cnnBDNomCdx.Open()
            'Construye filtro
            strCdx = "SELECT * FROM vwPro WHERE aCve  = " & PreparaStr(strClave)
            ' Declaramos e instanciamos el objeto Command
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNomCdx)
            ' Pasamos los registros seleccionados al objeto DataTable,
            ' para ello utilizamos el método Fill del DataAdapter
            dapCdx.Fill(dasCdx, "tblCdx")

            'Declara y crea dataview
            davCdx = New System.Data.DataView
            'Referencia a la tabla
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            'Alimenta al grid
            grdCdx.DataSource = davCdx
        Catch excError As Exception
            MessageBox.Show(excError.Message)
        Finally
            ' Liberamos el objeto
            dapCdx.Dispose()
            ' Cerramos la conexión
            cnnBDNomCdx.Close()
            ' Liberamos el objeto
            cnnBDNomCdx.Dispose()
        End Try
        ' This runs after the connection is closed, on both the success and failure paths.
        lblReg.Text = davCdx.Count.ToString()

    End Sub

    ''' <summary>
    ''' Loads employee view rows for the key "00000" into "tblEmp" in the same way. It keeps both
    ''' the table (datEmp) and its DefaultView (davEmp), and the view is bound to grdEmp.
    ''' </summary>
    Private Sub Carga_FormatoEmp()
        strClave = StrDup(5, "0")

        Try
            ' Limpiamos el DataSet, por si ya estaba asignado
            dasEmp.Clear()
            ' Establecemos la cadena de conexión
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            ' Abrimos la conexión
            cnnBDNomEmp.Open()
            'Construye filtro
            strEmp = "SELECT * FROM vwEmp WHERE aCve  = " & PreparaStr(strClave)
            ' Declaramos e instanciamos el objeto Command
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            ' Pasamos los registros seleccionados al objeto DataTable,
            ' para ello utilizamos el método Fill del DataAdapter
            dapEmp.Fill(dasEmp, "tblEmp")

            datEmp = dasEmp.Tables("tblEmp")
            'Declara y crea dataview
            davEmp = New System.Data.DataView
            'Referencia a la tabla
            davEmp = dasEmp.Tables("tblEmp").DefaultView
            'Alimenta al grid
            grdEmp.DataSource = davEmp
        Catch excError As Exception
            MessageBox.Show(excError.Message)
        Finally
            ' Liberamos el objeto
            dapEmp.Dispose()
            ' Cerramos la conexión
            cnnBDNomEmp.Close()
            ' Liberamos el objeto
            cnnBDNomEmp.Dispose()
        End Try
        lblReg.Text = davEmp.Count.ToString()

    End Sub

    ''' <summary>
    ''' Toolbar buttons 2 and 6 are always switched on or off together.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)

        tbaPrincipal.Buttons(2).Enabled = bolValor
        tbaPrincipal.Buttons(6).Enabled = bolValor

    End Sub

    ''' <summary>
    ''' Resets the header fields, then the employee fields, before Boton_RegistraEmp runs. That
    ''' method therefore sees an empty txtCve and disables button 8. The employee inputs are then
    ''' locked and the delete and save buttons hidden.
    ''' </summary>
    Private Sub Inicializar_Campos()
        Inicializar_CamposFol()
        Inicializar_CamposEmp()
        Boton_RegistraEmp()
        'Desactiva combos
        cmbTab.Enabled = False
        ActivarInactivar_CamposEmp(False)
        ActivarInactivar_btnEmp(False)
    End Sub
    ''' <summary>
    ''' Clears the header and concept-entry controls. Setting bolNuevoCdx to True makes the next
    ''' Registra_EnGrid call append a row.
    ''' </summary>
    Private Sub Inicializar_CamposFol()

        txtCve.Text = ""
        lblDescNom.Text = ""
        lblReg.Text = ""
        txtConX.Text = ""
        txtCanX.Text = ""
        lblConcepto.Text = ""
        lblUni.Text = ""
        nudCon.Value = 0

        ErrorProv.SetError(txtCve, "")
        bolNuevoCdx = True

    End Sub

    ''' <summary>
    ''' Clears only the four visible concept slots, 0 to 3, matching what Registra_EnGrid reads.
    ''' </summary>
    Private Sub Inicializar_CamposEmp()
        txtEmp.Text = ""
        lblEmp.Text = ""
        lblCla.Text = ""
        lblDep.Text = ""
        lblPue.Text = ""
        lblGpo.Text = ""
        txtCon0.Text = ""
        txtCon1.Text = ""
        txtCon2.Text = ""
        txtCon3.Text = ""
        txtCan0.Text = ""
        txtCan1.Text = ""
        txtCan2.Text = ""
        txtCan3.Text = ""
    End Sub

    ''' <summary>
    ''' Switches the employee key and all eight concept code and amount boxes on or off together.
    ''' </summary>
    Private Sub ActivarInactivar_CamposEmp(ByVal bolValor As Boolean)

        txtEmp.Enabled = bolValor
        txtCon0.Enabled = bolValor
        txtCon1.Enabled = bolValor
        txtCon2.Enabled = bolValor
        txtCon3.Enabled = bolValor
        txtCan0.Enabled = bolValor
        txtCan1.Enabled = bolValor
        txtCan2.Enabled = bolValor
        txtCan3.Enabled = bolValor

    End Sub

    ''' <summary>
    ''' The code boxes are always enabled, but an amount box is enabled only when its code box has
    ''' text. For example, txtCon1 = "05" enables txtCan1, while an empty txtCon2 disables txtCan2.
    ''' </summary>
    Private Sub Verifica_CamposEmp()

        txtCon0.Enabled = True
        txtCon1.Enabled = True
        txtCon2.Enabled = True
        txtCon3.Enabled = True

        If txtCon0.Text = "" Then
            txtCan0.Enabled = False
        Else
            txtCan0.Enabled = True
        End If

        If txtCon1.Text = "" Then
            txtCan1.Enabled = False
        Else
            txtCan1.Enabled = True
        End If

        If txtCon2.Text = "" Then
            txtCan2.Enabled = False
        Else
            txtCan2.Enabled = True
        End If

        If txtCon3.Text = "" Then
            txtCan3.Enabled = False
        Else
            txtCan3.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Shows or hides the delete and save buttons rather than enabling them.
    ''' </summary>
    Private Sub ActivarInactivar_btnEmp(ByVal bolValor As Boolean)

        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor

    End Sub

    ''' <summary>
    ''' Applies the same rule as Botones_ImprimeModifica to the save buttons only, leaving the
    ''' concept-edit controls untouched.
    ''' </summary>
    Private Sub Inicializa_Registro()

        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If

    End Sub

    ''' <summary>
    ''' Fills MsgErr indexes 0 to 7 with validation texts, so MsgErr must hold at least eight
    ''' entries.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal for concatenated statements. Blank or whitespace-only input
    ''' gives the unquoted word NULL, and a Nothing argument raises an exception at Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        End If
        'Inserta comillas sencillas cuando hay un apóstrofe
        strValor = Replace(strValor, "'", "''")
        ' Apostrophes are doubled before trimming and quoting. For example, " O'Neil " becomes
        ' "O''Neil" and is returned as 'O''Neil'.
        Return "'" + strValor.Trim + "'"

    End Function

    ''' <summary>
    ''' When intMensaje is 1, the user's Yes/No answer is stored in Respuesta. When it is 2, a
    ''' warning is shown without touching Respuesta, and any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    Private Sub Carga_controles()
    End Sub

    ''' <summary>
    ''' The caller must set intAut (a 1-based character position in modOpciones) and intJ (the menu
    ''' index) first. For example, with modOpciones = "101" and intAut = 2, Mid returns "0" and the
    ''' item is disabled.
    ''' </summary>
    Private Sub Autoriza_opcion()

        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If

    End Sub

    Private Sub Autoriza_botones()

        ' Character 55 of modOpciones controls toolbar button 4. If the string is shorter than 55,
        ' Mid returns "" and the button is disabled.
        If Mid(modOpciones, 55, 1) = "1" Then
            tbaPrincipal.Buttons(4).Enabled = True
        Else
            tbaPrincipal.Buttons(4).Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the employee is in neither NomPro nor the grid. Both checks report
    ''' through the shared bolExisteEmp, so the database result must be read before Buscar_EnGrid
    ''' resets it.
    ''' </summary>
    Private Function Valida_AltaEmp() As Boolean
        'Ver si ya existe en tabla sqlServer
        Leer_Emp3()
        ' If Leer_Emp3 hit an error, bolExisteEmp is still False and validation falls through to
        ' the grid check.
        If bolExisteEmp = True Then
            MessageBox.Show("El empleado " & txtEmp.Text.Trim & " " & lblEmp.Text.Trim & vbCr & "ya existe en la Prenómina prototipo." _
            , "Alta no autorizada..", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Valida_AltaEmp = False

        Else
            'Ver si ya existe en grid
            Buscar_EnGrid()
            If bolExisteEmp = True Then
                MessageBox.Show("El empleado " & txtEmp.Text.Trim & " " & lblEmp.Text.Trim & vbCr & "ya existe en el grid.", "Alta no autorizada..", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Valida_AltaEmp = False

            Else

                Valida_AltaEmp = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns False when strConEsp is one of the five listed codes and True for any other value,
    ''' including an empty one.
    ''' </summary>
    Private Function Valida_ConceptoEsp() As Boolean

        Select Case strConEsp
            Case "02", "26", "27", "28", "29"
                Valida_ConceptoEsp = False
            Case Else
                Valida_ConceptoEsp = True
        End Select
    End Function

    ''' <summary>
    ''' Sets bolExisteEmp to True when NomPro already has a row for the key in txtCve and the
    ''' employee in txtEmp.
    ''' </summary>
    Private Sub Leer_Emp3()

        Try
            ' The flag is reset before anything that can fail, so an error leaves the employee
            ' reported as absent.
            bolExisteEmp = False
            ' Establecemos la cadena de conexión
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            ' Abrimos la conexión
            cnnBDNomEmp.Open()
            'Construye filtro
            strEmp = "SELECT * FROM NomPro WHERE NomPro_Cve = " & PreparaStr(txtCve.Text.Trim) _
            & " AND NomPro_Emp = " & PreparaStr(txtEmp.Text.Trim)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            ' Declaramos e instanciamos el objeto Command
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            ' The query itself runs through cmdEmp's reader, and one successful Read is enough to
            ' mark the employee as existing.
            darEmp = cmdEmp.ExecuteReader()

            ' Si hay registros clientes leemos...
            If darEmp.HasRows Then

                ' Leemos el siguiente registro
                If darEmp.Read() = True Then
                    bolExisteEmp = True
                End If
            End If

        Catch ex As Exception
            ' Capturamos el mensaje de error
            MessageBox.Show(ex.Message)
        Finally
            ' Liberamos el objeto
            cmdEmp.Dispose()
            ' Liberamos el objeto
            dapEmp.Dispose()
            ' The reader is closed before its connection. The check covers a failure raised before
            ' the reader was created.
            If darEmp IsNot Nothing Then darEmp.Close()
            ' Cerramos la conexión
            cnnBDNomEmp.Close()
            ' Liberamos el objeto
            cnnBDNomEmp.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Walks the grid by moving its current row from 0 upward and compares each trimmed aEmp with
    ''' the trimmed txtEmp. On a match the loop exits, leaving the current row on the matching
    ''' employee.
    ''' </summary>
    Private Sub Buscar_EnGrid()
        bolExisteEmp = False

        If davCdx.Count > 0 Then
            ' The scan reads rows through grdCdx.CurrentRowIndex rather than through intNom, so
            ' the grid's position must advance in step with the loop.
            grdCdx.CurrentRowIndex = 0
            For intNom = 0 To davCdx.Count - 1
                strEmpX = davCdx(grdCdx.CurrentRowIndex).Item("aEmp").ToString.Trim
                If strEmpX = txtEmp.Text.Trim Then
                    bolExisteEmp = True
                    Exit For
                End If
                ' Each row that is passed over has its selection highlight cleared before the grid
                ' moves to the next row.
                grdCdx.UnSelect(grdCdx.CurrentRowIndex)
                grdCdx.CurrentRowIndex = intNom + 1
            Next
        End If
    End Sub

End Class
