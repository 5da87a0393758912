Partial Public Class frmNom_Fin

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    'Se muestra en cada salida (puede mostrarse más de una vez) y se cierra sola
    Private Sub frmNom_Fin_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            lblEmp.Text = modNombreEmpresa
            tmrCierre.Start()
        Else
            tmrCierre.Stop()
        End If
    End Sub

    Private Sub tmrCierre_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCierre.Tick
        tmrCierre.Stop()
        Me.Close()
    End Sub
End Class
