Imports System.Data.SqlClient

Partial Public Class frmNom_AnoOperacion

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#Region " Declaraciones "
    Private intMaxAnos As Integer = 10
#End Region

    'Lista el año del vector SegAnos y los años anteriores cuya base de datos de nómina existe
    Private Sub frmNom_AnoOperacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intAno, intI As Integer
        Dim strAno As String

        lblEmp.Text = modClaveLicencia & "  " & modNombreEmpresa
        strAno = Mid(modVectorAnos & "", 4 * (Val(modSistema) - 1) + 1, 4)
        If Not IsNumeric(strAno) Then strAno = modAno & ""
        intAno = CInt(Val(strAno))
        If intAno <= 0 Then intAno = Today.Year
        Cursor.Current = Cursors.WaitCursor
        cmbAno.Items.Clear()
        cmbAno.Items.Add(Format(intAno, "0000"))
        'El cierre anual crea los años en secuencia: se busca hacia atrás hasta el primero que no existe
        For intI = intAno - 1 To intAno - intMaxAnos + 1 Step -1
            If Not Existe_BDNom(Format(intI, "0000")) Then Exit For
            cmbAno.Items.Add(Format(intI, "0000"))
        Next
        If modAno <> "" AndAlso Not cmbAno.Items.Contains(modAno) Then cmbAno.Items.Add(modAno)
        If cmbAno.Items.Contains(modAno) Then
            cmbAno.SelectedItem = modAno
        ElseIf cmbAno.Items.Count > 0 Then
            cmbAno.SelectedIndex = 0
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Function Existe_BDNom(ByVal strAno As String) As Boolean
        Dim cnnBDNom As New SqlConnection("Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & "BDNom_" & modClaveLicencia & "_" & strAno & ";POOLING=FALSE;Connect Timeout=5")
        Try
            cnnBDNom.Open()
            Return True
        Catch ex As Exception
            Return False
        Finally
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Function

    'El llamador arma las cadenas de conexión con modstrBDNom y modstrBDCnt al regresar
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        If cmbAno.SelectedIndex = -1 Then
            Beep()
            cmbAno.Focus()
            Exit Sub
        End If
        modAno = cmbAno.SelectedItem.ToString
        modstrBDNom = "BDNom_" & modClaveLicencia & "_" & modAno
        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub
End Class
