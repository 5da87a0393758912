Partial Public Class frmNom_Splash

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' On load, fills the version label from the product version and modVersionSoftware and the
    ''' company label from modClaveLicencia and modNombreEmpresa, then starts the close timer.
    ''' </summary>
    Private Sub frmNom_Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVer.Text = "Versión " & Application.ProductVersion & "  (" & modVersionSoftware & ")"
        lblEmp.Text = modClaveLicencia & "  " & modNombreEmpresa
        tmrCierre.Start()
    End Sub

    'Se cierra sola al terminar el intervalo
    Private Sub tmrCierre_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCierre.Tick
        ' Stopping first means no further Tick arrives during Close.
        tmrCierre.Stop()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clicking the form or the title label closes the splash before the interval ends.
    ''' </summary>
    Private Sub frmNom_Splash_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click, lblTit.Click
        tmrCierre.Stop()
        Me.Close()
    End Sub
End Class
