' Lets the user pick the operating month, loads the current one from the NomPrm row whose key is
' strClave, and saves it back. Loading fills strMes first, then reads the stored month into
' nupMes, whose ValueChanged handler checks it and refreshes the labels. Saving updates the table
' through Actualiza_datos, then sets the module-level modMesOpe, modNomMes and modDia, records the
' change with Registra_seguridad and closes the form. Those module-level values, along with modAno
' and the connection string, are shared with the rest of the program.
Option Strict Off
Option Explicit On 
Partial Public Class frmNom_ManPeriodo

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#Region " Declaraciones "
    Dim claExhibeLogo As New claseExhibeLogo 'Para mostrar el logotipo
    Private cnnBDNom As New SqlClient.SqlConnection
    Private dapNom As New SqlClient.SqlDataAdapter
    Private darNom As SqlClient.SqlDataReader
    Private cmdNom As New SqlClient.SqlCommand
    ''' <summary>
    ''' Holds the SQL text of the last statement built, either the SELECT or the UPDATE.
    ''' </summary>
    Private strPrm As String

    ''' <summary>
    ''' strDatos and prmDatos carry a statement and its parameters into Actualiza_datos, which
    ''' empties prmDatos after attaching it.
    ''' </summary>
    Private cmdDatos As New SqlClient.SqlCommand
    Private darDatos As SqlClient.SqlDataReader
    Private strDatos As String
    Private prmDatos As SqlClient.SqlParameter()

    ''' <summary>
    ''' Only indexes 1 to 12 are filled, so a month number indexes the array directly; index 0 stays
    ''' empty.
    ''' </summary>
    Private strMes(12) As String
    ''' <summary>
    ''' Key of the single NomPrm row that both the read and the update target.
    ''' </summary>
    Private strClave As String = "0001"
    ''' <summary>
    ''' Set to True only when a row was read and its month shown without error.
    ''' </summary>
    Private bolExisteRegistro As Boolean

#End Region

    ''' <summary>
    ''' Cargar_meses must run before Leer_Parametros, because setting nupMes.Value there raises
    ''' ValueChanged, which looks up strMes.
    ''' </summary>
    Private Sub frmNom_ManPeriodo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        Cargar_meses()
        Leer_Parametros()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Only the button at index 2 acts; clicks on the other buttons fall through.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Grabar
                ' If Grabar_parametros fails, it has already shown the error and rethrown it, so
                ' the remaining steps are skipped, the form stays open and the empty Catch
                ' swallows the exception.
                Try
                    Grabar_parametros()
                    ' Nombre_Mes and Calcular_UltDia read modMesOpe, so they must follow
                    ' Grabar_parametros, which sets it to the saved two-digit month.
                    Nombre_Mes()
                    Calcular_UltDia()
                    strTipo = "M"
                    strActividad = "Modificación: a período " & modMesOpe
                    Registra_seguridad()
                    Me.Close()
                Catch erError As Exception

                End Try

        End Select
    End Sub

    Private Sub nupMes_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupMes.ValueChanged
        ' Future months are blocked only when modAno is the current year. If the month is 5 and
        ' the user steps to 6, the value is reset to 5, ValueChanged fires again and this time
        ' passes.
        If modAno = Today.Year Then
            If nupMes.Value > Today.Month Then
                Beep()
                MessageBox.Show("No permite meses futuros", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                nupMes.Value = nupMes.Value - 1
                Exit Sub
            End If
        End If

        ' The labels are refreshed only for a month that was accepted.
        lblNum.Text = nupMes.Value.ToString
        lblMes.Text = strMes(CInt(nupMes.Value))
    End Sub

    Private Sub Cargar_meses()
        strMes(1) = "Enero"
        strMes(2) = "Febrero"
        strMes(3) = "Marzo"
        strMes(4) = "Abril"
        strMes(5) = "Mayo"
        strMes(6) = "Junio"
        strMes(7) = "Julio"
        strMes(8) = "Agosto"
        strMes(9) = "Septiembre"
        strMes(10) = "Octubre"
        strMes(11) = "Noviembre"
        strMes(12) = "Diciembre"
    End Sub

    ''' <summary>
    ''' A month outside 1 to 12 leaves modDia unchanged. For February, 2024 gives 124 Mod 4 = 0, so
    ''' 29 days, and 2023 gives 28.
    ''' </summary>
    Private Sub Calcular_UltDia()
        Select Case Val(modMesOpe) 'Selecciona el mes 
            Case 1, 3, 5, 7, 8, 10, 12
                modDia = 31
            Case 4, 6, 9, 11
                modDia = 30
            Case 2
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    modDia = 29
                Else
                    modDia = 28
                End If
        End Select
    End Sub

    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False
            cnnBDNom.ConnectionString = modstrcnnBDNom 'Cadena de conexión
            cnnBDNom.Open()
            strPrm = "SELECT * FROM NomPrm WHERE NomPrm_Cve = @Cve"
            cmdNom = New SqlClient.SqlCommand(strPrm, cnnBDNom)
            cmdNom.Parameters.AddWithValue("@Cve", strClave.Trim)
            dapNom.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDNom)
            dapNom.SelectCommand.Parameters.AddWithValue("@Cve", strClave.Trim)

            ' The reader, not dapNom, supplies the values, and only the first row is used.
            darNom = cmdNom.ExecuteReader()
            If darNom.HasRows Then
                If darNom.Read() Then
                    Try
                        ' The month is the row's second column. A value that is not a string lands
                        ' in the Catch, which falls back to "01".
                        modMesOpe = darNom.GetString(1)
                        ' Left-pads the month to two digits, so "3" becomes "03".
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
                        nupMes.Value = Val(modMesOpe)
                        lblNum.Text = nupMes.Value.ToString
                        lblMes.Text = strMes(CInt(nupMes.Value))
                        bolExisteRegistro = True
                    Catch ex As Exception
                        modMesOpe = "01"
                    End Try
                    ' Padding is repeated so the fallback path also leaves a two-digit modMesOpe
                    ' and sets nupMes.
                    modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
                    nupMes.Value = Val(modMesOpe)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK,
                  MessageBoxIcon.Stop)
        Finally
            ' Runs even when opening or reading fails, so the reader and connection are always
            ' released.
            cmdNom.Dispose()
            dapNom.Dispose()
            If Not darNom Is Nothing Then darNom.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same Spanish names as strMes. A month outside 1 to 12 leaves modNomMes as it was.
    ''' </summary>
    Private Sub Nombre_Mes()
        Select Case Val(modMesOpe) 'Selecciona el mes 
            Case 1
                modNomMes = "Enero"
            Case 2
                modNomMes = "Febrero"
            Case 3
                modNomMes = "Marzo"
            Case 4
                modNomMes = "Abril"
            Case 5
                modNomMes = "Mayo"
            Case 6
                modNomMes = "Junio"
            Case 7
                modNomMes = "Julio"
            Case 8
                modNomMes = "Agosto"
            Case 9
                modNomMes = "Septiembre"
            Case 10
                modNomMes = "Octubre"
            Case 11
                modNomMes = "Noviembre"
            Case 12
                modNomMes = "Diciembre"
        End Select
    End Sub
    'Actualiza la BD de acuerdo la instrucción strDatos
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom 'Cadena de conexión
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            If Not prmDatos Is Nothing Then
                cmdDatos.Parameters.AddRange(prmDatos)
                ' Clearing prmDatos keeps a later call without parameters from reattaching this
                ' array, since a SqlParameter can belong to only one command's collection.
                prmDatos = Nothing
            End If
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' The error is rethrown; Grabar_parametros shows it, so the caller does not carry on
            ' as if the update ran.
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    'Reemplaza en la tabla de Parámetros el mes de operación
    Private Sub Grabar_parametros()
        Try
            strPrm = "UPDATE NomPrm SET NomPrm_Per = @Per WHERE NomPrm_Cve = @Cve"
            dapNom.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDNom)
            strDatos = strPrm
            ' @Per is sent without padding, so month 3 is stored as "3"; the read path pads it
            ' back when loading.
            prmDatos = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Per", CStr(nupMes.Value).Trim), New SqlClient.SqlParameter("@Cve", strClave.Trim)}
            Actualiza_datos()
            ' Format with "00" already yields "03", so the padding on the next line changes
            ' nothing here.
            modMesOpe = Format(nupMes.Value, "00")
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
            Beep()
        Catch ex As Exception
            ' The message is shown here, and rethrowing stops the save handler before it closes
            ' the form.
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Throw
        Finally
            dapNom.Dispose()
        End Try

    End Sub

    'Prepara cadena para ser insertada en BD
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace input returns the unquoted word NULL. Otherwise quotes are doubled
        ' and the trimmed value is wrapped, so O'Neil becomes 'O''Neil'.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''") 'Prepara strValor 
            Return "'" & strValor.Trim & "'"
        End If
    End Function

End Class
