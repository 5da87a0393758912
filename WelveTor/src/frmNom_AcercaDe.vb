Partial Public Class frmNom_AcercaDe

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    'Se llena cada vez que se muestra: el menú y la barra de herramientas usan la misma instancia
    Private Sub frmNom_AcercaDe_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        lblVer.Text = "Versión " & Application.ProductVersion & "  (" & modVersionSoftware & ")"
        lblInf.Text = "Licencia: " & modClaveLicencia & vbCrLf & _
                      "Empresa: " & modNombreEmpresa & vbCrLf & _
                      "Usuario: " & modClaveUsuarioAcceso & " " & modNombreUsuarioAcceso & vbCrLf & _
                      "Año de operación: " & modAno & vbCrLf & _
                      "Base de datos: " & modstrBDNom & vbCrLf & _
                      "Servidor: " & modSvrSql
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub
End Class
