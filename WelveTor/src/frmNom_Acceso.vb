Imports System.Data.SqlClient

Partial Public Class frmNom_Acceso

    ''' <summary>
    ''' Only builds the designer controls; the login state is reset later, on Load.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#Region " Declaraciones "
    ''' <summary>
    ''' These are replaced on each Valida_Usuario call and released in its Finally block. darUsu
    ''' stays Nothing until a query has run, which that block checks before closing it.
    ''' </summary>
    Private cnnBDSeg As New SqlConnection
    Private cmdUsu As New SqlCommand
    Private darUsu As SqlDataReader
    Private strUsu As String
#End Region

    'Todo camino de salida deja modPassword en "True"/"False" y los nombres en "" (nunca Nothing)
    Private Sub frmNom_Acceso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar_Acceso()
        lblEmp.Text = modClaveLicencia & "  " & modNombreEmpresa
        txtUsu.Focus()
    End Sub

    ''' <summary>
    ''' Clears every login global, so a cancelled or failed attempt never keeps a key or name from
    ''' an earlier login.
    ''' </summary>
    Private Sub Inicializar_Acceso()
        modPassword = "False"
        modClaveUsuario = ""
        modClaveUsuarioAcceso = ""
        modNombreUsuarioAcceso = ""
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' A blank user key is refused before any database work.
        If txtUsu.Text.Trim = "" Then
            Beep()
            txtUsu.Focus()
            Exit Sub
        End If
        ' Success closes the form with modPassword set to "True". On failure only the password box
        ' is cleared, so the typed user key stays for another try.
        If Valida_Usuario() Then
            Me.Close()
            Exit Sub
        End If
        txtPsw.Text = ""
        txtPsw.Focus()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Inicializar_Acceso()
        Me.Close()
    End Sub

    'Busca al usuario en BDSeg y compara la contraseña tal como está guardada
    Private Function Valida_Usuario() As Boolean
        Dim strNom As String = ""
        Dim strPsw As String = ""
        Dim strSta As String = ""
        Dim bolExiste As Boolean = False
        ' Reset first, so a database error or a refused login returns with the globals cleared.
        Inicializar_Acceso()
        Try
            cnnBDSeg = New SqlConnection(modstrCnnBDSEG)
            cnnBDSeg.Open()
            strUsu = "SELECT SegUsuarios_Nombre, SegUsuarios_Password, SegUsuarios_Status FROM SegUsuarios WHERE SegUsuarios_Clave = @Cve"
            cmdUsu = New SqlCommand(strUsu, cnnBDSeg)
            cmdUsu.Parameters.AddWithValue("@Cve", txtUsu.Text.Trim)
            darUsu = cmdUsu.ExecuteReader()
            ' Only the first matching row is read. A NULL column leaves its local as an empty
            ' string.
            If darUsu.Read() Then
                bolExiste = True
                If Not darUsu.IsDBNull(0) Then strNom = darUsu.GetString(0).Trim
                If Not darUsu.IsDBNull(1) Then strPsw = darUsu.GetString(1).Trim
                If Not darUsu.IsDBNull(2) Then strSta = darUsu.GetString(2).Trim
            End If
        Catch ex As Exception
            ' A connection or query error shows its message and counts as a failed login.
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        Finally
            If Not darUsu Is Nothing Then darUsu.Close()
            cmdUsu.Dispose()
            cnnBDSeg.Close()
            cnnBDSeg.Dispose()
        End Try

        ' An unknown key and a wrong password get the same message; both sides are trimmed before
        ' comparing.
        If Not bolExiste OrElse strPsw <> txtPsw.Text.Trim Then
            Beep()
            MessageBox.Show("Usuario o contraseña incorrectos.", "Acceso no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' Only status "0" blocks access. Any other value, including an empty status from a NULL
        ' column, lets the user in.
        If strSta = "0" Then
            Beep()
            MessageBox.Show("El usuario no está activo.", "Acceso no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' The typed key, trimmed, goes into both user-key globals.
        modClaveUsuario = txtUsu.Text.Trim
        modClaveUsuarioAcceso = txtUsu.Text.Trim
        modNombreUsuarioAcceso = strNom
        modPassword = "True"
        Return True
    End Function
End Class
