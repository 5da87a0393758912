' Splits a configured PTU amount among employees using the previous year's payroll, and lists the
' result. The Calcular button runs four steps. It zeroes days and annual income in the current
' database's NomEmp. It loads the employee list from the previous year's database and sums each
' employee's days and income there. It writes those figures, capped, back to the current NomEmp.
' Finally it divides the amount into a days share and an income share and stores each employee's
' part. All steps pass data through form-level fields and connections that each method opens and
' closes itself, so the order in the button handler matters. Imprimir reloads employees with a
' positive total, adds name and RFC, and hands the view to the report form.
Imports System.Data.SqlClient
Partial Public Class frmNom_CalcularPtu
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregue cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Separate connections exist because a reader stays open on one connection while another query
    ''' runs; for example, Leer_Emp2 keeps its reader on cnnBDNomEmp while Leer_Pue queries
    ''' cnnBDNomPue. Each method sets the connection string just before opening, because the same
    ''' field points at the previous-year database in one method and the current one in another.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNom2 As New SqlConnection
    Dim cnnBDNomAnt As New SqlConnection
    Dim cnnBDNomClaCon As New SqlConnection
    Dim cnnBDNomGpo As New SqlConnection
    Dim cnnBDNomCiu As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomFol As New SqlConnection
    Dim cnnBDNomDep As New SqlConnection
    Dim cnnBDCntfolio As New SqlConnection
    Dim cnnBDNomCxc As New SqlConnection
    Dim cnnBDNomCon As New SqlConnection
    Dim cnnBDNomPue As New SqlConnection
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCnt2 As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    ''' <summary>
    ''' One report form instance is reused for every print.
    ''' </summary>
    Dim frmImp As New frmNom_ImpReportes

    Dim strCdx As String
    Dim dapCdx As New SqlDataAdapter

    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String

    Dim dapDep As New SqlDataAdapter
    Dim cmdDep As New SqlCommand
    Dim darDep As SqlDataReader
    Dim dasDep As New DataSet
    Dim strDep As String

    Dim dapClaCon As New SqlDataAdapter
    Dim cmdClaCon As New SqlCommand
    Dim darClaCon As SqlDataReader
    Dim dasClaCon As New DataSet
    Dim strClaCon As String

    Dim dapEmp As New SqlDataAdapter
    Dim darEmp As SqlDataReader
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim datEmp As New DataTable

    Dim dapCxc As New SqlDataAdapter
    Dim cmdCxc As New SqlCommand
    Dim darCxc As SqlDataReader
    Dim dasCxc As New DataSet
    Dim strCxc As String

    Dim dapCon As New SqlDataAdapter
    Dim cmdCon As New SqlCommand
    Dim darCon As SqlDataReader
    Dim dasCon As New DataSet
    Dim strCon As String

    Dim dapFol As New SqlDataAdapter
    Dim cmdFol As New SqlCommand
    Dim darFol As SqlDataReader
    Dim dasFol As New DataSet
    Dim strFol As String

    Dim dapPue As New SqlDataAdapter
    Dim cmdPue As New SqlCommand
    Dim darPue As SqlDataReader
    Dim dasPue As New DataSet
    Dim strPue As String

    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String

    Dim dapNivInf As New SqlDataAdapter
    Dim cmdNivInf As New SqlCommand
    Dim darNivInf As SqlDataReader
    Dim strNivInf As String

    Dim cmdNomCta As New SqlCommand
    Dim cmdSum As New SqlCommand
    Dim strSum As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim intAut As Integer
    Dim intMaxOpc As Integer = 1
    ''' <summary>
    ''' Two menu slots, indices 0 and 1, enabled or disabled by Autoriza_opcion.
    ''' </summary>
    Dim ctrlMenu(1) As MenuItem

    Dim strIncFolio As String
    Dim cmdFolio As New SqlCommand
    Dim strFolio As String
    Dim bolExisteDep As Boolean
    Dim bolExisteCec As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim bolExisteFol As Boolean
    Dim bolExisteCxc As Boolean
    Dim strTemporal As String
    Dim strCenCto As String
    ''' <summary>
    ''' Eleven slots, of which Msg_Error fills indices 0 to 7.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strClaveFol As String = "0001"
    Dim intI As Integer
    Dim intJ As Integer
    Dim intK As Integer
    Dim strClaveIns As String = ""
    Dim decCan As Decimal = 0
    Dim strCtaContab As String
    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim strDesc As String
    Dim strCtaContabX As String
    Dim strClave As String
    Dim strCtaContabAnt As String
    Dim strCveCxc As String
    Dim strCveFol As String
    Dim strMsg As String
    Dim strNomCom As String
    Dim strPat As String
    Dim strMat As String
    Dim strNom As String
    Dim strFiltro As String
    Dim strNomC As String
    Dim staCnx As String
    Dim strDescX As String
    Dim strEmpImg As String
    Dim strCvePue As String
    Dim strCmbBas As String
    Dim strFechaG As String
    Dim strFolio1 As String
    Dim strFolio2 As String
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteEmp As Boolean
    Dim bolExistePue As Boolean
    Dim bolExisteCon As Boolean
    Dim decDiasBas As Decimal
    Dim decSuePer As Decimal
    Dim decSueDia As Decimal
    Dim decSueInt As Decimal
    Dim decImp As Decimal
    Dim decPag As Decimal
    Dim decDias As Decimal
    Dim decIngr As Decimal
    Dim decDiasAnt As Decimal
    Dim decIngrAnt As Decimal
    Dim intFolio As Integer
    Dim intCveFol As Integer
    Dim intMax As Integer
    Dim intKont As Integer
    Dim intPtu As Integer
    Dim intNoPtu As Integer

    ''' <summary>
    ''' Per-employee working figures for Calcular_DiasIngreso: decTotDia holds days, decTotIng raw
    ''' income, decNeto capped income and decTope the income cap.
    ''' </summary>
    Dim decTotDia As Decimal
    Dim decToIng As Decimal
    Dim decTotIng As Decimal
    Dim decTotDed As Decimal
    Dim decNeto As Decimal
    Dim decSubEmp As Decimal
    Dim decTope As Decimal
    Dim decHrsDia As Decimal

    Dim strCveCla As String
    Dim strDesCla As String
    Dim strCvePto As String
    Dim strDesPto As String
    Dim strCveDep As String
    Dim strDesDep As String
    Dim strCveGpo As String
    Dim strDesGpo As String
    Dim strAnoAnt As String
    Dim strBDNomAnoAnt As String
    Dim strcnnBDNomAnoAnt As String
    Dim strUniBas As String
    Dim strBasSue As String
    Dim strRfc As String
    Dim strMensaje As String

    ''' <summary>
    ''' Cargar_Ptu figures: the two pools to split, the table-wide totals that divide them and each
    ''' employee's share; decTotDiaX and decTotPerX accumulate what Grabar_Ptu wrote.
    ''' </summary>
    Dim decTotPtuRepDia As Decimal
    Dim decTotPtuRepPer As Decimal
    Dim decDiaEmpPtu As Decimal
    Dim decPerEmpPtu As Decimal
    Dim decImpPtuDia As Decimal
    Dim decImpPtuPer As Decimal
    Dim decImpPtuTotEmp As Decimal
    Dim decTotPerPtuEmp As Decimal
    Dim decTotDiaPtuEmp As Decimal
    Dim decTotDiaX As Decimal
    Dim decTotPerX As Decimal
    Dim decTotHrs As Decimal
    Dim decTotDiasTemp As Decimal

    ''' <summary>
    ''' Stays True until Load has finished its setup.
    ''' </summary>
    Dim bLoad As Boolean = True

    Dim imgImagen As Image
    Dim dr1, dr2, dr3 As DataRow


    Private claRegSeg As New claseRegistraSeguridad

    Private Sub frmNom_CalcularPtu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Resets the module-level department key and strDep to empty each time the form opens.
        modClaveDep = ""
        strDep = ""

        Msg_Error()
        ' Sets the four amount fields to zero before any button is used.
        Inicializar_camposTxt()
        bLoad = False
        ActivarInactivar_campos(False)

    End Sub

    Private Sub frmNom_CalcularPtu_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed


    End Sub

