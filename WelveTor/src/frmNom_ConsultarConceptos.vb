Imports System.Data.SqlClient

''' <summary>
''' Lists the concepts of view vwCon in the grid, filtered by the type picked in cmbTab, and fills
''' readable description columns from their coded fields.
''' </summary>
Public Class frmNom_ConsultarConceptos

#Region "Declaracion de Objetos y Variables"

    Dim claExhibeLogo As New claseExhibeLogo

    Dim cnnBDNom As New SqlConnection        ' Conexiones a las bases de datos
    Dim cnnBDNomCdx As New SqlConnection
    Dim davCdx As New DataView          ' Objetos para las cedulas de trabajo de las tablas
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader

    Dim frmImp As New frmNom_ImpReportes    ' Objeto para la emision de reportes

    Dim bolExisteDoc As Boolean         ' Bandera de registro existente
    Dim bolNuevoCdx As Boolean          ' Bandera para el detalle de cedula
    Dim bolExisteGpo As Boolean         ' Bandera de búsqueda de grupo
    Dim bolExisteTab As Boolean         ' Bandera de búsqueda de tabuladores
    Dim bolError As Boolean             ' Bandera de error de captura
    Dim bolExisteAlm As Boolean          ' Bandera de búsqueda de cuentas contables
    Dim bolExisteIva As Boolean          ' Bandera de búsqueda de cuentas contables
    Dim bolExistePrv As Boolean          ' Bandera de búsqueda de cuentas contables
    Dim bolExisteIns As Boolean         ' Bandera de búsqueda de insumos
    Dim bolExisteCiu As Boolean         ' Bandera de búsqueda de ciudades

    Dim intMensaje As Integer           ' Ordinal de mensaje de aviso
    Dim Respuesta As Object             ' Respuesta de pregunta al aviso
    Dim intI As Integer                 ' Variable de recorrido de ciclo
    Dim intReg As Integer               ' Variable de serie de registros
    Dim intDoc As Integer               ' Variable de serie de registros de detalle
    Dim strGrupo As String              ' Variable para cargar tabla de grupos
    Dim strTemporal As String           ' Variable para cargar tabla de grupos
    Dim strCiu As String                ' Variable para cargar tabla de grupos
    Dim strTip As String                ' Variable para asignar descripcion de tipo de incidencia
    Dim strMon As String                ' Variable para asignar descripcion de tipo de moneda
    Dim strClave As String              ' Variable de pantalla
    Dim strClaveTab As String           ' Variable de grupos - tabuladores
    Dim strMsg As String                ' Leyenda de aviso al emitir reporte
    Dim MsgErr(10) As String            ' Arreglo de mensajes de error

    Dim strZfac As String = "ZFACTURA"               ' Ruta del folder factura electrónica

    Dim ctrlSel(10) As CheckBox         ' Arreglo para selección de conceptos de facturación
    Dim intMax As Integer = 10          ' Número de cuentas para armado de nueva contra
    Dim strMax As String = "010"        ' Número de cuentas para armado de nueva contra

    Dim decLimInf As Decimal            ' Límite inferior de tabuladores
    Dim decLimSup As Decimal            ' Límite superior de tabuladores
    Dim decFij As Decimal               ' Cantidad fija de tabuladores
    Dim decPorc As Decimal              ' Porcentaje de tabuladores

    Dim dr1 As DataRow                  ' Renglón del detalle de cedula
    Dim dr2 As DataRow                  ' Renglón del detalle de calculo de nomina

    Dim strCtaAlm As String             ' Cta contable de pantalla
    Dim strCtaIva As String             ' Cta contable de pantalla
    Dim strCtaPrv As String             ' Cta contable de pantalla
    Dim strCtaPrv2 As String             ' Cta contable de pantalla

    Dim strConcepto As String           ' Variables de la pantalla de params.
    Dim strNomAlm As String             ' Cta contable de pantalla
    Dim strNomIva As String             ' Cta contable de pantalla
    Dim strNomPrv As String             ' Cta contable de pantalla
    Dim strNomPrv2 As String             ' Cta contable de pantalla
    Dim strPrm As String                ' Cifra de parametros 
    Dim strUni As String                'unidad
    Dim strHab As String                'habilitar

    Dim strNomCta As String             ' Nombre de cuenta
    Dim strCtaM123 As String             ' Nombre de cuenta
    Dim strCtaContab As String          ' Variable para asignar num de cta contable
    Dim strDesc As String               ' Variable para asignar la descripcion
    Dim strDescX As String               ' Variable para asignar la descripcion
    Dim strCtaContabAnt As String       ' Variable para asignar num de cta contable
    Dim strCtaContabX As String       ' Variable para asignar num de cta contable
    Dim strClavePol As String         ' Variable de la clave de poliza

    Dim bolExisteNivInf As Boolean      ' Bandera de búsqueda de cuentas contables
    Dim bolExisteCnt As Boolean         ' Bandera de busqueda de cta. contable
    Dim bolExisteRegistro As Boolean

    Dim strUniC As String               'unidad
    Dim strSueC As String               'tipo de sueldo
    Dim strHabC As String               'habilitar
    Dim strCveC As String               'clase
    Dim strTipC As String               'tipo
    Dim strModC As String               'modifica
    Dim strPtuC As String               'ptu
    Dim strIngC As String               'ingreso

    Dim intCRI As Integer               'current row index del grid
    Dim intAut As Integer               'autorización
    Dim intJ As Integer                 'indice de menú

    Dim intMaxOpc As Integer = 6                    ' Número de opciones del menú
    Dim ctrlMenu(6) As MenuItem                   ' Arreglo para el control de los accesos

    Dim claRegSeg As New claseRegistraSeguridad

