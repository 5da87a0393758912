' Edits one fixed row of the NomIms table, with key strClave, as 31 numeric values shown in text
' boxes with four decimals. On load, Leer_PorcImss reads the row into module-level mdec values and
' into the boxes. Each box's LostFocus handler copies its edited text back into its mdec value.
' The toolbar saves those values with Proceso_grabar, reloads them from the database, or opens a
' report. Reading and writing share one SqlConnection field, which each method opens and closes
' itself, so these calls must run one after another and never overlap.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Public Class frmNom_AltaPorImss
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#End Region
    ''' <summary>
    ''' Supplies the image shown in PicLogo; clase_ExhibeLogo is called on load before clase_imgLogo
    ''' is read.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' One connection is shared by Leer_PorcImss and Actualiza_datos; each sets the connection
    ''' string, opens it and closes it in its own Finally, so neither may call the other while it is
    ''' open.
    ''' </summary>
    Private cnnBDNom As New SqlConnection
    Private dapIms As New SqlDataAdapter
    Private cmdIms As New SqlCommand
    ''' <summary>
    ''' Holds the reader from the most recent Leer_PorcImss; the Finally there closes it only when
    ''' it was created.
    ''' </summary>
    Private darIms As SqlDataReader
    Private dasIms As New DataSet
    ''' <summary>
    ''' strIms is the SQL text of the current read or update; strDatos is the statement that
    ''' Actualiza_datos runs.
    ''' </summary>
    Private strIms As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    ''' <summary>
    ''' A single report form is created with this form and shown modally again for each report
    ''' request.
    ''' </summary>
    Private frmImp As New frmNom_ImpReportes
    ''' <summary>
    ''' intMensaje selects the prompt in Exhibe_mensaje, and Respuesta receives the Yes/No answer
    ''' for prompt 1.
    ''' </summary>
    Private intMensaje As Integer
    Private Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    ''' <summary>
    ''' Indices 0 to 10 exist; Msg_Error fills only 0 to 7.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim intI As Integer, intJ As Integer
    ''' <summary>
    ''' Key of the only NomIms row that this form reads and updates; PreparaStr quotes it as '0001'
    ''' in both the SELECT and the UPDATE.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Load shows the logo, fills the message texts, and then reads the row, so the boxes and mdec
    ''' values hold the stored figures before the user can edit them.
    ''' </summary>
    Private Sub frmNom_AltaPorImss_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Call Msg_Error()
        Call Leer_PorcImss()
    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Acts on the clicked button's position in the toolbar: 2 saves and closes, 4 reloads, and
        ' 6 prints. Clicks at any other index do nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Try
                    ' Moving focus to the next box runs the current box's LostFocus, which copies
                    ' the box into its module-level value before the save.
                    Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                    Call Proceso_grabar()
                Catch ex As Exception
                End Try
                ' The form closes even when the save failed, because Proceso_grabar shows its own
                ' error and this Try ignores anything else.
                Me.Close()

            Case 4
                Try
                    ' Discards unsaved edits by reading the stored row again into the boxes and
                    ' the mdec values.
                    Call Proceso_cancelar()
                Catch ex As Exception
                End Try
                txtRtPa.Focus()

            Case 6 'Impresión de reportes
                Cursor.Current = Cursors.WaitCursor
                ' modStaRei and modRep are set before the report form opens, and that form reads
                ' them; 15 selects the report for this table.
                modStaRei = "" 'envia el total de registros vaciado
                modRep = 15
                frmImp.ShowDialog()
                Cursor.Current = Cursors.Default
                ' strTipo and strActividad are set just before Registra_seguridad runs, with "R"
                ' marking a report, as "M" marks the save in Proceso_grabar.
                strTipo = "R"
                strActividad = "Reporte: Tabla Porcengtajes IMSS "
                Call Registra_seguridad()
                txtRtPa.Focus()

        End Select
    End Sub
    ''' <summary>
    ''' Every box below follows this pattern with its own mdec value. The text is converted, input
    ''' that cannot be converted becomes 0, and the box is rewritten in the standard format.
    ''' Proceso_grabar saves the mdec values, not the box text, so a box must lose focus before its
    ''' edit counts.
    ''' </summary>
    Private Sub txtRtPa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRtPa.LostFocus
        Try
            ' With Option Strict Off, the text converts implicitly. Empty or non-numeric text such
            ' as "abc" throws, and the Catch turns it into 0.
            mdecRtPa = txtRtPa.Text
        Catch ex As Exception
            mdecRtPa = 0
        End Try
        ' "##0.0000" forces four decimals and at least one integer digit: 5 becomes "5.0000", .5
        ' becomes "0.5000", and 12.34567 rounds to "12.3457".
        txtRtPa.Text = Format(mdecRtPa, "##0.0000")
    End Sub
    Private Sub txtRtEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRtEm.LostFocus
        Try
            mdecRtEm = txtRtEm.Text
        Catch ex As Exception
            mdecRtEm = 0
        End Try
        txtRtEm.Text = Format(mdecRtEm, "##0.0000")
    End Sub
    Private Sub txtRtGo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRtGo.LostFocus
        Try
            mdecRtGo = txtRtGo.Text
        Catch ex As Exception
            mdecRtGo = 0
        End Try
        txtRtGo.Text = Format(mdecRtGo, "##0.0000")
    End Sub
    ''' <summary>
    ''' The three boxes of each group use the endings Pa, Em and Go. They map in that order to three
    ''' adjacent reader ordinals in Leer_PorcImss and to the matching NomIms columns in the UPDATE.
    ''' </summary>
    Private Sub txtEmH3Pa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmH3Pa.LostFocus
        Try
            mdecEmH3Pa = txtEmH3Pa.Text
        Catch ex As Exception
            mdecEmH3Pa = 0
        End Try
        txtEmH3Pa.Text = Format(mdecEmH3Pa, "##0.0000")
    End Sub
    Private Sub txtEmH3Em_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmH3Em.LostFocus
        Try
            mdecEmH3Em = txtEmH3Em.Text
        Catch ex As Exception
            mdecEmH3Em = 0
        End Try
        txtEmH3Em.Text = Format(mdecEmH3Em, "##0.0000")
    End Sub
    Private Sub txtEmH3Go_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmH3Go.LostFocus
        Try
            mdecEmH3Go = txtEmH3Go.Text
        Catch ex As Exception
            mdecEmH3Go = 0
        End Try
        txtEmH3Go.Text = Format(mdecEmH3Go, "##0.0000")
    End Sub
    Private Sub txtEmM3Pa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmM3Pa.LostFocus
        Try
            mdecEmM3Pa = txtEmM3Pa.Text
        Catch ex As Exception
            mdecEmM3Pa = 0
        End Try
        txtEmM3Pa.Text = Format(mdecEmM3Pa, "##0.0000")
    End Sub
    Private Sub txtEmM3Em_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmM3Em.LostFocus
        Try
            mdecEmM3Em = txtEmM3Em.Text
        Catch ex As Exception
            mdecEmM3Em = 0
        End Try
        txtEmM3Em.Text = Format(mdecEmM3Em, "##0.0000")
    End Sub
    Private Sub txtEmM3Go_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmM3Go.LostFocus
        Try
            mdecEmM3Go = txtEmM3Go.Text
        Catch ex As Exception
            mdecEmM3Go = 0
        End Try
        txtEmM3Go.Text = Format(mdecEmM3Go, "##0.0000")
    End Sub
    Private Sub txtEmDiPa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmDiPa.LostFocus
        Try
            mdecEmDiPa = txtEmDiPa.Text
        Catch ex As Exception
            mdecEmDiPa = 0
        End Try
        txtEmDiPa.Text = Format(mdecEmDiPa, "##0.0000")
    End Sub
    Private Sub txtEmDiEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmDiEm.LostFocus
        Try
            mdecEmDiEm = txtEmDiEm.Text
        Catch ex As Exception
            mdecEmDiEm = 0
        End Try
        txtEmDiEm.Text = Format(mdecEmDiEm, "##0.0000")
    End Sub
    Private Sub txtEmDiGo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmDiGo.LostFocus
        Try
            mdecEmDiGo = txtEmDiGo.Text
        Catch ex As Exception
            mdecEmDiGo = 0
        End Try
        txtEmDiGo.Text = Format(mdecEmDiGo, "##0.0000")
    End Sub
    Private Sub txtEmPePa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmPePa.LostFocus
        Try
            mdecEmPePa = txtEmPePa.Text
        Catch ex As Exception
            mdecEmPePa = 0
        End Try
        txtEmPePa.Text = Format(mdecEmPePa, "##0.0000")
    End Sub
    Private Sub txtEmPeEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmPeEm.LostFocus
        Try
            mdecEmPeEm = txtEmPeEm.Text
        Catch ex As Exception
            mdecEmPeEm = 0
        End Try
        txtEmPeEm.Text = Format(mdecEmPeEm, "##0.0000")
    End Sub
    Private Sub txtEmPeGo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmPeGo.LostFocus
        Try
            mdecEmPeGo = txtEmPeGo.Text
        Catch ex As Exception
            mdecEmPeGo = 0
        End Try
        txtEmPeGo.Text = Format(mdecEmPeGo, "##0.0000")
    End Sub
    Private Sub txtIvPa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIvPa.LostFocus
        Try
            mdecIvPa = txtIvPa.Text
        Catch ex As Exception
            mdecIvPa = 0
        End Try
        txtIvPa.Text = Format(mdecIvPa, "##0.0000")
    End Sub
    Private Sub txtIvEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIvEm.LostFocus
        Try
            mdecIvEm = txtIvEm.Text
        Catch ex As Exception
            mdecIvEm = 0
        End Try
        txtIvEm.Text = Format(mdecIvEm, "##0.0000")
    End Sub
    Private Sub txtIvGo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIvGo.LostFocus
        Try
            mdecIvGo = txtIvGo.Text
        Catch ex As Exception
            mdecIvGo = 0
        End Try
        txtIvGo.Text = Format(mdecIvGo, "##0.0000")
    End Sub
    Private Sub txtGuPa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGuPa.LostFocus
        Try
            mdecGuPa = txtGuPa.Text
        Catch ex As Exception
            mdecGuPa = 0
        End Try
        txtGuPa.Text = Format(mdecGuPa, "##0.0000")
    End Sub
    Private Sub txtGuEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGuEm.LostFocus
        Try
            mdecGuEm = txtGuEm.Text
        Catch ex As Exception
            mdecGuEm = 0
        End Try
        txtGuEm.Text = Format(mdecGuEm, "##0.0000")
    End Sub
    Private Sub txtGuGo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGuGo.LostFocus
        Try
            mdecGuGo = txtGuGo.Text
        Catch ex As Exception
            mdecGuGo = 0
        End Try
        txtGuGo.Text = Format(mdecGuGo, "##0.0000")
    End Sub
    Private Sub txtCvPa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCvPa.LostFocus
        Try
            mdecCvPa = txtCvPa.Text
        Catch ex As Exception
            mdecCvPa = 0
        End Try
        txtCvPa.Text = Format(mdecCvPa, "##0.0000")
    End Sub
    Private Sub txtCvEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCvEm.LostFocus
        Try
            mdecCvEm = txtCvEm.Text
        Catch ex As Exception
            mdecCvEm = 0
        End Try
        txtCvEm.Text = Format(mdecCvEm, "##0.0000")
    End Sub
    Private Sub txtCvGo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCvGo.LostFocus
        Try
            mdecCvGo = txtCvGo.Text
        Catch ex As Exception
            mdecCvGo = 0
        End Try
        txtCvGo.Text = Format(mdecCvGo, "##0.0000")
    End Sub
    Private Sub txtRePa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRePa.LostFocus
        Try
            mdecRePa = txtRePa.Text
        Catch ex As Exception
            mdecRePa = 0
        End Try
        txtRePa.Text = Format(mdecRePa, "##0.0000")
    End Sub
    Private Sub txtReEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReEm.LostFocus
        Try
            mdecReEm = txtReEm.Text
        Catch ex As Exception
            mdecReEm = 0
        End Try
        txtReEm.Text = Format(mdecReEm, "##0.0000")
    End Sub
    Private Sub txtReGo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReGo.LostFocus
        Try
            mdecReGo = txtReGo.Text
        Catch ex As Exception
            mdecReGo = 0
        End Try
        txtReGo.Text = Format(mdecReGo, "##0.0000")
    End Sub
    ''' <summary>
    ''' The last four values, To*, have no Pa/Em/Go split. They come from reader ordinals 28 to 31
    ''' and go to NomIms_ToEm, ToIv, ToIn and ToSa.
    ''' </summary>
    Private Sub txtToEm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToEm.LostFocus
        Try
            mdecToEm = txtToEm.Text
        Catch ex As Exception
            mdecToEm = 0
        End Try
        txtToEm.Text = Format(mdecToEm, "##0.0000")
    End Sub
    Private Sub txtToIv_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToIv.LostFocus
        Try
            mdecToIv = txtToIv.Text
        Catch ex As Exception
            mdecToIv = 0
        End Try
        txtToIv.Text = Format(mdecToIv, "##0.0000")
    End Sub
    Private Sub txtToIn_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToIn.LostFocus
        Try
            mdecToIn = txtToIn.Text
        Catch ex As Exception
            mdecToIn = 0
        End Try
        txtToIn.Text = Format(mdecToIn, "##0.0000")
    End Sub
    Private Sub txtToSa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToSa.LostFocus
        Try
            mdecToSa = txtToSa.Text
        Catch ex As Exception
            mdecToSa = 0
        End Try
        txtToSa.Text = Format(mdecToSa, "##0.0000")
    End Sub
    ''' <summary>
    ''' Loads the row with key strClave and, for each of the 31 values, sets the mdec value and the
    ''' formatted text box. Proceso_cancelar also calls it to undo edits. When no row matches,
    ''' nothing is changed, so the boxes and values keep whatever they held before.
    ''' </summary>
    Private Sub Leer_PorcImss()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' SELECT * means the ordinals below depend on the table's column order. Ordinal 0 is
            ' skipped, and ordinals 1 to 31 must stay in the same order as the columns in the
            ' UPDATE of Proceso_grabar.
            strIms = "SELECT * FROM NomIms WHERE NomIms_Cve = " & PreparaStr(strClave)
            cmdIms = New SqlCommand(strIms, cnnBDNom)
            dapIms.SelectCommand = New SqlCommand(strIms, cnnBDNom)
            darIms = cmdIms.ExecuteReader
            ' Only the first matching row is read, so any duplicate key rows are ignored.
            If darIms.HasRows Then
                If darIms.Read Then
                    Try
                        ' GetDecimal throws on a NULL or non-decimal column, so each field is
                        ' wrapped on its own. A bad column becomes 0 while the other fields still
                        ' load.
                        mdecRtPa = darIms.GetDecimal(1)
                    Catch ex As Exception
                        mdecRtPa = 0
                    End Try
                    txtRtPa.Text = Format(mdecRtPa, "##0.0000")
                    Try
                        mdecRtEm = darIms.GetDecimal(2)
                    Catch ex As Exception
                        mdecRtEm = 0
                    End Try
                    txtRtEm.Text = Format(mdecRtEm, "##0.0000")
                    Try
                        mdecRtGo = darIms.GetDecimal(3)
                    Catch ex As Exception
                        mdecRtGo = 0
                    End Try
                    txtRtGo.Text = Format(mdecRtGo, "##0.0000")

                    ' Ordinals 4 to 6 feed the H3 group. Each later group of three takes the next
                    ' three ordinals, up to 27.
                    Try
                        mdecEmH3Pa = darIms.GetDecimal(4)
                    Catch ex As Exception
                        mdecEmH3Pa = 0
                    End Try
                    txtEmH3Pa.Text = Format(mdecEmH3Pa, "##0.0000")
                    Try
                        mdecEmH3Em = darIms.GetDecimal(5)
                    Catch ex As Exception
                        mdecEmH3Em = 0
                    End Try
                    txtEmH3Em.Text = Format(mdecEmH3Em, "##0.0000")
                    Try
                        mdecEmH3Go = darIms.GetDecimal(6)
                    Catch ex As Exception
                        mdecEmH3Go = 0
                    End Try
                    txtEmH3Go.Text = Format(mdecEmH3Go, "##0.0000")

                    Try
                        mdecEmM3Pa = darIms.GetDecimal(7)
                    Catch ex As Exception
                        mdecEmM3Pa = 0
                    End Try
                    txtEmM3Pa.Text = Format(mdecEmM3Pa, "##0.0000")
                    Try
                        mdecEmM3Em = darIms.GetDecimal(8)
                    Catch ex As Exception
                        mdecEmM3Em = 0
                    End Try
                    txtEmM3Em.Text = Format(mdecEmM3Em, "##0.0000")
                    Try
                        mdecEmM3Go = darIms.GetDecimal(9)
                    Catch ex As Exception
                        mdecEmM3Go = 0
                    End Try
                    txtEmM3Go.Text = Format(mdecEmM3Go, "##0.0000")

                    Try
                        mdecEmDiPa = darIms.GetDecimal(10)
                    Catch ex As Exception
                        mdecEmDiPa = 0
                    End Try
                    txtEmDiPa.Text = Format(mdecEmDiPa, "##0.0000")
                    Try
                        mdecEmDiEm = darIms.GetDecimal(11)
                    Catch ex As Exception
                        mdecEmDiEm = 0
                    End Try
                    txtEmDiEm.Text = Format(mdecEmDiEm, "##0.0000")
                    Try
                        mdecEmDiGo = darIms.GetDecimal(12)
                    Catch ex As Exception
                        mdecEmDiGo = 0
                    End Try
                    txtEmDiGo.Text = Format(mdecEmDiGo, "##0.0000")

                    Try
                        mdecEmPePa = darIms.GetDecimal(13)
                    Catch ex As Exception
                        mdecEmPePa = 0
                    End Try
                    txtEmPePa.Text = Format(mdecEmPePa, "##0.0000")
                    Try
                        mdecEmPeEm = darIms.GetDecimal(14)
                    Catch ex As Exception
                        mdecEmPeEm = 0
                    End Try
                    txtEmPeEm.Text = Format(mdecEmPeEm, "##0.0000")
                    Try
                        mdecEmPeGo = darIms.GetDecimal(15)
                    Catch ex As Exception
                        mdecEmPeGo = 0
                    End Try
                    txtEmPeGo.Text = Format(mdecEmPeGo, "##0.0000")

                    Try
                        mdecIvPa = darIms.GetDecimal(16)
                    Catch ex As Exception
                        mdecIvPa = 0
                    End Try
                    txtIvPa.Text = Format(mdecIvPa, "##0.0000")
                    Try
                        mdecIvEm = darIms.GetDecimal(17)
                    Catch ex As Exception
                        mdecIvEm = 0
                    End Try
                    txtIvEm.Text = Format(mdecIvEm, "##0.0000")
                    Try
                        mdecIvGo = darIms.GetDecimal(18)
                    Catch ex As Exception
                        mdecIvGo = 0
                    End Try
                    txtIvGo.Text = Format(mdecIvGo, "##0.0000")

                    Try
                        mdecGuPa = darIms.GetDecimal(19)
                    Catch ex As Exception
                        mdecGuPa = 0
                    End Try
                    txtGuPa.Text = Format(mdecGuPa, "##0.0000")
                    Try
                        mdecGuEm = darIms.GetDecimal(20)
                    Catch ex As Exception
                        mdecGuEm = 0
                    End Try
                    txtGuEm.Text = Format(mdecGuEm, "##0.0000")
                    Try
                        mdecGuGo = darIms.GetDecimal(21)
                    Catch ex As Exception
                        mdecGuGo = 0
                    End Try
                    txtGuGo.Text = Format(mdecGuGo, "##0.0000")

                    Try
                        mdecCvPa = darIms.GetDecimal(22)
                    Catch ex As Exception
                        mdecCvPa = 0
                    End Try
                    txtCvPa.Text = Format(mdecCvPa, "##0.0000")
                    Try
                        mdecCvEm = darIms.GetDecimal(23)
                    Catch ex As Exception
                        mdecCvEm = 0
                    End Try
                    txtCvEm.Text = Format(mdecCvEm, "##0.0000")
                    Try
                        mdecCvGo = darIms.GetDecimal(24)
                    Catch ex As Exception
                        mdecCvGo = 0
                    End Try
                    txtCvGo.Text = Format(mdecCvGo, "##0.0000")

                    Try
                        mdecRePa = darIms.GetDecimal(25)
                    Catch ex As Exception
                        mdecRePa = 0
                    End Try
                    txtRePa.Text = Format(mdecRePa, "##0.0000")
                    Try
                        mdecReEm = darIms.GetDecimal(26)
                    Catch ex As Exception
                        mdecReEm = 0
                    End Try
                    txtReEm.Text = Format(mdecReEm, "##0.0000")
                    Try
                        mdecReGo = darIms.GetDecimal(27)
                    Catch ex As Exception
                        mdecReGo = 0
                    End Try
                    txtReGo.Text = Format(mdecReGo, "##0.0000")

                    Try
                        mdecToEm = darIms.GetDecimal(28)
                    Catch ex As Exception
                        mdecToEm = 0
                    End Try
                    txtToEm.Text = Format(mdecToEm, "##0.0000")
                    Try
                        mdecToIv = darIms.GetDecimal(29)
                    Catch ex As Exception
                        mdecToIv = 0
                    End Try
                    txtToIv.Text = Format(mdecToIv, "##0.0000")
                    Try
                        mdecToIn = darIms.GetDecimal(30)
                    Catch ex As Exception
                        mdecToIn = 0
                    End Try
                    txtToIn.Text = Format(mdecToIn, "##0.0000")
                    Try
                        mdecToSa = darIms.GetDecimal(31)
                    Catch ex As Exception
                        mdecToSa = 0
                    End Try
                    txtToSa.Text = Format(mdecToSa, "##0.0000")
                End If
            End If
        Catch ex As Exception
            ' Connection or query errors are only shown to the user; the boxes keep whatever had
            ' been filled before the failure.
            MessageBox.Show(ex.Message)
        Finally
            ' Cleanup runs on success and failure alike. The reader is closed before the
            ' connection, and the connection is closed and disposed so that the next read or save
            ' can open it again.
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
    ''' Writes all 31 mdec values into the row with key strClave in one UPDATE, then runs
    ''' Registra_seguridad with type "M" and beeps. The values come from the module-level fields,
    ''' not from the text boxes, so the caller moves focus first.
    ''' </summary>
    Private Sub Proceso_grabar()
        Try
            Try

                ' Each value is turned into a string implicitly and quoted by PreparaStr. If no
                ' row has the key, the UPDATE changes nothing and raises no error.
                strIms = "UPDATE NomIms" _
                     & " SET NomIms_RtPa = " & PreparaStr(mdecRtPa) _
                     & " ,NomIms_RtEm = " & PreparaStr(mdecRtEm) _
                     & " ,NomIms_RtGo = " & PreparaStr(mdecRtGo) _
                       & " ,NomIms_H3Pa = " & PreparaStr(mdecEmH3Pa) _
                       & " ,NomIms_H3Em = " & PreparaStr(mdecEmH3Em) _
                       & " ,NomIms_H3Go = " & PreparaStr(mdecEmH3Go) _
                     & " ,NomIms_M3Pa = " & PreparaStr(mdecEmM3Pa) _
                     & " ,NomIms_M3Em = " & PreparaStr(mdecEmM3Em) _
                     & " ,NomIms_M3Go = " & PreparaStr(mdecEmM3Go) _
                     & " ,NomIms_EmDiPa = " & PreparaStr(mdecEmDiPa) _
                     & " ,NomIms_EmDiEm = " & PreparaStr(mdecEmDiEm) _
                     & " ,NomIms_EmDiGo = " & PreparaStr(mdecEmDiGo) _
                     & " ,NomIms_EmPePa = " & PreparaStr(mdecEmPePa) _
                     & " ,NomIms_EmPeEm = " & PreparaStr(mdecEmPeEm) _
                     & " ,NomIms_EmPeGo = " & PreparaStr(mdecEmPeGo) _
                     & " ,NomIms_IvPa = " & PreparaStr(mdecIvPa) _
                     & " ,NomIms_IvEm = " & PreparaStr(mdecIvEm) _
                     & " ,NomIms_IvGo = " & PreparaStr(mdecIvGo) _
                    & " ,NomIms_GuPa = " & PreparaStr(mdecGuPa) _
                     & " ,NomIms_GuEm = " & PreparaStr(mdecGuEm) _
                     & " ,NomIms_GuGo = " & PreparaStr(mdecGuGo) _
                    & " ,NomIms_CvPa = " & PreparaStr(mdecCvPa) _
                     & " ,NomIms_CvEm = " & PreparaStr(mdecCvEm) _
                     & " ,NomIms_CvGo = " & PreparaStr(mdecCvGo) _
                     & " ,NomIms_RePa = " & PreparaStr(mdecRePa) _
                     & " ,NomIms_ReEm = " & PreparaStr(mdecReEm) _
                     & " ,NomIms_ReGo = " & PreparaStr(mdecReGo) _
                    & " ,NomIms_ToEm = " & PreparaStr(mdecToEm) _
                    & " ,NomIms_ToIv = " & PreparaStr(mdecToIv) _
                    & " ,NomIms_ToIn = " & PreparaStr(mdecToIn) _
                    & " ,NomIms_ToSa = " & PreparaStr(mdecToSa) _
                    & " WHERE NomIms_Cve = " & PreparaStr(strClave)
                dapIms.UpdateCommand = New SqlCommand(strIms, cnnBDNom)
                ' The statement runs through strDatos and Actualiza_datos, which opens its own
                ' connection.
                strDatos = strIms
                ' Actualiza_datos shows and absorbs its own errors, so the lines after it run
                ' whether or not the UPDATE succeeded.
                Call Actualiza_datos()

                strTipo = "M"
                strActividad = "Modificación: Parámetros IMSS "
                Call Registra_seguridad()

                Beep()

            Catch ex As Exception
                ' Reached only for errors raised outside Actualiza_datos, such as in building the
                ' statement or in Registra_seguridad; Beep is then skipped.
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            ' Runs after every save attempt, successful or not.
            dapIms.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the stored row over the edits and returns focus to the first box.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Call Leer_PorcImss()
        txtRtPa.Focus()
    End Sub
    ''' <summary>
    ''' Runs whatever SQL is in strDatos on its own open and close of cnnBDNom; strDatos must be set
    ''' before the call. Errors are shown in a message box and not passed on to the caller.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The command and the connection are released even when ExecuteNonQuery throws, so a
            ' later read can reopen cnnBDNom.
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the shared message texts by index; each text's position is the number used to select
    ''' it.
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
    ''' Turns a value into an SQL literal. Blank or whitespace-only input gives unquoted NULL.
    ''' Otherwise single quotes are doubled and the trimmed text is wrapped in quotes, so "O'Neil "
    ''' becomes 'O''Neil'. Passing Nothing throws, because Trim is called on it.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        ' Doubling each quote keeps the text as one SQL string literal. The trim happens after the
        ' replace and removes only outer spaces.
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function
    ''' <summary>
    ''' Shows the prompt chosen by intMensaje. Value 1 asks Yes/No and stores the answer in
    ''' Respuesta, value 2 only warns, and any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub
End Class
