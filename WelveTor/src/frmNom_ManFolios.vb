' Shows and edits the 25 numeric counters kept in one NomFol row, the row whose key is strClave.
' On load, Carga_TextBox fills the txtFol array and Leer_Folios copies the stored values into
' those boxes. Saving from the toolbar runs Grabar_parametros. It builds one UPDATE statement from
' the boxes, and Actualiza_datos runs that statement on its own connection. Carga_TextBox must run
' before Leer_Folios, because Leer_Folios writes through the array entries.
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Math
Imports System.String
Imports System.Diagnostics.Process
Partial Public Class frmNom_ManFolios

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Variables a nivel de formulario "

    Private claExhibeLogo As New claseExhibeLogo
    Dim cnnBDNom As New SqlClient.SqlConnection
    Dim cnnBDNomCon As New SqlClient.SqlConnection
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDNomLoc As New SqlClient.SqlConnection
    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim dapLoc As New SqlClient.SqlDataAdapter()
    Dim dasLoc As New DataSet()
    Dim cmdLoc As New SqlClient.SqlCommand
    Dim strLoc As String
    Dim davLoc As New DataView
    Dim datLoc As New DataTable
    Dim dapNom As New SqlClient.SqlDataAdapter
    Dim dasNom As New DataSet
    Dim darNom As SqlClient.SqlDataReader
    Dim cmdNom As New SqlClient.SqlCommand
    Dim davNom As New DataView
    Dim dapCon As New SqlClient.SqlDataAdapter
    Dim dasCon As New DataSet
    Dim darCon As SqlClient.SqlDataReader
    Dim cmdCon As New SqlClient.SqlCommand
    Dim davCon As New DataView
    Dim strCon As String
    Dim strPrm As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim darDatos As SqlClient.SqlDataReader
    Dim strDatos As String
    Dim intColor As Integer
    Dim intI, intJ As Integer
    Dim bolExisteCon As Boolean
    Dim intMax As Integer = 8
    Dim ctrlBtnS(8) As System.Windows.Forms.Control
    Dim ctrlLblS(8) As System.Windows.Forms.Control
    Dim strTip As String
    Dim strVecRep, strVecPrm As String
    Dim strSup As String
    Dim decIva As Decimal
    ''' <summary>
    ''' Key of the only NomFol row this form reads and updates; both the SELECT and the UPDATE
    ''' filter on it.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim bolExisteRegistro As Boolean
    Dim strUtiSie As String = "\Utilerias SIERRA"
    Private strLbl As String
    Private strPF As String
    Private strPathWget As String
    Private str1, str2 As String
    Private strManual As String
    Private strManualAnt As String
    Private strSistema As String
    Private staCnx As String
    Private strFechaG As String
    Private strFol As String
    Private strCveCon, strDesc As String
    ''' <summary>
    ''' Both arrays have slots 0 to 25, and slot 0 is never used, so index n matches the NomFol_nn
    ''' column and the txtFolnn box.
    ''' </summary>
    Dim decFol(25) As Decimal
    Dim txtFol(25) As TextBox
    Private proProc As New System.Diagnostics.Process
#End Region

    Private Sub frmNom_ManFolios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' On a 64-bit processor the x86 program files folder is chosen, otherwise the normal one,
        ' and the path is kept in strPF.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo()

        ' Order matters here: without the array filled first, Leer_Folios would fail on a Nothing
        ' entry and report it through its own message box.
        Carga_TextBox()
        Leer_Folios()
        txtFol01.Focus()

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Only the button at index 2 does anything; other buttons fall through the Select with no
        ' effect.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2
                Try
                    Grabar_parametros()
                    strTipo = "M"
                    strActividad = "Modificación: Parámetros"
                    Registra_seguridad()
                    ' Grabar_parametros shows an update error and rethrows it, so the form
                    ' stays open when the update failed.
                    Me.Close()
                Catch ex As Exception

                End Try
        End Select

    End Sub
    ''' <summary>
    ''' Loads the stored counters into the text boxes. If no row has the key, the boxes keep their
    ''' designer values and bolExisteRegistro stays False. Any database error is shown in a message
    ''' box and not rethrown.
    ''' </summary>
    Private Sub Leer_Folios()
        Try
            bolExisteRegistro = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' PreparaStr quotes the key, so the query becomes WHERE NomFol_Cve = '0001'.
            strPrm = "SELECT * FROM NomFol WHERE NomFol_Cve = " + PreparaStr(strClave)
            cmdNom = New SqlClient.SqlCommand(strPrm, cnnBDNom)
            dapNom.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDNom)
            darNom = cmdNom.ExecuteReader()
            If darNom.HasRows Then
                If darNom.Read() Then

                    ' Reads columns by position, not by name, so this depends on SELECT *
                    ' returning the key first and then the 25 counters in order, with ordinal 1
                    ' holding NomFol_01.
                    For intI = 1 To 25
                        Try
                            ' A NULL or non-integer column throws here and is caught, so that
                            ' counter shows 0 instead of stopping the loop.
                            decFol(intI) = darNom.GetInt32(intI)
                        Catch ex As Exception
                            decFol(intI) = 0
                        End Try
                        txtFol(intI).Text = decFol(intI).ToString
                    Next
                    bolExisteRegistro = True
                End If
            End If
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' Runs on every path, including the early Exit Sub lines, so the connection is closed
            ' whether or not a row was found.
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs whatever SQL is in strDatos, so the caller must set strDatos first. Errors are rethrown
    ''' to the caller, and the connection is closed in Finally either way.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            With cnnBDNom
                .ConnectionString = modstrcnnBDNom
                .Open()
            End With

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes all 25 boxes back in one statement, so every column is overwritten, even ones the
    ''' user did not change. A blank box stores NULL.
    ''' </summary>
    Private Sub Grabar_parametros()
        Try
            Try
                strPrm = "UPDATE NomFol SET " + _
                             "NomFol_01 = " + PreparaStr(txtFol(1).Text) + " ," + _
                             "NomFol_02 = " + PreparaStr(txtFol(2).Text) + " ," + _
                             "NomFol_03 = " + PreparaStr(txtFol(3).Text) + " ," + _
                             "NomFol_04 = " + PreparaStr(txtFol(4).Text) + " ," + _
                             "NomFol_05 = " + PreparaStr(txtFol(5).Text) + " ," + _
                             "NomFol_06 = " + PreparaStr(txtFol(6).Text) + " ," + _
                             "NomFol_07 = " + PreparaStr(txtFol(7).Text) + " ," + _
                             "NomFol_08 = " + PreparaStr(txtFol(8).Text) + " ," + _
                             "NomFol_09 = " + PreparaStr(txtFol(9).Text) + " ," + _
                             "NomFol_10 = " + PreparaStr(txtFol(10).Text) + " ," + _
                             "NomFol_11 = " + PreparaStr(txtFol(11).Text) + " ," + _
                             "NomFol_12 = " + PreparaStr(txtFol(12).Text) + " ," + _
                             "NomFol_13 = " + PreparaStr(txtFol(13).Text) + " ," + _
                             "NomFol_14 = " + PreparaStr(txtFol(14).Text) + " ," + _
                             "NomFol_15 = " + PreparaStr(txtFol(15).Text) + " ," + _
                             "NomFol_16 = " + PreparaStr(txtFol(16).Text) + " ," + _
                             "NomFol_17 = " + PreparaStr(txtFol(17).Text) + " ," + _
                             "NomFol_18 = " + PreparaStr(txtFol(18).Text) + " ," + _
                             "NomFol_19 = " + PreparaStr(txtFol(19).Text) + " ," + _
                             "NomFol_20 = " + PreparaStr(txtFol(20).Text) + " ," + _
                             "NomFol_21 = " + PreparaStr(txtFol(21).Text) + " ," + _
                             "NomFol_22 = " + PreparaStr(txtFol(22).Text) + " ," + _
                             "NomFol_23 = " + PreparaStr(txtFol(23).Text) + " ," + _
                             "NomFol_24 = " + PreparaStr(txtFol(24).Text) + " ," + _
                             "NomFol_25 = " + PreparaStr(txtFol(25).Text) + " " + _
                             "WHERE NomFol_Cve = " + PreparaStr(strClave)

                ' The statement that takes effect is the one run by Actualiza_datos through
                ' strDatos.
                dapNom.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDNom)
                strDatos = strPrm
                Actualiza_datos()
                ' Audible confirmation that the update ran without an exception.
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Rethrowing stops the toolbar handler before the security log and Me.Close.
                Throw
            End Try
        Finally
            dapNom.Dispose()


        End Try
    End Sub
    ''' <summary>
    ''' Turns a box value into a SQL literal. A blank or all-space value becomes the bare word NULL.
    ''' Otherwise single quotes are doubled, the value is trimmed and wrapped in quotes, so " O'Neil
    ''' " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            PreparaStr = "NULL"
        Else
            strValor = strValor.Replace("'", "''")
            PreparaStr = "'" + strValor.Trim() + "'"
        End If
    End Function
    ''' <summary>
    ''' Maps each designer text box to the array slot with the same number, so the reading and
    ''' saving loops can address them by index.
    ''' </summary>
    Private Sub Carga_TextBox()
        txtFol(1) = txtFol01
        txtFol(2) = txtFol02
        txtFol(3) = txtFol03
        txtFol(4) = txtFol04
        txtFol(5) = txtFol05
        txtFol(6) = txtFol06
        txtFol(7) = txtFol07
        txtFol(8) = txtFol08
        txtFol(9) = txtFol09
        txtFol(10) = txtFol10
        txtFol(11) = txtFol11
        txtFol(12) = txtFol12
        txtFol(13) = txtFol13
        txtFol(14) = txtFol14
        txtFol(15) = txtFol15
        txtFol(16) = txtFol16
        txtFol(17) = txtFol17
        txtFol(18) = txtFol18
        txtFol(19) = txtFol19
        txtFol(20) = txtFol20
        txtFol(21) = txtFol21
        txtFol(22) = txtFol22
        txtFol(23) = txtFol23
        txtFol(24) = txtFol24
        txtFol(25) = txtFol25
    End Sub
End Class