#Region "Toolbar:Botones"

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Buttons are chosen by their position in the toolbar: index 2 calculates, index 4 prints,
        ' and any other index does nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2 'Calcular...

                ' Val turns modAno into a number, so the previous-year database name is built from
                ' modAno minus one; a non-numeric modAno gives 0 and the name ends in -1.
                strAnoAnt = (Val(modAno) - 1).ToString
                strBDNomAnoAnt = "BDNom_" + modClaveLicencia + "_" + strAnoAnt

                ' POOLING=FALSE makes each Open create a new physical connection and each Close
                ' end it.
                strcnnBDNomAnoAnt = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + strBDNomAnoAnt + ";POOLING=FALSE"
                ' Opens and closes a throwaway connection to the previous-year database; any error
                ' text stops the process before anything is changed.
                If (PruebaConexion_BDNomAnoAnt("", "", "") <> "") Then
                    Beep()
                    MessageBox.Show("No hay conexión con la Base de Datos" + vbCr + strBDNomAnoAnt, "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' This count only feeds the confirmation text. If the query fails, it reads as
                ' -1, and the message says the count could not be determined.
                Calcular_EmpsNoPtu()
                If intNoPtu = 0 Then
                    strMensaje = "** Todos los empleados participan para PTU"
                ElseIf intNoPtu < 0 Then
                    strMensaje = "** No se pudo determinar cuántos empleados no participan para PTU"
                Else
                    strMensaje = "** Se seleccionaron " + intNoPtu.ToString + " empleados, que no participan para PTU"
                End If

                ' Shows every module-level PTU parameter, formatted, together with the
                ' non-participant note; nothing is written until the user answers Yes.
                Respuesta = MessageBox.Show("Este proceso:" + vbCr + vbCr + "1.- Calcula los Días trabajados de cada empleado del año " + strAnoAnt + vbCr + "2.- Calcula las percepciones de cada empleado del año " + strAnoAnt + vbCr + "3.- Calcula y registra el PTU de cada empleado." + vbCr + vbCr + "PARAMETROS PARA PTU:" + vbCr + "Importe a repartir de Ptu:  " + Format(modDecPtuImp, "#,##0.00") + vbCr + "Tope de ingreso:  " + Format(modDecPtuTop, "#,##0.00") + vbCr + "Porcentaje adicional al tope:  " + Format(modDecPtuPorTop, "##0.0") + "%" + vbCr + "Tope máximo ingreso:  " + Format(modDecPtuTopMax, "#,##0.00") + vbCr + "Porcentaje aplicable a días trabajados:  " + Format(modDecPorcDia, "##0.0") + "%" + vbCr + "Porcentaje aplicable a percepciones:  " + Format(modDecPorcImp, "##0.0") + "%" + vbCr + "Días mínimo trabajados para pago de Ptu:  " + Format(modDecDiasPptu, "##0") + vbCr + "Días mínimo como pago de ptu (compensación):  " + Format(modDecDiasCPtu, "##0") + vbCr + strMensaje + vbCr + vbCr + "Confirmar...", "Calcular Ptu...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                ' MessageBox returns a DialogResult whose Yes has the same value, 6, as
                ' MsgBoxResult.Yes, so the comparison holds.
                If Respuesta = MsgBoxResult.Yes Then
                    ' Borrar_Ptu runs through Actualiza_datos2 on cnnBDNom, so cnnBDNom must be
                    ' open to the current database at this point.
                    cnnBDNom.ConnectionString = modstrcnnBDNom
                    cnnBDNom.Open()
                    Borrar_Ptu()
                    cnnBDNom.Close()
                    cnnBDNom.Dispose()

                    ' Carga_Emps must fill tabEmp before Calcular_DiasIngreso walks it.
                    ' Calcular_DiasIngreso must finish before Cargar_Ptu, because Cargar_Ptu's
                    ' totals come from what it wrote.
                    Carga_Emps()
                    Calcular_DiasIngreso()

                    ' Counts every loaded row, including those that end with no share, for the "x
                    ' of y" message.
                    intKont = davEmp.Count
                    Cargar_Ptu()

                    ' Runs after Cargar_Ptu and clears only rows whose days and capped income both
                    ' ended at zero. Borrar_Ptu zeroed NomEmp_IngAnual on
                    ' every row, so this also clears amounts left from an earlier run on rows this
                    ' run never wrote. PreparaStr(0) yields '0', not NULL.
                    strEmp = "UPDATE NomEmp SET NomEmp_ImpPtuDia = " + PreparaStr(0) + " ,NomEmp_ImpPtuPer = " + PreparaStr(0) + " ,NomEmp_ImpPtuTot = " + PreparaStr(0) + " WHERE NomEmp_IngAnual = " + PreparaStr(0) + " AND NomEmp_DiasTrab = " + PreparaStr(0)
                    ' cnnBDNom2 is opened just for this statement because Actualiza_datos3 runs on
                    ' it.
                    dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDNom2)
                    strDatos = strEmp
                    cnnBDNom2.ConnectionString = modstrcnnBDNom
                    cnnBDNom2.Open()
                    Actualiza_datos3()
                    cnnBDNom2.Close()
                    cnnBDNom2.Dispose()

                    ' intPtu counts only employees whose total share came out above zero.
                    MessageBox.Show("Se registró cálculo de Ptu a " + intPtu.ToString + " de " + intKont.ToString + " empleados.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If


            Case 4 'Imprimir...
                Cursor.Current = Cursors.WaitCursor
                ' The report title names the previous year, the same year the calculation used.
                modMsg = "PTU DEL " + (Val(modAno) - 1).ToString
                modRep = 40
                ' Cargar_VistaPtu must run first; Cargar_Nombre fills aNomc and aRfc in the rows
                ' it loads.
                Cargar_VistaPtu()
                Cargar_Nombre()
                ' The report form reads the rows through the module-level modDataView.
                modDataView = davEmp
                frmImp.ShowDialog()

                strTipo = "R"
                strActividad = "Reporte: PTU: Dias y Percepciones "
                ' Mid keeps at most the first 200 characters of the activity text.
                strActividad = Mid(strActividad, 1, 200)
                Call Registra_seguridad()
                Cursor.Current = Cursors.Default

        End Select
    End Sub
#End Region


    Private Sub Inicializar_camposTxt()

        decImp = 0
        decPag = 0
        decDias = 0
        decIngr = 0

    End Sub


    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)

    End Sub

    ''' <summary>
    ''' Loads vwEmpNomPtu from the previous-year database into tabEmp and binds its default view to
    ''' the grid. The rest of the calculation iterates over these rows.
    ''' </summary>
    Private Sub Carga_Emps()

        Try
            ' Clearing empties the table davEmp still points at, so if the load below fails, later
            ' loops see a count of 0 and do nothing.
            dasEmp.Clear()
            cnnBDNom.ConnectionString = strcnnBDNomAnoAnt
            cnnBDNom.Open()
            strEmp = "SELECT * FROM vwEmpNomPtu "
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            ' dasEmp was just assigned a new DataSet, so this test always passes.
            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
                grdEmp.DataSource = davEmp
                ' CurrentRowIndex is -1 when the grid has no rows; otherwise the first row is
                ' selected.
                If grdEmp.CurrentRowIndex <> -1 Then
                    grdEmp.CurrentRowIndex = 0
                    grdEmp.Select(0)
                End If
            End If

        Catch ueData As Exception
            MessageBox.Show(ueData.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even when Open or Fill fails, so the connection is never left open.
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' For each loaded row, looks the employee up in the current database's NomEmp and writes the
    ''' name and RFC into the in-memory row for the report; nothing is saved back.
    ''' </summary>
    Private Sub Cargar_Nombre()

        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Parametros_ProgressBar()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            ' The grid cursor is moved to each row, and the row is read through that index; a
            ' failure on one row shows its message and the loop goes on.
            For intI = 0 To davEmp.Count - 1
                grdEmp.CurrentRowIndex = intI
                PBar1.PerformStep()
                Try
                    strClave = davEmp(grdEmp.CurrentRowIndex)("aCve").ToString.Trim
                    Leer_Emp3()
                    davEmp(grdEmp.CurrentRowIndex)("aNomc") = strNomCom
                    davEmp(grdEmp.CurrentRowIndex)("aRfc") = strRfc

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next

            ' Leaves intK equal to the row count and the grid cursor on the last row.
            intK = 0
            For intI = 0 To davEmp.Count - 1
                grdEmp.CurrentRowIndex = intI
                intK = intK + 1
            Next

            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
            PBar1.Visible = False
        End If

    End Sub

    Private Sub Cargar_VistaPtu() 'Listado de Ptu

        ' Only employees with a positive total share reach the report.
        strFiltro = "(aTotPtu > " + PreparaStr(0) + ")"
        Try
            dasEmp.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT * FROM vwEmpNomPtuRep WHERE " + strFiltro
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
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

        Catch ueData As Exception
            MessageBox.Show(ueData.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Counts previous-year NomEmp rows flagged NomEmp_NoPtu = '1'; the result feeds only the
    ''' confirmation text.
    ''' </summary>
    Private Sub Calcular_EmpsNoPtu()

        cnnBDNomEmp.ConnectionString = strcnnBDNomAnoAnt
        cnnBDNomEmp.Open()
        strSum = "SELECT COUNT(NomEmp_Cve) FROM NomEmp WHERE NomEmp_NoPtu = " + PreparaStr("1")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNomEmp)

        Try
            ' COUNT always returns a number, so -1 can come only from a failed query. Open sits
            ' outside the Try and relies on the earlier connection test.
            intNoPtu = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            intNoPtu = -1
        End Try
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()

    End Sub

    ''' <summary>
    ''' Computes each employee's days and capped income from the previous year's movements and
    ''' stores them in the current NomEmp. The sums and the employee row come from the previous-year
    ''' database; the position lookup and the writes use the current one.
    ''' </summary>
    Private Sub Calcular_DiasIngreso()

        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Parametros_ProgressBar()
            cnnBDNomAnt.ConnectionString = strcnnBDNomAnoAnt
            cnnBDNomAnt.Open()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNomEmp.ConnectionString = strcnnBDNomAnoAnt
            cnnBDNomEmp.Open()
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()

            ' The cap adds a percentage to the base top. For example, a top of 50,000 with 20
            ' gives 60,000. A cap of zero or less disables capping, since every test below
            ' requires decTope > 0.
            decTope = modDecPtuTop * (1 + (modDecPtuPorTop / 100))
            decTotDiaX = 0
            decTotPerX = 0

            ' The loop indexes tabEmp rows directly while taking the count from davEmp. The two
            ' agree because davEmp is the table's unfiltered default view.
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        strClave = dr1("aCve")
                        ' Loads the employee from previous-year NomEmp; through Leer_Pue it also
                        ' sets decHrsDia and strBasSue from the current database's position row.
                        Leer_Emp2()

                        strFiltro = "(" & "aPtu = " & PreparaStr("2") & " OR " & "aPtu = " & PreparaStr("3") & ")"
                        ' Income is the sum of aExt over rows with aCve '0' flagged aPtu 2 or 3.
                        ' Rows flagged 3 therefore count toward both income and days.
                        strSum = "SELECT SUM(aExt) FROM vwPtu WHERE aEmp = " + PreparaStr(strClave.Trim) + " AND aCve = " + PreparaStr("0") + " AND " + strFiltro
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNomAnt)
                        Try
                            ' SUM over no rows returns NULL, and CDec of DBNull throws, so an
                            ' employee without movements gets 0 here.
                            decTotIng = CDec(cmdSum.ExecuteScalar)
                        Catch ex As Exception
                            decTotIng = 0
                        End Try

                        strFiltro = "(" & "aPtu = " & PreparaStr("1") & " OR " & "aPtu = " & PreparaStr("3") & ")"
                        ' Days are aCan summed over rows with aUni '0'; the next query sums rows
                        ' with aUni '1' as hours.
                        strSum = "SELECT SUM(aCan) FROM vwPtu WHERE aEmp = " + PreparaStr(strClave.Trim) + " AND aCve = " + PreparaStr("0") + " AND aUni = " + PreparaStr("0") + " AND " + strFiltro
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNomAnt)
                        Try
                            decTotDia = CDec(cmdSum.ExecuteScalar)
                        Catch ex As Exception
                            decTotDia = 0
                        End Try

                        strFiltro = "(" & "aPtu = " & PreparaStr("1") & " OR " & "aPtu = " & PreparaStr("3") & ")"
                        strSum = "SELECT SUM(aCan) FROM vwPtu WHERE aEmp = " + PreparaStr(strClave.Trim) + " AND aCve = " + PreparaStr("0") + " AND aUni = " + PreparaStr("1") + " AND " + strFiltro
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNomAnt)
                        Try
                            decTotHrs = CDec(cmdSum.ExecuteScalar)
                        Catch ex As Exception
                            decTotHrs = 0
                        End Try
                        ' Reset for each employee, so a pay basis other than "1" adds no
                        ' hours-based days.
                        decTotDiasTemp = 0
                        If strBasSue = "1" Then
                            ' Hours only become days when the position's pay basis is "1". For
                            ' example, 1,000 hours at 8 hours a day is 125 days. If the position
                            ' stores 0 hours per day, the division throws, the Catch below
                            ' reports it, and this employee's row is never written.
                            decTotDiasTemp = decTotHrs / decHrsDia
                        End If
                        decTotDia = decTotDia + decTotDiasTemp
                        ' Math.Round on a Decimal rounds halves to even, so 182.5 becomes 182 and
                        ' 183.5 becomes 184.
                        decTotDia = Math.Round(decTotDia, 0)

                        decNeto = decTotIng

                        ' The day limit applies after rounding; for example, 370 becomes 365.
                        If (decTotDia > 365) Then
                            decTotDia = 365
                        End If

                        ' Example with a minimum of 60 days and a cap of 60,000: 45 days zeroes
                        ' both days and income, removing the employee from the split. 200 days
                        ' with 75,000 income stores 200 and 60,000. With a minimum of 0 or less,
                        ' only the cap applies.
                        If modDecDiasPptu > 0 Then
                            If (decTotDia >= modDecDiasPptu) Then
                                If (decTope > 0) Then
                                    If (decNeto > decTope) Then
                                        decNeto = decTope
                                    End If
                                End If
                            Else
                                decTotDia = 0
                                decNeto = 0
                            End If
                        Else
                            If (decTope > 0) Then
                                If (decNeto > decTope) Then
                                    decNeto = decTope
                                End If
                            End If
                        End If

                        ' This pass stores zero amounts; the real amounts are written by
                        ' Cargar_Ptu once totals are known.
                        decImpPtuDia = 0
                        decImpPtuPer = 0
                        decImpPtuTotEmp = 0

                        Grabar_Ptu()
                    Catch ex As Exception
                        ' A failure here skips Grabar_Ptu, so that employee keeps the zeros
                        ' Borrar_Ptu wrote and takes no share.
                        MessageBox.Show(strClave + " " + ex.Message)
                    End Try
                Catch ue As Exception
                    MessageBox.Show(ue.Message)
                End Try
            Next
            decTotDiaX = decTotDiaX
            decTotPerX = decTotPerX

            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNomAnt.Close()
            cnnBDNomAnt.Dispose()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
            PBar1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Divides the two pools among employees in proportion to the days and capped income stored in
    ''' the current NomEmp, and writes each employee's three amounts.
    ''' </summary>
    Private Sub Cargar_Ptu()

        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Parametros_ProgressBar()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cnnBDNom2.ConnectionString = modstrcnnBDNom
            cnnBDNom2.Open()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()

            decTope = modDecPtuTop * (1 + (modDecPtuPorTop / 100))

            ' Example: an amount of 100,000 with 60% for days and 40% for income gives pools of
            ' 60,000 and 40,000. The two percentages are not checked to add up to 100.
            decTotPtuRepDia = (modDecPtuImp * modDecPorcDia) / 100 'Valor del total a repartir
            decTotPtuRepPer = (modDecPtuImp * modDecPorcImp) / 100 'Valor del total a repartir
            ' Must run after the cap is computed and before the loop, because every share divides
            ' by these totals.
            Calcular_TotDiasPerc()
            intPtu = 0

            For intI = 0 To davEmp.Count - 1
                grdEmp.CurrentRowIndex = intI
                PBar1.PerformStep()
                Try
                    Try
                        strClave = davEmp(grdEmp.CurrentRowIndex)("aCve")

                        Leer_DiaPerc()

                        If decTotDiaPtuEmp <> 0 Then
                            ' Example: 200 days out of 10,000 in total, with a 60,000 days pool,
                            ' gives 1,200.00. Likewise 60,000 income out of 3,000,000, with a
                            ' 40,000 income pool, gives 800.00.
                            decImpPtuDia = (decDiaEmpPtu / decTotDiaPtuEmp) * decTotPtuRepDia
                        Else
                            decImpPtuDia = 0
                        End If

                        If decTotPerPtuEmp <> 0 Then
                            decImpPtuPer = (decPerEmpPtu / decTotPerPtuEmp) * decTotPtuRepPer
                        Else
                            decImpPtuPer = 0
                        End If

                        ' Each part is rounded to cents before adding, so the sum over all
                        ' employees can differ from the configured amount by a few cents.
                        decImpPtuDia = Math.Round(decImpPtuDia, 2)
                        decImpPtuPer = Math.Round(decImpPtuPer, 2)
                        decImpPtuTotEmp = decImpPtuDia + decImpPtuPer
                        decImpPtuTotEmp = Math.Round(decImpPtuTotEmp, 2)

                        ' Employees with a zero share are still written below, with zeros, but are
                        ' not counted.
                        If decImpPtuTotEmp > 0 Then
                            intPtu = intPtu + 1
                        Else
                            intPtu = intPtu
                        End If

                        ' The write goes through cnnBDNom2 because cnnBDNomEmp is the connection
                        ' Leer_DiaPerc reads from.
                        Grabar_Ptu2()

                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Catch ue As Exception
                    MessageBox.Show(ue.Message)
                End Try
            Next

            cnnBDNom.Close()
            cnnBDNom.Dispose()
            cnnBDNom2.Close()
            cnnBDNom2.Dispose()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            PBar1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Both sums cover every NomEmp row, with no WHERE. Borrar_Ptu has zeroed all rows first, so
    ''' only figures written in this run count. An empty table makes SUM return NULL, which becomes
    ''' 0 here and leads Cargar_Ptu to assign nothing.
    ''' </summary>
    Private Sub Calcular_TotDiasPerc()

        strSum = "SELECT SUM(NomEmp_IngAnual) FROM NomEmp " 'Sin where para sumar las mil de cuenta
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)

        Try
            decTotPerPtuEmp = CDec(cmdSum.ExecuteScalar)
        Catch ex As Exception
            decTotPerPtuEmp = 0
        End Try
        decTotPerX = decTotPerX


        strSum = "SELECT SUM(NomEmp_DiasTrab) FROM NomEmp "
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        Try
            decTotDiaPtuEmp = CDec(cmdSum.ExecuteScalar)
        Catch ex As Exception
            decTotDiaPtuEmp = 0
        End Try
        decTotDiaX = decTotDiaX

    End Sub


    ''' <summary>
    ''' Rebuilds the same three previous-year names that the Calcular button builds, setting only
    ''' the shared fields.
    ''' </summary>
    Private Function Valida_ConexionNomAnt() As Boolean

        strAnoAnt = (Val(modAno) - 1).ToString
        strBDNomAnoAnt = "BDNom_" + modClaveLicencia + "_" + strAnoAnt
        strcnnBDNomAnoAnt = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + strBDNomAnoAnt + ";POOLING=FALSE"

    End Function

    ''' <summary>
    ''' Returns "" when the previous-year database opens and the exception message when it does not.
    ''' If cnnBDNom is already open, no test is made and "" is returned.
    ''' </summary>
    Public Function PruebaConexion_BDNomAnoAnt(Optional ByVal UserName As String = "", _
        Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDNom.State <> ConnectionState.Open Then
            Try
                cnnBDNom.ConnectionString = strcnnBDNomAnoAnt
                cnnBDNom.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDNom.Close()
                cnnBDNom.Dispose()
            End Try
        End If
        Return ""

    End Function

    ''' <summary>
    ''' Calls Leer_Emp2 for each tabEmp row and copies the shared name, class, department, position
    ''' and group fields into the row's descriptive columns. A failure inside the inner Try is
    ''' silently skipped and leaves the row unchanged.
    ''' </summary>
    Private Sub carga_Vista()

        If davEmp.Count > 0 Then
            intMax = davEmp.Count
            Parametros_ProgressBar()
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            cnnBDNomClaCon.ConnectionString = modstrcnnBDNom
            cnnBDNomClaCon.Open()
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()
            For intI = 0 To davEmp.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                    Try
                        strClave = dr1("aCve")

                        Leer_Emp2()
                        dr1("aNomc") = strNomCom.Trim
                        dr1("aCla") = strCveCla
                        dr1("aNclaCon") = strDesCla
                        dr1("aDep") = strCveDep
                        dr1("aNdep") = strDesDep
                        dr1("aPue") = strCvePto
                        dr1("aNpue") = strDesPto
                        dr1("aGpo") = strCveGpo
                        dr1("aNgr") = strDesGpo
                    Catch ex As Exception
                    End Try
                Catch ue As Exception
                    MessageBox.Show(ue.Message)
                End Try
            Next
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
            cnnBDNomClaCon.Close()
            cnnBDNomClaCon.Dispose()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()
            PBar1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Reads an employee's two stored figures from the current NomEmp by column ordinal, 46 and 47,
    ''' so a change in that table's column order changes what is read. A NULL value, or a missing
    ''' employee, gives 0.
    ''' </summary>
    Private Sub Leer_DiaPerc()

        Try
            bolExisteEmp = False
            decDiaEmpPtu = 0
            decPerEmpPtu = 0

            ' The key passes through PreparaStr, so any quote in it is doubled.
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " + PreparaStr(strClave)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        decDiaEmpPtu = darEmp.GetDecimal(46)
                    Catch ex As Exception
                        decDiaEmpPtu = 0
                    End Try
                    Try
                        decPerEmpPtu = darEmp.GetDecimal(47)
                    Catch ex As Exception
                        decPerEmpPtu = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Stores days and capped income for the current employee, and adds them to running totals.
    ''' </summary>
    Private Sub Grabar_Ptu()

        ' decImpPtuDia, decImpPtuPer and decImpPtuTotEmp are zero when this is called from
        ' Calcular_DiasIngreso.
        strEmp = "UPDATE NomEmp SET NomEmp_DiasTrab = " + PreparaStr(decTotDia) + " ,NomEmp_IngAnual = " + PreparaStr(decNeto) + " ,NomEmp_ImpPtuDia = " + PreparaStr(decImpPtuDia) + " ,NomEmp_ImpPtuPer = " + PreparaStr(decImpPtuPer) + " ,NomEmp_ImpPtuTot = " + PreparaStr(decImpPtuTotEmp) + " WHERE NomEmp_Cve = " + PreparaStr(strClave)
        dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDNom)
        strDatos = strEmp
        Actualiza_datos2()
        decTotDiaX = decTotDiaX + decTotDia
        decTotPerX = decTotPerX + decNeto

    End Sub

    ''' <summary>
    ''' Writes only the three amount columns, leaving the days and income stored by Grabar_Ptu.
    ''' </summary>
    Private Sub Grabar_Ptu2()

        strEmp = "UPDATE NomEmp SET NomEmp_ImpPtuDia = " + PreparaStr(decImpPtuDia) + " ,NomEmp_ImpPtuPer = " + PreparaStr(decImpPtuPer) + " ,NomEmp_ImpPtuTot = " + PreparaStr(decImpPtuTotEmp) + " WHERE NomEmp_Cve = " + PreparaStr(strClave)
        dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDNom2)
        strDatos = strEmp
        Actualiza_datos3()

    End Sub

    ''' <summary>
    ''' With no WHERE, this zeroes days and annual income on every NomEmp row. That is what keeps
    ''' employees absent from this run's list out of the table-wide totals.
    ''' </summary>
    Private Sub Borrar_Ptu()

        strEmp = "UPDATE NomEmp SET NomEmp_DiasTrab = " + PreparaStr(0) + " ,NomEmp_IngAnual = " + PreparaStr(0)
        dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDNom)
        strDatos = strEmp
        Actualiza_datos2()

    End Sub

    ''' <summary>
    ''' Loads the employee's name, RFC, position and daily pay from the connection the caller
    ''' opened. It looks up the position through Leer_Pue while this reader is still open, which is
    ''' why Leer_Pue has its own connection.
    ''' </summary>
    Private Sub Leer_Emp2()

        Try
            bolExisteEmp = False
            strRfc = ""
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " + PreparaStr(strClave)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        ' When the first character of modVecNom is "1", columns 4 and 5 come
                        ' before column 3; otherwise the order is 3, 4, 5. A NULL in any part
                        ' makes the whole name "".
                        If Mid(modVecNom, 1, 1) = "1" Then
                            strNomCom = darEmp.GetString(4).Trim + " " + darEmp.GetString(5).Trim + " " + darEmp.GetString(3).Trim
                        Else
                            strNomCom = darEmp.GetString(3).Trim + " " + darEmp.GetString(4).Trim + " " + darEmp.GetString(5).Trim
                        End If
                    Catch ex As Exception
                        strNomCom = ""
                    End Try
                    Try
                        strRfc = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                    Try
                        strCvePto = darEmp.GetString(17).Trim
                    Catch ex As Exception
                        strCvePto = ""
                    End Try
                    ' Leer_Pue runs on every found employee, so decHrsDia and strBasSue always
                    ' reflect the current employee's position or its defaults.
                    Leer_Pue()
                    Try
                        decSueDia = darEmp.GetDecimal(34)
                    Catch ex As Exception
                        decSueDia = 0
                    End Try
                End If
            End If
        Catch ueDatos As Exception
            MessageBox.Show(ueDatos.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Like Leer_Emp2, but reads only the name and RFC and does no position lookup.
    ''' </summary>
    Private Sub Leer_Emp3()

        Try
            strNomCom = ""
            bolExisteEmp = False

            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " + PreparaStr(strClave)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        If Mid(modVecNom, 1, 1) = "1" Then
                            strNomCom = darEmp.GetString(4).Trim + " " + darEmp.GetString(5).Trim + " " + darEmp.GetString(3).Trim
                        Else
                            strNomCom = darEmp.GetString(3).Trim + " " + darEmp.GetString(4).Trim + " " + darEmp.GetString(5).Trim
                        End If
                    Catch ex As Exception
                        strNomCom = ""
                    End Try
                    Try
                        strRfc = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                End If
            End If
        Catch ueDatos As Exception
            MessageBox.Show(ueDatos.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Looks up the description for strCveCla on cnnBDNomClaCon; it stays "" when no row or no
    ''' readable value is found.
    ''' </summary>
    Private Sub Leer_ClaCon()

        strDesCla = ""
        Try
            strClaCon = "SELECT * FROM NomCla WHERE NomCla_Cve = " + PreparaStr(strCveCla)
            cmdClaCon = New SqlClient.SqlCommand(strClaCon, cnnBDNomClaCon)
            dapClaCon.SelectCommand = New SqlClient.SqlCommand(strClaCon, cnnBDNomClaCon)
            darClaCon = cmdClaCon.ExecuteReader()
            If darClaCon.HasRows Then
                If darClaCon.Read Then
                    Try
                        strDesCla = darClaCon.GetString(1).Trim
                    Catch ex As Exception
                        strDesCla = ""
                    End Try
                End If
            End If
        Catch ueDatos As Exception
            MessageBox.Show(ueDatos.Message)
        Finally
            cmdClaCon.Dispose()
            dapClaCon.Dispose()
            darClaCon.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Defaults of 8 hours and basis "0" stand when the position is missing or a column cannot be
    ''' read. Hours turn into days only when the row itself holds "1".
    ''' </summary>
    Private Sub Leer_Pue()

        strDesPto = ""
        decHrsDia = 8
        strBasSue = "0"
        Try
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " + PreparaStr(strCvePto)
            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader()
            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        strDesPto = darPue.GetString(1).Trim
                    Catch ex As Exception
                        strDesPto = ""
                    End Try
                    Try
                        decHrsDia = darPue.GetDecimal(3)
                    Catch ex As Exception
                        decHrsDia = 8
                    End Try
                    Try
                        strBasSue = darPue.GetString(4)
                    Catch ex As Exception
                        strBasSue = "0"
                    End Try
                End If
            End If
        Catch ueDatos As Exception
            MessageBox.Show(ueDatos.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the description for strCveDep on cnnBDNomDep; it stays "" when nothing is found.
    ''' </summary>
    Private Sub Leer_Dep()

        strDesDep = ""
        Try
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " + PreparaStr(strCveDep)
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader()
            If darDep.HasRows Then
                If darDep.Read Then
                    Try
                        strDesDep = darDep.GetString(1).Trim
                    Catch ex As Exception
                        strDesDep = ""
                    End Try
                End If
            End If
        Catch ueDatos As Exception
            MessageBox.Show(ueDatos.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the description for strCveGpo on cnnBDNomGpo; it stays "" when nothing is found.
    ''' </summary>
    Private Sub Leer_Gpo()

        strDesGpo = ""
        Try
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = " + PreparaStr(strCveGpo)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strDesGpo = darGpo.GetString(1).Trim
                    Catch ex As Exception
                        strDesGpo = ""
                    End Try
                End If
            End If
        Catch ueDatos As Exception
            MessageBox.Show(ueDatos.Message)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Opens and closes its own connection to the current database around strDatos, unlike
    ''' Actualiza_datos2 and Actualiza_datos3, which rely on the caller.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ueDatos As Exception
            MessageBox.Show(ueDatos.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDNom, which the caller must already have opened. An error is shown and
    ''' processing goes on.
    ''' </summary>
    Private Sub Actualiza_datos2()

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ueDatos As Exception
            MessageBox.Show(ueDatos.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()

        End Try


    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDNom2, which the caller must already have opened. An error is shown and
    ''' processing goes on.
    ''' </summary>
    Private Sub Actualiza_datos3()

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDNom2)
            cmdDatos.ExecuteNonQuery()
        Catch ueDatos As Exception
            MessageBox.Show(ueDatos.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()

        End Try


    End Sub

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
    ''' Turns a value into an SQL literal. Blank input gives an unquoted NULL. Otherwise quotes are
    ''' doubled and the value is trimmed and wrapped, so "  ab'c " becomes 'ab''c'. Numeric
    ''' arguments are converted to text by the call itself.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" + strValor.Trim + "'"


    End Function

    Private Sub Exhibe_mensaje()

        Select Case intMensaje
            Case 1 'Borrar
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select

    End Sub

    ''' <summary>
    ''' Enables ctrlMenu(intJ) only when the character at position intAut of modOpciones is "1".
    ''' Callers must set intAut and intJ first, and intJ must be 0 or 1.
    ''' </summary>
    Private Sub Autoriza_opcion()

        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Callers set intMax to the row count first; with a step of 1, one PerformStep per row fills
    ''' the bar exactly.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1

    End Sub

End Class