#End Region

#Region "Procedimientos del modulo"

    Private Sub frmNom_ConsultarConceptos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveIns = ""                    ' Parámetro de tabuladores (se modifica a "0" con instrucciones)
        Msg_Error()                         ' Cargar Mensajes de Error

        Carga_FormatoCdx()
        lblNomMes.Text = modNomMes

        ' Setting the index here raises cmbTab_SelectedIndexChanged, which runs the first real
        ' query. It must come after Carga_FormatoCdx so the grid is already bound when the rows
        ' arrive.
        cmbTab.SelectedIndex = 2

    End Sub
    Private Sub frmNom_ConsultarConceptos_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Obtiene el index de boton presionado

        ' Buttons 0 and 1 are separators, so index 2 is the Imprimir button.
        If tbaPrincipal.Buttons.IndexOf(e.Button) = 2 Then
            Cursor.Current = Cursors.WaitCursor
            modStaRei = ""
            Select Case cmbTab.SelectedIndex.ToString
                Case "0"
                    strMsg = "Percepciones"
                    modMsg = "PERCEPCIONES"
                Case "1"
                    strMsg = "Deducciones"
                    modMsg = "DEDUCCIONES"
                Case "2"
                    strMsg = "Percepciones y deducciones"
                    modMsg = "PERCEPCIONES Y DEDUCCIONES"
            End Select
            ' The report form reads modRep and modDataView, so both must be set before ShowDialog.
            ' It prints whatever rows davCdx holds at this moment.
            modRep = 12
            modDataView = davCdx
            ' Exhibe la forma para la selección e impresion de reportes
            frmImp.ShowDialog()
            cmbTab.Focus()
            Cursor.Current = Cursors.Default

            ' Registra la emisión del reporte en la bitácora de seguridad
            strTipo = "R"
            strActividad = "Reporte: Conceptos " & strMsg & "  "
            Registra_seguridad()
        End If

    End Sub

    Private Sub cmbTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTab.SelectedIndexChanged
        If cmbTab.SelectedIndex >= 0 Then
            Select Case cmbTab.SelectedIndex.ToString
                Case "0"
                    strConcepto = "0"
                    grdCdx.CaptionText = "Concepto  PERCEPCIONES"
                Case "1"
                    strConcepto = "1"
                    grdCdx.CaptionText = "Concepto  DEDUCCIONES"
                Case "2"
                    ' Exhibe_Cdx builds no WHERE clause for index 2, so this value does not
                    ' restrict the query.
                    strConcepto = "1"
                    grdCdx.CaptionText = "Concepto  PERCEPCIONES  Y  DEDUCCIONES"
            End Select
            Exhibe_Conceptos()
        End If
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        ' Guards the row lookups below, since indexing an empty view would throw.
        If davCdx.Count > 0 Then
            bolNuevoCdx = False
            strClaveTab = davCdx.Item(grdCdx.CurrentRowIndex)("aCve").ToString().Trim
            strDesc = davCdx.Item(grdCdx.CurrentRowIndex)("aDes")
            strUni = davCdx.Item(grdCdx.CurrentRowIndex)("aUni")
            strHab = davCdx.Item(grdCdx.CurrentRowIndex)("aHab")
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

#End Region

#Region "Consulta y navegación dentro del Query "
    Private Sub Exhibe_Conceptos()
        Exhibe_Cdx()
        carga_Vista()

    End Sub
#End Region

