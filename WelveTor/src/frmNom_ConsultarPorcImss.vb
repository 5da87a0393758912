' Shows the single NomIms row stored under key strClave in 31 read-only percentage boxes, and can
' print it. On load it shows the logo and fills MsgErr. Leer_PorcImss then copies the row into the
' shared mdec decimals and their text boxes, and Desactivar_Campos disables all 31 boxes. Each
' LostFocus handler parses its box back into the matching mdec value and rewrites it to four
' decimals, so each box and its decimal stay paired. Proceso_grabar writes all 31 mdec values back
' in one UPDATE run by Actualiza_datos, and Proceso_cancelar reloads them from the database. Each
' routine that touches cnnBDNom opens it and then closes and disposes it itself.
Imports System.Data.SqlClient
Public Class frmNom_ConsultarPorcImss
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Supplies the logo: the Load handler calls clase_ExhibeLogo before reading clase_imgLogo into
    ''' PicLogo.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo

    'objeto conexión

    Dim cnnBDNom As New SqlConnection

    'objetos para almacenar datos de imss
    Dim dapIms As New SqlDataAdapter
    ''' <summary>
    ''' Runs the SELECT in Leer_PorcImss; a new command replaces it on each read, and that routine's
    ''' Finally block disposes it.
    ''' </summary>
    Dim cmdIms As New SqlCommand
    ''' <summary>
    ''' Kept as a field so the Finally block in Leer_PorcImss can close it. It stays Nothing until
    ''' the first ExecuteReader succeeds.
    ''' </summary>
    Dim darIms As SqlDataReader
    Dim dasIms As New DataSet
    ''' <summary>
    ''' Holds the SQL text last built: the SELECT in Leer_PorcImss or the UPDATE in Proceso_grabar.
    ''' </summary>
    Dim strIms As String
    ''' <summary>
    ''' Statement that Actualiza_datos executes; Proceso_grabar copies its UPDATE here before
    ''' calling it.
    ''' </summary>
    Dim strDatos As String

    ''' <summary>
    ''' Command that Actualiza_datos rebuilds from strDatos and disposes on every run.
    ''' </summary>
    Dim cmdDatos As New SqlCommand

    'objetos para imprimir
    Dim frmImp As New frmNom_ImpReportes

    ''' <summary>
    ''' Selects the message Exhibe_mensaje shows: 1 asks to confirm a delete, 2 warns that the
    ''' record is related, and any other value shows nothing.
    ''' </summary>
    Dim intMensaje As Integer
    ''' <summary>
    ''' Receives the DialogResult of the Yes/No question when Exhibe_mensaje runs with intMensaje
    ''' set to 1.
    ''' </summary>
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    ''' <summary>
    ''' MsgErr(10) gives indexes 0 to 10, but Msg_Error fills only 0 to 7, so 8 to 10 stay Nothing.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim intI, intJ As Integer
    ''' <summary>
    ''' Key of the one NomIms row this form reads and updates; PreparaStr turns it into '0001' for
    ''' both the SELECT and the UPDATE WHERE clause.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim claRegSeg As New claseRegistraSeguridad


    ''' <summary>
    ''' The boxes are filled by Leer_PorcImss and only afterwards locked by Desactivar_Campos, so
    ''' the form opens showing the stored values for viewing. If the read fails, its error is shown
    ''' in a message box and the form still opens with the boxes disabled.
    ''' </summary>
    Private Sub frmNom_ConsultarPorcImss_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'exhibe el logotipo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo


        Call Msg_Error()
        Call Leer_PorcImss()
        Desactivar_Campos()
    End Sub

    ''' <summary>
    ''' Only the toolbar button at index 2, the third one, has a case; clicks on any other button
    ''' fall through the Select Case and do nothing.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2

                'impresion de reporte
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                'configura para que la forma llamada sepa que reporte va a imprimir
                modStaRei = ""
                modRep = 15
                'muestra la forma de impresión
                frmImp.ShowDialog()
                ' ShowDialog is modal, so the wait cursor set above stays until frmImp closes.
                ' frmImp is the same instance on every click because it is created once, with this
                ' form.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                'registra el acceso
                strTipo = "R"
                strActividad = "Reporte: Tabla Porcengtajes IMSS "
                ' Registra_seguridad takes no arguments, so strTipo "R" and strActividad are
                ' assigned on the lines above before it runs. The entry is made only after the
                ' print dialog has closed.
                Call Registra_seguridad()

                'se envía el foco
                txtRtPa.Focus()

        End Select

    End Sub

    ''' <summary>
    ''' Disables the same 31 boxes that Leer_PorcImss fills and the LostFocus handlers format, so
    ''' the percentages can be seen but not typed over. A disabled box can't take focus from the
    ''' user.
    ''' </summary>
    Private Sub Desactivar_Campos()
        txtRtPa.Enabled = False
        txtRtEm.Enabled = False
        txtRtGo.Enabled = False

        txtEmH3Pa.Enabled = False
        txtEmH3Em.Enabled = False
        txtEmH3Go.Enabled = False
        txtEmM3Pa.Enabled = False
        txtEmM3Em.Enabled = False
        txtEmM3Go.Enabled = False

        txtEmDiPa.Enabled = False
        txtEmDiEm.Enabled = False
        txtEmDiGo.Enabled = False

        txtEmPePa.Enabled = False
        txtEmPeEm.Enabled = False
        txtEmPeGo.Enabled = False

        txtIvPa.Enabled = False
        txtIvEm.Enabled = False
        txtIvGo.Enabled = False

        txtGuPa.Enabled = False
        txtGuEm.Enabled = False
        txtGuGo.Enabled = False

        txtCvPa.Enabled = False
        txtCvEm.Enabled = False
        txtCvGo.Enabled = False

        txtRePa.Enabled = False
        txtReEm.Enabled = False
        txtReGo.Enabled = False

        txtToEm.Enabled = False
        txtToIv.Enabled = False
        txtToIn.Enabled = False
        txtToSa.Enabled = False

    End Sub

    '*********************************************************
    'Convierte a decimal y formatea el textbox
    '*********************************************************

    Private Sub txtRtPa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRtPa.LostFocus
        ' Every LostFocus handler below follows this pattern. CDec parses the text with the
        ' current culture, and text that is empty or not a number throws. The catch turns the
        ' value into 0, so typing abc leaves mdecRtPa at 0 and the box at 0.0000.
        Try
            mdecRtPa = CDec(txtRtPa.Text)
        Catch exc As Exception
            ' A failed parse replaces the previous value, including one loaded from the database,
            ' with 0.
            mdecRtPa = 0
        End Try
        ' Only the display is rounded to four places. Typing 2.123456 keeps 2.123456 in mdecRtPa
        ' but shows 2.1235, and Proceso_grabar saves the full unrounded decimal.
        txtRtPa.Text = Format(mdecRtPa, "##0.0000")
    End Sub

    Private Sub txtRtEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRtEm.LostFocus
        Try
            mdecRtEm = CDec(txtRtEm.Text)
        Catch exc As Exception
            mdecRtEm = 0
        End Try
        txtRtEm.Text = Format(mdecRtEm, "##0.0000")
    End Sub

    Private Sub txtRtGo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRtGo.LostFocus
        Try
            mdecRtGo = CDec(txtRtGo.Text)
        Catch exc As Exception
            mdecRtGo = 0
        End Try
        ' The ##0 part prints every integer digit and at least one, so 0.25 shows as 0.2500 and
        ' 1234.5 as 1234.5000.
        txtRtGo.Text = Format(mdecRtGo, "##0.0000")
    End Sub

    Private Sub txtEmH3Pa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmH3Pa.LostFocus
        Try
            mdecEmH3Pa = CDec(txtEmH3Pa.Text)
        Catch exc As Exception
            mdecEmH3Pa = 0
        End Try
        txtEmH3Pa.Text = Format(mdecEmH3Pa, "##0.0000")
    End Sub

    Private Sub txtEmH3Em_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmH3Em.LostFocus
        Try
            mdecEmH3Em = CDec(txtEmH3Em.Text)
        Catch exc As Exception
            mdecEmH3Em = 0
        End Try
        txtEmH3Em.Text = Format(mdecEmH3Em, "##0.0000")
    End Sub

    Private Sub txtEmH3Go_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmH3Go.LostFocus
        Try
            mdecEmH3Go = CDec(txtEmH3Go.Text)
        Catch exc As Exception
            mdecEmH3Go = 0
        End Try
        txtEmH3Go.Text = Format(mdecEmH3Go, "##0.0000")
    End Sub

    Private Sub txtEmM3Pa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmM3Pa.LostFocus
        Try
            mdecEmM3Pa = CDec(txtEmM3Pa.Text)
        Catch exc As Exception
            mdecEmM3Pa = 0
        End Try
        ' Negative entries pass through unchanged: -0.5 is stored as -0.5 and shown as -0.5000.
        txtEmM3Pa.Text = Format(mdecEmM3Pa, "##0.0000")
    End Sub

    Private Sub txtEmM3Em_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmM3Em.LostFocus
        Try
            mdecEmM3Em = CDec(txtEmM3Em.Text)
        Catch exc As Exception
            mdecEmM3Em = 0
        End Try
        txtEmM3Em.Text = Format(mdecEmM3Em, "##0.0000")
    End Sub

    Private Sub txtEmM3Go_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmM3Go.LostFocus
        Try
            mdecEmM3Go = CDec(txtEmM3Go.Text)
        Catch exc As Exception
            mdecEmM3Go = 0
        End Try
        txtEmM3Go.Text = Format(mdecEmM3Go, "##0.0000")
    End Sub

    Private Sub txtEmDiPa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmDiPa.LostFocus
        Try
            mdecEmDiPa = CDec(txtEmDiPa.Text)
        Catch exc As Exception
            mdecEmDiPa = 0
        End Try
        txtEmDiPa.Text = Format(mdecEmDiPa, "##0.0000")
    End Sub

    Private Sub txtEmDiEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmDiEm.LostFocus
        Try
            mdecEmDiEm = CDec(txtEmDiEm.Text)
        Catch exc As Exception
            mdecEmDiEm = 0
        End Try
        txtEmDiEm.Text = Format(mdecEmDiEm, "##0.0000")
    End Sub

    Private Sub txtEmDiGo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmDiGo.LostFocus
        Try
            mdecEmDiGo = CDec(txtEmDiGo.Text)
        Catch exc As Exception
            mdecEmDiGo = 0
        End Try
        txtEmDiGo.Text = Format(mdecEmDiGo, "##0.0000")
    End Sub

    Private Sub txtEmPePa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmPePa.LostFocus
        Try
            mdecEmPePa = CDec(txtEmPePa.Text)
        Catch exc As Exception
            mdecEmPePa = 0
        End Try
        txtEmPePa.Text = Format(mdecEmPePa, "##0.0000")
    End Sub

    Private Sub txtEmPeEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmPeEm.LostFocus
        Try
            mdecEmPeEm = CDec(txtEmPeEm.Text)
        Catch exc As Exception
            mdecEmPeEm = 0
        End Try
        txtEmPeEm.Text = Format(mdecEmPeEm, "##0.0000")
    End Sub

    Private Sub txtEmPeGo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmPeGo.LostFocus
        Try
            mdecEmPeGo = CDec(txtEmPeGo.Text)
        Catch exc As Exception
            mdecEmPeGo = 0
        End Try
        txtEmPeGo.Text = Format(mdecEmPeGo, "##0.0000")
    End Sub

    Private Sub txtIvPa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIvPa.LostFocus
        Try
            mdecIvPa = CDec(txtIvPa.Text)
        Catch exc As Exception
            mdecIvPa = 0
        End Try
        txtIvPa.Text = Format(mdecIvPa, "##0.0000")
    End Sub

    Private Sub txtIvEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIvEm.LostFocus
        Try
            mdecIvEm = CDec(txtIvEm.Text)
        Catch exc As Exception
            mdecIvEm = 0
        End Try
        txtIvEm.Text = Format(mdecIvEm, "##0.0000")
    End Sub

    Private Sub txtIvGo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIvGo.LostFocus
        Try
            mdecIvGo = CDec(txtIvGo.Text)
        Catch exc As Exception
            mdecIvGo = 0
        End Try
        txtIvGo.Text = Format(mdecIvGo, "##0.0000")
    End Sub

    Private Sub txtGuPa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGuPa.LostFocus
        Try
            mdecGuPa = CDec(txtGuPa.Text)
        Catch exc As Exception
            mdecGuPa = 0
        End Try
        txtGuPa.Text = Format(mdecGuPa, "##0.0000")
    End Sub

    Private Sub txtGuEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGuEm.LostFocus
        Try
            mdecGuEm = CDec(txtGuEm.Text)
        Catch exc As Exception
            mdecGuEm = 0
        End Try
        txtGuEm.Text = Format(mdecGuEm, "##0.0000")
    End Sub

    Private Sub txtGuGo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGuGo.LostFocus
        Try
            mdecGuGo = CDec(txtGuGo.Text)
        Catch exc As Exception
            mdecGuGo = 0
        End Try
        txtGuGo.Text = Format(mdecGuGo, "##0.0000")
    End Sub

    Private Sub txtCvPa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCvPa.LostFocus
        Try
            mdecCvPa = CDec(txtCvPa.Text)
        Catch exc As Exception
            mdecCvPa = 0
        End Try
        txtCvPa.Text = Format(mdecCvPa, "##0.0000")
    End Sub

    Private Sub txtCvEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCvEm.LostFocus
        Try
            mdecCvEm = CDec(txtCvEm.Text)
        Catch exc As Exception
            mdecCvEm = 0
        End Try
        txtCvEm.Text = Format(mdecCvEm, "##0.0000")
    End Sub

    Private Sub txtCvGo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCvGo.LostFocus
        Try
            mdecCvGo = CDec(txtCvGo.Text)
        Catch exc As Exception
            mdecCvGo = 0
        End Try
        txtCvGo.Text = Format(mdecCvGo, "##0.0000")
    End Sub

    Private Sub txtRePa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRePa.LostFocus
        Try
            mdecRePa = CDec(txtRePa.Text)
        Catch exc As Exception
            mdecRePa = 0
        End Try
        txtRePa.Text = Format(mdecRePa, "##0.0000")
    End Sub

    Private Sub txtReEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReEm.LostFocus
        Try
            mdecReEm = CDec(txtReEm.Text)
        Catch exc As Exception
            mdecReEm = 0
        End Try
        txtReEm.Text = Format(mdecReEm, "##0.0000")
    End Sub

    Private Sub txtReGo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReGo.LostFocus
        Try
            mdecReGo = CDec(txtReGo.Text)
        Catch exc As Exception
            mdecReGo = 0
        End Try
        txtReGo.Text = Format(mdecReGo, "##0.0000")
    End Sub

    ''' <summary>
    ''' The four To boxes follow the same parse-and-format rule. Nothing in this form derives their
    ''' values from the other boxes: each one is read, parsed and saved on its own.
    ''' </summary>
    Private Sub txtToEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToEm.LostFocus
        Try
            mdecToEm = CDec(txtToEm.Text)
        Catch exc As Exception
            mdecToEm = 0
        End Try
        txtToEm.Text = Format(mdecToEm, "##0.0000")
    End Sub

    Private Sub txtToIv_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToIv.LostFocus
        Try
            mdecToIv = CDec(txtToIv.Text)
        Catch exc As Exception
            mdecToIv = 0
        End Try
        txtToIv.Text = Format(mdecToIv, "##0.0000")
    End Sub

    Private Sub txtToIn_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToIn.LostFocus
        Try
            mdecToIn = CDec(txtToIn.Text)
        Catch exc As Exception
            mdecToIn = 0
        End Try
        txtToIn.Text = Format(mdecToIn, "##0.0000")
    End Sub

    Private Sub txtToSa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToSa.LostFocus
        Try
            mdecToSa = CDec(txtToSa.Text)
        Catch exc As Exception
            mdecToSa = 0
        End Try
        txtToSa.Text = Format(mdecToSa, "##0.0000")
    End Sub
    ''' <summary>
    ''' Reads the NomIms row whose key is strClave and copies columns 1 to 31, by ordinal, into the
    ''' mdec decimals and their boxes; column 0 is never read. Because SELECT * is read by position,
    ''' the table's column order must match this sequence. Any error in opening or reading is shown
    ''' in a message box, and the boxes keep whatever was assigned before it.
    ''' </summary>
    Private Sub Leer_PorcImss()
        Dim MyMsg As Object
        'instrucciones para llenar los controles con los porcentajes
        Try

            ' The connection string is assigned on every call, because each routine that uses
            ' cnnBDNom closes and disposes it in its Finally block before the next call opens it
            ' again.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            'crea el comando para leer los porcentajes
            strIms = "SELECT * FROM NomIms WHERE NomIms_Cve = " + PreparaStr(strClave)
            cmdIms = New SqlCommand(strIms, cnnBDNom)
            dapIms.SelectCommand = New SqlCommand(strIms, cnnBDNom)
            darIms = cmdIms.ExecuteReader

            ' When no row matches, nothing inside runs, so every mdec value and box keeps its
            ' previous contents and no message appears.
            If darIms.HasRows Then
                If darIms.Read Then
                    ' Each column is read in its own Try, so one bad value zeroes only that field.
                    ' GetDecimal throws on a NULL or on a column of another type, the catch sets
                    ' 0, and the box is still formatted; a NULL in column 1 shows 0.0000.
                    Try
                        mdecRtPa = darIms.GetDecimal(1)
                    Catch error_Renamed As Exception
                        mdecRtPa = 0   '"Bloque SQLNULL"

                    End Try
                    txtRtPa.Text = Format(mdecRtPa, "##0.0000")

                    Try
                        mdecRtEm = darIms.GetDecimal(2)
                    Catch error_Renamed As Exception
                        mdecRtEm = 0   '"Bloque SQLNULL"

                    End Try
                    txtRtEm.Text = Format(mdecRtEm, "##0.0000")

                    Try
                        mdecRtGo = darIms.GetDecimal(3)
                    Catch error_Renamed As Exception
                        mdecRtGo = 0   '"Bloque SQLNULL"

                    End Try
                    txtRtGo.Text = Format(mdecRtGo, "##0.0000")

                    Try
                        mdecEmH3Pa = darIms.GetDecimal(4)
                    Catch error_Renamed As Exception
                        mdecEmH3Pa = 0   '"Bloque SQLNULL"

                    End Try
                    txtEmH3Pa.Text = Format(mdecEmH3Pa, "##0.0000")

                    Try
                        mdecEmH3Em = darIms.GetDecimal(5)
                    Catch error_Renamed As Exception
                        mdecEmH3Em = 0   '"Bloque SQLNULL"

                    End Try
                    txtEmH3Em.Text = Format(mdecEmH3Em, "##0.0000")

                    Try
                        mdecEmH3Go = darIms.GetDecimal(6)
                    Catch error_Renamed As Exception
                        mdecEmH3Go = 0   '"Bloque SQLNULL"

                    End Try
                    txtEmH3Go.Text = Format(mdecEmH3Go, "##0.0000")

                    Try
                        mdecEmM3Pa = darIms.GetDecimal(7)
                    Catch error_Renamed As Exception
                        mdecEmM3Pa = 0   '"Bloque SQLNULL"

                    End Try
                    txtEmM3Pa.Text = Format(mdecEmM3Pa, "##0.0000")

                    Try
                        mdecEmM3Em = darIms.GetDecimal(8)
                    Catch error_Renamed As Exception
                        mdecEmM3Em = 0   '"Bloque SQLNULL"

                    End Try
                    txtEmM3Em.Text = Format(mdecEmM3Em, "##0.0000")

                    Try
                        mdecEmM3Go = darIms.GetDecimal(9)
                    Catch error_Renamed As Exception
                        mdecEmM3Go = 0   '"Bloque SQLNULL"

                    End Try
                    txtEmM3Go.Text = Format(mdecEmM3Go, "##0.0000")

                    Try
                        mdecEmDiPa = darIms.GetDecimal(10)
                    Catch error_Renamed As Exception
                        mdecEmDiPa = 0   '"Bloque SQLNULL"

                    End Try
                    txtEmDiPa.Text = Format(mdecEmDiPa, "##0.0000")

                    Try
                        mdecEmDiEm = darIms.GetDecimal(11)
                    Catch error_Renamed As Exception
                        mdecEmDiEm = 0   '"Bloque SQLNULL"

                    End Try
                    txtEmDiEm.Text = Format(mdecEmDiEm, "##0.0000")

                    Try
                        mdecEmDiGo = darIms.GetDecimal(12)
                    Catch error_Renamed As Exception
                        mdecEmDiGo = 0   '"Bloque SQLNULL"

                    End Try
                    txtEmDiGo.Text = Format(mdecEmDiGo, "##0.0000")

                    Try
                        mdecEmPePa = darIms.GetDecimal(13)
                    Catch error_Renamed As Exception
                        mdecEmPePa = 0   '"Bloque SQLNULL"

                    End Try
                    txtEmPePa.Text = Format(mdecEmPePa, "##0.0000")

                    Try
                        mdecEmPeEm = darIms.GetDecimal(14)
                    Catch error_Renamed As Exception
                        mdecEmPeEm = 0   '"Bloque SQLNULL"

                    End Try
                    txtEmPeEm.Text = Format(mdecEmPeEm, "##0.0000")

                    Try
                        mdecEmPeGo = darIms.GetDecimal(15)
                    Catch error_Renamed As Exception
                        mdecEmPeGo = 0   '"Bloque SQLNULL"

                    End Try
                    txtEmPeGo.Text = Format(mdecEmPeGo, "##0.0000")

                    ' Columns 16 to 18 feed the Iv boxes, 19 to 21 Gu, 22 to 24 Cv, 25 to 27 Re
                    ' and 28 to 31 the four To boxes. Adding or moving a table column before these
                    ' shifts every later assignment.
                    Try

                        mdecIvPa = darIms.GetDecimal(16)
                    Catch error_Renamed As Exception
                        mdecIvPa = 0   '"Bloque SQLNULL"

                    End Try
                    txtIvPa.Text = Format(mdecIvPa, "##0.0000")

                    Try

                        mdecIvEm = darIms.GetDecimal(17)
                    Catch error_Renamed As Exception
                        mdecIvEm = 0   '"Bloque SQLNULL"

                    End Try

                    txtIvEm.Text = Format(mdecIvEm, "##0.0000")


                    Try

                        mdecIvGo = darIms.GetDecimal(18)
                    Catch error_Renamed As Exception
                        mdecIvGo = 0   '"Bloque SQLNULL"

                    End Try
                    txtIvGo.Text = Format(mdecIvGo, "##0.0000")


                    Try
                        mdecGuPa = darIms.GetDecimal(19)
                    Catch error_Renamed As Exception
                        mdecGuPa = 0    '"Bloque SQLNULL"

                    End Try
                    txtGuPa.Text = Format(mdecGuPa, "##0.0000")

                    Try
                        mdecGuEm = darIms.GetDecimal(20)
                    Catch error_Renamed As Exception
                        mdecGuEm = 0    '"Bloque SQLNULL"

                    End Try
                    txtGuEm.Text = Format(mdecGuEm, "##0.0000")

                    Try
                        mdecGuGo = darIms.GetDecimal(21)
                    Catch error_Renamed As Exception
                        mdecGuGo = 0    '"Bloque SQLNULL"

                    End Try
                    txtGuGo.Text = Format(mdecGuGo, "##0.0000")


                    Try
                        mdecCvPa = darIms.GetDecimal(22)
                    Catch error_Renamed As Exception
                        mdecCvPa = 0    '"Bloque SQLNULL"

                    End Try
                    txtCvPa.Text = Format(mdecCvPa, "##0.0000")

                    Try
                        mdecCvEm = darIms.GetDecimal(23)
                    Catch error_Renamed As Exception
                        mdecCvEm = 0    '"Bloque SQLNULL"

                    End Try
                    txtCvEm.Text = Format(mdecCvEm, "##0.0000")

                    Try
                        mdecCvGo = darIms.GetDecimal(24)
                    Catch error_Renamed As Exception
                        mdecCvGo = 0    '"Bloque SQLNULL"

                    End Try
                    txtCvGo.Text = Format(mdecCvGo, "##0.0000")

                    Try
                        mdecRePa = darIms.GetDecimal(25)
                    Catch error_Renamed As Exception
                        mdecRePa = 0    '"Bloque SQLNULL"

                    End Try
                    txtRePa.Text = Format(mdecRePa, "##0.0000")

                    Try
                        mdecReEm = darIms.GetDecimal(26)
                    Catch error_Renamed As Exception
                        mdecReEm = 0    '"Bloque SQLNULL"

                    End Try
                    txtReEm.Text = Format(mdecReEm, "##0.0000")

                    Try
                        mdecReGo = darIms.GetDecimal(27)
                    Catch error_Renamed As Exception
                        mdecReGo = 0    '"Bloque SQLNULL"

                    End Try
                    txtReGo.Text = Format(mdecReGo, "##0.0000")


                    Try
                        mdecToEm = darIms.GetDecimal(28)
                    Catch error_Renamed As Exception
                        mdecToEm = 0    '"Bloque SQLNULL"

                    End Try
                    txtToEm.Text = Format(mdecToEm, "##0.0000")

                    Try
                        mdecToIv = darIms.GetDecimal(29)
                    Catch error_Renamed As Exception
                        mdecToIv = 0    '"Bloque SQLNULL"

                    End Try
                    txtToIv.Text = Format(mdecToIv, "##0.0000")

                    Try
                        mdecToIn = darIms.GetDecimal(30)
                    Catch error_Renamed As Exception
                        mdecToIn = 0    '"Bloque SQLNULL"

                    End Try
                    txtToIn.Text = Format(mdecToIn, "##0.0000")

                    Try
                        mdecToSa = darIms.GetDecimal(31)
                    Catch error_Renamed As Exception
                        mdecToSa = 0    '"Bloque SQLNULL"

                    End Try
                    txtToSa.Text = Format(mdecToSa, "##0.0000")

                End If
            End If


        Catch exc As Exception
            ' Connection, query and reader errors land here. The raw exception message is shown,
            ' and values assigned before the failure stay in place.
            MyMsg = MessageBox.Show(exc.Message)
        Finally
            ' Runs on success and failure alike. The command and adapter are disposed, the reader
            ' is closed only if one was ever created, and then the connection is closed and
            ' disposed.
            cmdIms.Dispose()
            dapIms.Dispose()
            If darIms IsNot Nothing Then
                darIms.Close()
            End If
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Builds one UPDATE from all 31 shared mdec values and runs it through Actualiza_datos. It
    ''' reads the decimals, not the text boxes, so a box's text reaches the database only after its
    ''' LostFocus handler has stored it. The log entry and the beep happen only when the update does
    ''' not throw.
    ''' </summary>
    Private Sub Proceso_grabar()

        'instrucciones para grabar los porcentajes
        Dim MyMsg As Object

        Try


            ' Each decimal is converted to a String, using the current culture's separator, to fit
            ' PreparaStr's parameter, and is then quoted, so 1.75 becomes '1.75'. The WHERE clause
            ' limits the update to the strClave row.
            strIms = "UPDATE NomIms SET " & _
                  "NomIms_RtPa = " + PreparaStr(mdecRtPa) & _
                  " ,NomIms_RtEm = " + PreparaStr(mdecRtEm) & _
                  " ,NomIms_RtGo = " + PreparaStr(mdecRtGo) & _
                  " ,NomIms_H3Pa = " + PreparaStr(mdecEmH3Pa) & _
                  " ,NomIms_H3Em = " + PreparaStr(mdecEmH3Em) & _
                  " ,NomIms_H3Go = " + PreparaStr(mdecEmH3Go) & _
                  " ,NomIms_M3Pa = " + PreparaStr(mdecEmM3Pa) & _
                  " ,NomIms_M3Em = " + PreparaStr(mdecEmM3Em) & _
                  " ,NomIms_M3Go = " + PreparaStr(mdecEmM3Go) & _
                  " ,NomIms_EmDiPa = " + PreparaStr(mdecEmDiPa) & _
                  " ,NomIms_EmDiEm = " + PreparaStr(mdecEmDiEm) & _
                  " ,NomIms_EmDiGo = " + PreparaStr(mdecEmDiGo) & _
                  " ,NomIms_EmPePa = " + PreparaStr(mdecEmPePa) & _
                  " ,NomIms_EmPeEm = " + PreparaStr(mdecEmPeEm) & _
                  " ,NomIms_EmPeGo = " + PreparaStr(mdecEmPeGo) & _
                  " ,NomIms_IvPa = " + PreparaStr(mdecIvPa) & _
                  " ,NomIms_IvEm = " + PreparaStr(mdecIvEm) & _
                  " ,NomIms_IvGo = " + PreparaStr(mdecIvGo) & _
                  " ,NomIms_GuPa = " + PreparaStr(mdecGuPa) & _
                  " ,NomIms_GuEm = " + PreparaStr(mdecGuEm) & _
                  " ,NomIms_GuGo = " + PreparaStr(mdecGuGo) & _
                  " ,NomIms_CvPa = " + PreparaStr(mdecCvPa) & _
                  " ,NomIms_CvEm = " + PreparaStr(mdecCvEm) & _
                  " ,NomIms_CvGo = " + PreparaStr(mdecCvGo) & _
                  " ,NomIms_RePa = " + PreparaStr(mdecRePa) & _
                  " ,NomIms_ReEm = " + PreparaStr(mdecReEm) & _
                  " ,NomIms_ReGo = " + PreparaStr(mdecReGo) & _
                  " ,NomIms_ToEm = " + PreparaStr(mdecToEm) & _
                  " ,NomIms_ToIv = " + PreparaStr(mdecToIv) & _
                  " ,NomIms_ToIn = " + PreparaStr(mdecToIn) & _
                  " ,NomIms_ToSa = " + PreparaStr(mdecToSa) & _
                  " WHERE NomIms_Cve = " + PreparaStr(strClave)

            ' The adapter gets this command as its UpdateCommand, but Actualiza_datos runs the
            ' statement with its own command built from strDatos.
            dapIms.UpdateCommand = New SqlCommand(strIms, cnnBDNom)
            strDatos = strIms
            ' Actualiza_datos rethrows any error, so a failed update jumps to the Catch below and
            ' skips the log entry and the beep.
            Call Actualiza_datos()

            'registra la modificacion
            strTipo = "M"
            strActividad = "Modificación: Parámetros IMSS "
            Call Registra_seguridad()

            Beep()
        Catch exc As Exception
            MyMsg = MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter is disposed whether or not the update succeeded.
            dapIms.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Discards unsaved changes by reading the row again. Leer_PorcImss overwrites both the mdec
    ''' values and the boxes, so edits made since the last read are lost, unless the read fails or
    ''' finds no row.
    ''' </summary>
    Private Sub Proceso_cancelar()
        'restaura los datos que estaban en la base
        Call Leer_PorcImss()

        'se envía el foco
        txtRtPa.Focus()

    End Sub

    ''' <summary>
    ''' Executes whatever statement is in strDatos on a freshly opened cnnBDNom, so the caller must
    ''' set strDatos first. It does not report errors itself: Throw passes the exception up with its
    ''' original stack trace, and the Finally block still disposes the command and closes the
    ''' connection.
    ''' </summary>
    Private Sub Actualiza_datos()

        Dim MyMsg As Object

        'instrucciones para actualizar la base
        Try

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery() 'actualiza la base

        Catch exc As Exception
            Throw
        Finally
            ' cmdDatos starts as a New instance, so this Dispose never meets Nothing, even when
            ' Open fails before the new command is built.
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()

        End Try

    End Sub
    '***********************************************************************************

    '***********************************************************************************
    Private Sub Msg_Error()
        'instrucciones para agregar la cadena de validación
        MsgErr(0) = "Este campo requiere información"
        ' Each text is fixed to its index, so any code that shows MsgErr(n) depends on this
        ' numbering staying as it is.
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub


    'rutina para escribir código válido en la base de datos
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Input that is blank or only spaces returns the bare word NULL, without quotes.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        'cambia los apostrofes por dobles apostrofes
        strValor = Replace(strValor, "'", "''")
        ' Quotes are doubled before the value is trimmed and wrapped. For example, " O'K " becomes
        ' 'O''K', so the quote stays inside the SQL literal.
        PreparaStr = "'" & strValor.Trim() & "'"
    End Function

    ''' <summary>
    ''' Shows the message chosen by intMensaje. Case 1 stores the Yes/No answer in Respuesta for the
    ''' caller to check, case 2 only warns with an OK button, and any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                'pide la confirmación
                Respuesta = MessageBox.Show("Desea borrar el registro?", _
                "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select

    End Sub

End Class
