Partial Public Class frmNom_MaxImg

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()
    End Sub

    Private Sub frmNom_MaxImg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The title shows modstrImagen; if assigning the image fails, the box is left empty.
        Me.Text = "Sistema Entradas y Salidas - " & modstrImagen
        Try
            picImg.Image = modImagen
        Catch ex As Exception
            picImg.Image = Nothing
        End Try
    End Sub
End Class