#Region "Funciones de movimiento archivo CONCEPTOS"

    ''' <summary>
    ''' Rows are read from the table by the view's position. This relies on davCdx being the
    ''' unsorted, unfiltered DefaultView; adding a Sort or RowFilter would write descriptions onto
    ''' the wrong rows.
    ''' </summary>
    Private Sub carga_Vista()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                ' An error on one row, such as a null code field, skips the rest of that row's
                ' descriptions, and the loop goes on with the next row.
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    strUniC = dr1("aUni")
                    ' A code not listed leaves its description column as loaded. For example, aUni
                    ' "1" gives aDuni "Horas".
                    Select Case strUniC
                        Case "0"
                            dr1("aDuni") = "Dias"
                        Case "1"
                            dr1("aDuni") = "Horas"
                        Case "2"
                            dr1("aDuni") = "Unidad"
                    End Select
                    strSueC = dr1("aSue")
                    Select Case strSueC
                        Case "0"
                            dr1("aDsue") = "Diario"
                        Case "1"
                            dr1("aDsue") = "Integrado"
                    End Select
                    strHabC = dr1("aHab")
                    Select Case strHabC
                        Case "0"
                            dr1("aDhab") = "Cantidad"
                        Case "1"
                            dr1("aDhab") = "Unitario"
                        Case "2"
                            dr1("aDhab") = "Cantidad y Unitario"
                    End Select
                    strCveC = dr1("aCve")
                    Select Case strCveC
                        Case "0"
                            dr1("aDcve") = "PERCEPCIONES"
                        Case "1"
                            dr1("aDcve") = "DEDUCCIONES"
                    End Select
                    strTipC = dr1("aTip")
                    Select Case strTipC
                        Case "0"
                            dr1("aDtip") = "Valor"
                        Case "1"
                            dr1("aDtip") = "Préstamo"
                        Case "2"
                            dr1("aDtip") = "Ahorro"
                    End Select
                    strModC = dr1("aMod")
                    Select Case strModC
                        Case "0"
                            dr1("aDmod") = "No"
                        Case "1"
                            dr1("aDmod") = "Si"
                    End Select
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
                    strIngC = dr1("aIng")
                    Select Case strIngC
                        Case "0"
                            ' The description of aIng is written to column aDiv.
                            dr1("aDiv") = "No"
                        Case "1"
                            dr1("aDiv") = "Si"
                    End Select
                Catch ex As Exception
                End Try
            Next ' Ciclo serie de registros
        End If ' hay consulta
    End Sub
    ''' <summary>
    ''' Reloads the concepts for the current cmbTab selection, ordered by aCve and then aPos.
    ''' </summary>
    Private Sub Exhibe_Cdx()

        ' Exhibe el detalle de la cedula de la tabla de conceptos
        Try
            ' The connection string is assigned on every call because the connection is closed and
            ' disposed at the end of each call.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            Select Case cmbTab.SelectedIndex
                Case 0, 1
                    ' PreparaStr quotes the key, so strConcepto "0" gives WHERE aCve = '0'.
                    strCdx = "SELECT * FROM vwCon WHERE aCve = " & PreparaStr(strConcepto) & " ORDER BY aCve, aPos"
                Case 2
                    strCdx = "SELECT * FROM vwCon " & " ORDER BY aCve, aPos"
            End Select

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNom)
            ' Fill adds rows to an existing table, so a new DataSet keeps earlier results from
            ' piling up.
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView

                grdCdx.DataSource = davCdx
                ' CurrentRowIndex is -1 when the grid has no rows, so the first row is selected
                ' only if there is one.
                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' This runs even when the query fails. If the view was not replaced, the print button
        ' follows the previous result.
        Botones_ImprimeModifica()
    End Sub
    Private Sub Botones_ImprimeModifica()
        ' Habilita el boton de impresion solo si hay conceptos en la consulta
        If davCdx.Count > 0 Then
            ' Index 2 is the Imprimir button.
            tbaPrincipal.Buttons(2).Enabled = True
        Else
            tbaPrincipal.Buttons(2).Enabled = False

        End If
    End Sub
    ''' <summary>
    ''' StrDup(1, "9") gives "9", so this binds the grid to vwCon's columns filtered by aCve = '9'
    ''' before any concept type is chosen.
    ''' </summary>
    Private Sub Carga_FormatoCdx()

        ' Carga el formato vacío de la tabla de conceptos
        strClave = StrDup(1, "9")
        Try
            dasCdx.Clear()
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            strCdx = "SELECT * FROM vwCon " & "WHERE aCve  = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNomCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView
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

#End Region

#Region "Rutinas Generales"
    ' Carga la matriz con los mensajes de error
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
    ' Añade comillas sencillas o pone la palabra NULL a la cadena para integrar el query
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace-only input returns the bare word NULL with no quotes. A Nothing
        ' argument throws here on .Trim.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            ' Quotes are doubled before trimming, so " O'Brien " becomes 'O''Brien'.
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
    ' Exhibición de mensaje de aviso
    Private Sub Exhibe_mensaje()
        ' Respuesta is set only for case 1. Otherwise it keeps its previous value.
        Select Case intMensaje
            Case 1 ' registro existente
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2 ' registro relacionado, operación no permitida
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub
    Private Sub Carga_controles()

    End Sub

    Private Sub Autoriza_opcion()
        ' Mid is 1-based: intAut 3 reads the third character of modOpciones. A position past the
        ' end yields "" and disables the option, and a position of 0 or less throws.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
#End Region

End Class
