' Lists payroll concepts from the vwCon view in a data grid, fills descriptive text columns from
' their numeric code columns, and prints the list through a shared report form. On load,
' Carga_FormatoCdx binds the grid to a tblCdx table loaded with aCve '9'. Exhibe_Conceptos then
' resets the cmbDem combo, reloads the concepts whose aCve is strConcepto ("0", percepciones)
' ordered by aCid, and lets carga_Vista write the description columns. The dasCdx/davCdx pair is
' the state that loading, display and printing share. cmbDem also serves as a lookup table that
' turns each row's aDem index into a text. Module-level variables carry the report parameters and
' the system concept codes to other forms.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class frmNom_ConsultarConceptosDem
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Exhibe_Cdx opens and disposes this connection; Leer_Cdx runs commands on it without opening
    ''' it, so it must already be open when Leer_Cdx is called.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomPrv As New SqlConnection
    Dim cnnBDNomCom As New SqlConnection
    Dim cnnBDNomDoc As New SqlConnection
    Dim cnnBDNomCdx As New SqlConnection
    Dim cnnBDNomStk As New SqlConnection
    Dim cnnBDNomCdxTab As New SqlConnection
    Dim cnnBDNomPorIva As New SqlConnection
    Dim cnnBDNomfolio As New SqlConnection
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCnt2 As New SqlConnection
    Dim cnnBDCntCdx As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim cnnBDCntfolio As New SqlConnection
    Dim cmdNomCta As New SqlConnection
    Dim claImpTxt As New claseImporteAtexto

    Dim dapCnt As New SqlDataAdapter
    Dim dasCnt As New DataSet
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    Dim davCnt As New DataView
    Dim strCnt As String

    Dim dapTab As New SqlDataAdapter
    Dim cmdTab As New SqlCommand
    Dim darTab As SqlDataReader
    Dim dasTab As New DataSet
    Dim strTab As String

    ''' <summary>
    ''' View bound to grdCdx; each load replaces it, and carga_Vista, the click handler and the
    ''' print button all read the current instance.
    ''' </summary>
    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader

    Dim davCdx2 As New DataView
    Dim dapCdx2 As New SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim strCdx2 As String
    Dim cmdCdx2 As New SqlCommand
    Dim darCdx2 As SqlDataReader

    Dim davCdxTab As New DataView
    Dim dapCdxTab As New SqlDataAdapter
    Dim dasCdxTab As New DataSet
    Dim datCdxTab As New DataTable
    Dim strCdxTab As String
    Dim cmdCdxTab As New SqlCommand
    Dim darCdxTab As SqlDataReader

    Dim dapAlm As New SqlDataAdapter
    Dim cmdAlm As New SqlCommand
    Dim darAlm As SqlDataReader
    Dim dasAlm As New DataSet
    Dim strAlm As String

    Dim dapOpe As New SqlDataAdapter
    Dim cmdOpe As New SqlCommand
    Dim darOpe As SqlDataReader
    Dim dasOpe As New DataSet
    Dim strOpe As String

    Dim dapDoc As New SqlDataAdapter
    Dim cmdDoc As New SqlCommand
    Dim darDoc As SqlDataReader
    Dim dasDoc As New DataSet
    Dim strDoc As String

    Dim dapCompras As New SqlDataAdapter
    Dim cmdCompras As New SqlCommand
    Dim darCompras As SqlDataReader
    Dim dasCompras As New DataSet
    Dim strCompras As String

    Dim dapCiudades As New SqlDataAdapter
    Dim darCiudades As SqlDataReader
    Dim cmdCiudades As New SqlCommand
    Dim strCiudades As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    Dim cmdIva As New SqlCommand
    Dim darIva As SqlDataReader
    Dim dasIva As New DataSet
    Dim dapIva As New SqlDataAdapter
    Dim strIva As String

    Dim cmdPorIva As New SqlCommand
    Dim darPorIva As SqlDataReader
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlDataAdapter
    Dim strPorIva As String

    Dim dapProveedores As New SqlDataAdapter
    Dim cmdProveedores As New SqlCommand
    Dim darProveedores As SqlDataReader
    Dim dasProveedores As New DataSet
    Dim strProveedores As String

    Dim dapSel As New SqlDataAdapter
    Dim cmdSel As New SqlCommand
    Dim darSel As SqlDataReader
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView
    Dim strSel As String

    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String

    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String

    Dim dapPol As New SqlDataAdapter
    Dim cmdPol As New SqlCommand
    Dim darPol As SqlDataReader
    Dim strPol As String

    Dim dapNivInf As New SqlDataAdapter
    Dim cmdNivInf As New SqlCommand
    Dim darNivInf As SqlDataReader
    Dim strNivInf As String

    ''' <summary>
    ''' A single report form instance is reused for every print; it reads its input from module
    ''' variables set just before ShowDialog.
    ''' </summary>
    Dim frmImp As New frmNom_ImpReportes

    Private bolExisteDoc As Boolean
    Private bolNuevoCdx As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteTab As Boolean
    Private bolError As Boolean
    Private bolExisteAlm As Boolean
    Private bolExisteIva As Boolean
    Private bolExistePrv As Boolean
    Private bolExisteIns As Boolean
    Private bolExisteCiu As Boolean

    Private intMensaje As Integer
    Private Respuesta
    Private intI, intReg As Integer
    Private intDoc As Integer

    Private strGrupo As String
    Private strTemporal As String
    Private strCiu As String
    Private strTip As String
    Private strDtip As String
    Private strDmod As String
    Private strMon As String
    Private strClave As String
    Private strClaveTab As String
    Private strMsg As String
    ''' <summary>
    ''' Eleven slots (0 to 10); Msg_Error fills only 0 to 7, so higher indexes stay Nothing.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As CheckBox
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim decIva As Decimal
    Dim decPiv As Decimal
    Dim decTca As Decimal
    Dim decCan As Decimal
    Dim decUni As Decimal
    Dim decExt As Decimal
    Dim decTotSub As Decimal
    Dim decTotIva As Decimal
    Dim decTotTot As Decimal

    Dim decCto As Decimal
    Dim decLimInf As Decimal
    Dim decLimSup As Decimal
    Dim decFij As Decimal
    Dim decPorc As Decimal
    Dim decFac As Decimal
    Dim strTabIva As String
    Dim strTiv As String
    Dim strFechaG As String
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decIvaIns As Decimal
    Dim decMin As Decimal
    Dim decMax As Decimal
    Dim decPes As Decimal = 0

    ''' <summary>
    ''' Shared row cursor, reassigned on each loop pass by carga_Vista and Carga_ConceptosDem.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow

    Dim strCtaAlm As String
    Dim strCtaIva As String
    Dim strCtaPrv As String
    Dim strCtaPrv2 As String
    Dim strConcepto As String

    Dim strFol As String
    Dim strNomAlm As String
    Dim strNomIva As String
    Dim strNomPrv As String
    Dim strNomPrv2 As String
    Dim strPrm As String
    Dim strUni As String
    Dim strHab As String
    Dim strSue As String
    Dim strCta As String
    Dim strNom As String
    Dim strRef As String
    Dim strDuni As String
    Dim strDsue As String
    Dim strDhab As String
    Dim strMod As String
    Dim strCid As String
    Dim strIngVar As String
    Dim strDingVar As String
    Dim strCon As String

    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decDif As Decimal
    Dim decTipCam As Decimal

    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim strCtaContab As String
    Dim strDesc As String
    Dim strDescX As String
    Dim strCtaContabAnt As String
    Dim strCtaContabX As String
    Dim strClavePol As String
    Dim strVec As String
    Dim strRen As String
    Dim strPtu As String
    Dim strDptu As String
    Dim strDem As String
    Dim strDdem As String
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteRegistro As Boolean

    Dim strUniC As String
    Dim strSueC As String
    Dim strHabC As String
    Dim strCveC As String
    Dim strTipC As String
    Dim strModC As String
    Dim strPtuC As String
    Dim strIngC As String

    Dim strIncFolio As String = "EXEC dbo.sp_FolioOco "
    Dim cmdFolio As New SqlCommand
    Dim strFolio As String
    Dim intFolio, intFolioCheque As Integer
    Dim intCRI As Integer

    Dim intAut As Integer
    Dim intJ As Integer

    Dim intMaxOpc As Integer = 6
    ''' <summary>
    ''' Seven slots (0 to 6) read by Autoriza_opcion through intJ; an entry must be assigned before
    ''' it is enabled or disabled there.
    ''' </summary>
    Dim ctrlMenu(6) As MenuItem

    Dim claRegSeg As New claseRegistraSeguridad

    Private Sub frmNom_ConsultarConceptosDem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Error texts are filled before any loading so that later validation can index MsgErr.
        modClaveIns = ""
        Msg_Error()
        ' Binds the grid to tblCdx first, so the grid has a data source before Exhibe_Conceptos
        ' loads the real rows.
        Carga_FormatoCdx()
        lblNomMes.Text = modNomMes
        ' Publishes the reserved concept codes to module variables that other forms read.
        ConceptosDefinidos_PorSistema()

        ' Must be set before Exhibe_Conceptos, because Exhibe_Cdx and Leer_Cdx filter vwCon on
        ' aCve = strConcepto.
        strConcepto = "0"
        grdCdx.CaptionText = "Concepto  PERCEPCIONES"
        cmbTab.SelectedIndex = 0

        ' The tab stays on percepciones and cannot be changed by the user here, so the print label
        ' in the shown code comes from case "0".
        cmbTab.Enabled = False
        cmbDem.SelectedIndex = 0

        Exhibe_Conceptos()

    End Sub

    Private Sub frmNom_ConsultarConceptosDem_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only the button at toolbar index 2 has an action; clicks on any other button do nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2 'Imprimir
                Cursor.Current = Cursors.WaitCursor

                modStaRei = ""
                ' Chooses the report title from the selected tab; with another index, strMsg and
                ' modMsg keep their earlier values.
                Select Case cmbTab.SelectedIndex.ToString
                    Case "0"
                        strMsg = "Percepciones"
                        modMsg = "PERCEPCIONES"
                    Case "1"
                        strMsg = "Deducciones"
                        modMsg = "DEDUCCIONES"
                End Select

                ' The report form reads modRep, modMsg, modStaRei and modDataView, so all are set
                ' before ShowDialog; passing davCdx prints exactly the rows shown, including the
                ' description columns that carga_Vista filled.
                modRep = 61
                modDataView = davCdx
                frmImp.ShowDialog()

                cmbTab.Focus()
                Cursor.Current = Cursors.Default

                ' Logs the print in the security log only after the modal report form closes.
                strTipo = "R"
                strActividad = "Reporte: Conceptos " & strMsg & "  "
                Registra_seguridad()

        End Select

    End Sub

    Private Sub Inhabilitar_Campos()
        ' Resets the homologation combo only on the percepciones tab; index 1 leaves it unchanged.
        Select Case cmbTab.SelectedIndex.ToString
            Case "0"
                cmbDem.SelectedIndex = 0
            Case "1"
        End Select

    End Sub

    ''' <summary>
    ''' Handles both Click and DoubleClick; assigning the current row back and calling Select
    ''' highlights the whole row, and bolNuevoCdx becomes False only when the view has rows.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        If Not davCdx.Count = 0 Then
            bolNuevoCdx = False
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the combo is reset first, then the rows are reloaded, and only then are the
    ''' descriptions written into the new table.
    ''' </summary>
    Private Sub Exhibe_Conceptos()

        Inicializar_Tabla()
        Exhibe_Cdx()
        carga_Vista()

    End Sub

    ''' <summary>
    ''' Writes the text for each code column into its description column in place, for example aUni
    ''' "1" gives aDuni "Horas", and aPtu "3" gives aDptu "Ambos"; codes not listed leave the
    ''' description column as it was loaded.
    ''' </summary>
    Private Sub carga_Vista()

        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1

                ' Each row has its own Try: a DBNull in a code column fails the String conversion,
                ' and the Catch skips the rest of that row only.
                Try

                    ' Uses the view count but reads table rows by position; this holds because
                    ' DefaultView has no sort or filter set here, so view position i is table row
                    ' i.
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    'Unidad
                    strUniC = dr1("aUni")
                    Select Case strUniC
                        Case "0"
                            dr1("aDuni") = "Dias"
                        Case "1"
                            dr1("aDuni") = "Horas"
                        Case "2"
                            dr1("aDuni") = "Unidad"
                    End Select

                    'Tipo de salario
                    strSueC = dr1("aSue")
                    Select Case strSueC
                        Case "0"
                            dr1("aDsue") = "Diario"
                        Case "1"
                            dr1("aDsue") = "Integrado"
                    End Select

                    'Calculo del salario
                    strHabC = dr1("aHab")
                    Select Case strHabC
                        Case "0"
                            dr1("aDhab") = "Cantidad"
                        Case "1"
                            dr1("aDhab") = "Unitario"
                        Case "2"
                            dr1("aDhab") = "Cantidad y Unitario"
                    End Select

                    'Tipo de concepto
                    strCveC = dr1("aCve")
                    Select Case strCveC
                        Case "0"
                            dr1("aDcve") = "PERCEPCIONES"
                        Case "1"
                            dr1("aDcve") = "DEDUCCIONES"
                    End Select

                    'Caracteristica del tipo 
                    strTipC = dr1("aTip")
                    Select Case strTipC
                        Case "0"
                            dr1("aDtip") = "Valor"
                        Case "1"
                            dr1("aDtip") = "Préstamo"
                        Case "2"
                            dr1("aDtip") = "Ahorro"
                    End Select

                    'Modificable en nómina
                    strModC = dr1("aMod")
                    Select Case strModC
                        Case "0"
                            dr1("aDmod") = "No"
                        Case "1"
                            dr1("aDmod") = "Si"
                    End Select

                    'Sumable en PTU
                    strPtuC = dr1("aPtu")
                    Select Case strPtuC
                        Case "0"
                            dr1("aDptu") = "No"
                        Case "1"
                            dr1("aDptu") = "Dias"
                        Case "2"
                            dr1("aDptu") = "Ingreso"
                        Case "3"
                            dr1("aDptu") = "Ambos"
                    End Select

                    'Percepciones variables
                    strIngC = dr1("aIng")
                    Select Case strIngC
                        Case "0"
                            dr1("aDiv") = "No"
                        Case "1"
                            dr1("aDiv") = "Si"
                    End Select

                    'Concepto homologado 
                    cmbDem.SelectedIndex = dr1("aDem")
                    ' aDem is used as the combo index set just above: aDem 3 selects the fourth
                    ' item, and its trimmed text goes to aDdem. An index outside the list raises
                    ' an error that the Catch absorbs, leaving aDdem unset, and after the loop the
                    ' combo stays at the last row's value.
                    dr1("aDdem") = cmbDem.SelectedItem.trim

                Catch ex As Exception

                End Try

            Next

        End If

    End Sub

    ''' <summary>
    ''' Fills only aDdem, in the same way carga_Vista does, then puts the combo back on its first
    ''' item so that the lookup does not change the visible selection.
    ''' </summary>
    Private Sub Carga_ConceptosDem()

        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1

                Try

                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                    'Tipo de homologación 
                    cmbDem.SelectedIndex = dr1("aDem")
                    dr1("aDdem") = cmbDem.SelectedItem.trim

                Catch ex As Exception

                End Try

            Next
            cmbDem.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Turns the module-level code strings (strUni, strSue, strHab, strTip, strMod, strPtu,
    ''' strIngVar) into their display texts, using the same mapping as carga_Vista; a code outside
    ''' the cases leaves the text from the previous call.
    ''' </summary>
    Private Sub Asigna_Des()

        'Unidad
        Select Case strUni
            Case "0"
                strDuni = "Dias"
            Case "1"
                strDuni = "Horas"
            Case "2"
                strDuni = "Unidad"
        End Select

        'Tipo de salario
        Select Case strSue
            Case "0"
                strDsue = "Diario"
            Case "1"
                strDsue = "Integrado"
        End Select

        'Calculo del salario
        Select Case strHab
            Case "0"
                strDhab = "Cantidad"
            Case "1"
                strDhab = "Unitario"
            Case "2"
                strDhab = "Cantidad y Unitario"
        End Select

        'Caracteristica del tipo 
        Select Case strTip
            Case "0"
                strDtip = "Valor"
            Case "1"
                strDtip = "Préstamo"
            Case "2"
                strDtip = "Ahorro"
        End Select

        'Modificable en nómina
        Select Case strMod
            Case "0"
                strDmod = "No"
            Case "1"
                strDmod = "Si"
        End Select

        'Sumable en PTU
        Select Case strPtu
            Case "0"
                strDptu = "No"
            Case "1"
                strDptu = "Dias"
            Case "2"
                strDptu = "Ingreso"
            Case "3"
                strDptu = "Ambos"
        End Select

        'Percepciones variables
        Select Case strIngVar
            Case "0"
                strDingVar = "No"
            Case "1"
                strDingVar = "Si"
        End Select

        ' Pads the combo index to two digits: index 3 gives "03" and index 12 gives "12". An index
        ' of 100 or more makes the StrDup count negative, which raises an error.
        strDem = StrDup(2 - Len(cmbDem.SelectedIndex.ToString.Trim), "0") & cmbDem.SelectedIndex.ToString.Trim
        ' The implicit conversion turns "03" back into 3, so the selection does not change; the
        ' step only checks that strDem maps to a valid index.
        cmbDem.SelectedIndex = strDem

        strDdem = cmbDem.SelectedItem.trim

    End Sub

    ''' <summary>
    ''' Loads the concepts of type strConcepto into a new DataSet and rebinds the grid to it; the
    ''' connection is opened and disposed within this call.
    ''' </summary>
    Private Sub Exhibe_Cdx()

        Try

            'Conexion a la base de datos
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()


            'Despliegue de conceptos
            strCdx = "SELECT * FROM vwCon WHERE aCve = " & PreparaStr(strConcepto) & " ORDER BY aCid"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNom)
            ' A new DataSet replaces the one that Carga_FormatoCdx built; the view taken from it
            ' stays bound to the grid after the Finally block.
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then

                davCdx = New DataView()
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
                ' CurrentRowIndex is -1 when the grid has no rows, so the first row is selected
                ' only when one exists.
                If Not grdCdx.CurrentRowIndex = -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If

            End If

        Catch ex As Exception
            ' On a failed query the message is shown, and davCdx remains the view from the
            ' previous load.
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' Runs after the Finally block, so the count label is updated even after an error, using
        ' whichever view is current.
        lblReg.Text = davCdx.Count.ToString

    End Sub

    ''' <summary>
    ''' Sets bolExisteTab to True when vwCon has a row with the current aCve and an aPos equal to
    ''' strRen; only the first row is read.
    ''' </summary>
    Private Sub Leer_Cdx()

        Try

            bolExisteTab = False
            'Verifica cuenta
            strTab = "SELECT * FROM vwCon WHERE aCve = " & PreparaStr(strConcepto) & " AND aPos = " & PreparaStr(strRen)
            cmdTab = New SqlCommand(strTab, cnnBDNom)
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDNom)
            darTab = cmdTab.ExecuteReader()
            If darTab.HasRows Then
                If darTab.Read() Then
                    bolExisteTab = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdTab.Dispose()
            dapTab.Dispose()
            darTab.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads vwCon rows with aCve '9' into tblCdx and binds the grid to them, so the grid has a
    ''' table and columns before the concepts are loaded.
    ''' </summary>
    Private Sub Carga_FormatoCdx()

        ' StrDup(1, "9") is the one-character clave "9", which is neither of the 0/1 type codes
        ' that carga_Vista translates.
        strClave = StrDup(1, "9")

        Try
            'Para evitar error en el nombre de la tabla
            dasCdx.Clear()

            'Conexion a la base de datos
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()

            'Despliegue de conceptos
            strCdx = "SELECT * FROM vwCon WHERE aCve  = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNomCdx)
            ' Fills the existing dasCdx, which the Clear above emptied, rather than a new DataSet.
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView()
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try

    End Sub

    Private Sub Inicializar_Registro()
        ActivarInactivar_Registro(False)
    End Sub

    Private Sub Inicializar_Campos()
        Inicializar_camposTxt()
        ActivarInactivar_Registro(False)
    End Sub

    ''' <summary>
    ''' All three initializers end in ActivarInactivar_Registro(False), which resets the combo to
    ''' its first item and disables it; Inicializar_Campos also clears lblReg and marks the next
    ''' record as new.
    ''' </summary>
    Private Sub Inicializar_Tabla()
        ActivarInactivar_Registro(False)
    End Sub

    Private Sub Inicializar_camposTxt()

        Limpiar_Registro()
        lblReg.Text = ""
        bolNuevoCdx = True

    End Sub

    ''' <summary>
    ''' Limpiar_Registro runs before the enabled state changes, so enabling or disabling always
    ''' starts from the first combo item.
    ''' </summary>
    Private Sub ActivarInactivar_Registro(ByVal bolValor As Boolean)

        'Activa o inactiva controles
        Limpiar_Registro()
        cmbDem.Enabled = bolValor

    End Sub

    ''' <summary>
    ''' Needs cmbDem to hold at least one item, or setting index 0 raises an error.
    ''' </summary>
    Private Sub Limpiar_Registro()

        'Comboboxs
        cmbDem.SelectedIndex = 0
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
    ''' Builds an SQL literal by text concatenation: a blank value gives the bare word NULL, and
    ''' anything else has its single quotes doubled, is trimmed and is wrapped in quotes, so "
    ''' O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        ' With the default ANSI_NULLS setting, a comparison such as aCve = NULL is never true, so
        ' a blank input makes the query return no rows.
        If strValor.Trim = "" Then
            Return ("NULL")
        End If

        'Duplica comillas simples
        strValor = Replace(strValor, "'", "''")

        'Quita espacios al inicio y final del string
        Return ("'" & strValor.Trim & "'")

    End Function

    ''' <summary>
    ''' For code 1 the Yes/No answer is stored in Respuesta for the caller to test; code 2 shows a
    ''' notice only, and any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()

        Select Case intMensaje
            Case 1 'borrado
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2 'Error en borrado
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select

    End Sub

    Private Sub Carga_controles()

    End Sub

    ''' <summary>
    ''' Caller sets intAut (a 1-based position in modOpciones) and intJ (the menu slot) first; for
    ''' example, modOpciones "1011" with intAut 2 reads "0" and disables the item. A position past
    ''' the end reads "" and also disables it.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Percepción and deducción codes reuse the same two-digit values ("01" to "03"), so a code
    ''' identifies a concept only together with its percepción/deducción type.
    ''' </summary>
    Private Sub ConceptosDefinidos_PorSistema()

        'Conceptos definidos por el sistema- uso interno
        'CLAVE DE PERCEPCION -SUMA SALARIOS
        modCveOrd = "01" 'PERCEPCIONES ORDINARIAS
        modCveSep = "02" 'SEPTIMO DIA
        modCveHorExt = "03" 'HORAS EXTRAORDINARIAS

        'CLAVE DE PERCEPCION -SUMA DE INDEMNIZACION
        modCveAgu = "11" 'AGUINALDO
        modCvePtu = "12" 'P T U
        modCvePriDom = "13" 'PRIMA DOMINICAL
        modCveVac = "14" 'VACACIONES GOZADAS
        modCvePriVac = "15" 'PRIMA VACACIONAL
        modCveIndem = "16" 'INDEMNIZACION
        modCvePriAntig = "17"   'PRIMA DE ANTIGUEDAD
        modCveComp = "18"

        'CLAVE DE DEDUCCION
        modCveIspt = "01"  'I.S.P.T.
        modCveImss = "02"  'I.M.S.S.
        modCveInfo = "03"  'I N F O N A V I T

    End Sub

End Class
