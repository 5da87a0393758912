Partial Public Class frmNom_ManEnviando

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    'Ventana de espera no modal: exhibe el mensaje y se pinta antes de que el llamador siga trabajando
    Public Overloads Sub Show(ByVal strMsg As String)
        lblMsg.Text = strMsg
        MyBase.Show()
        Me.Refresh()
    End Sub
End Class
