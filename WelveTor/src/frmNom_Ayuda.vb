Partial Public Class frmNom_Ayuda

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private Sub frmNom_Ayuda_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Describes what values 0 and 1 of the mass-payment format setting do and where the file
        ' is created.
        txtInf.Text = "Formato para pagos masivos." & vbCrLf & vbCrLf & _
            "0 = Sin pagos masivos: el archivo de transferencia se crea con el formato de depósitos del banco elegido" & vbCrLf & _
            "    (Banamex banca corporativa, Banamex regional, Nacional de México o Banorte)." & vbCrLf & _
            "1 = Con pagos masivos: dispersión de pagos masivos (sólo Banamex)." & vbCrLf & vbCrLf & _
            "El archivo se crea en Mantenimiento, Pagos Masivos BancaNet."
        ' Setting the selection start and length to zero leaves the text unhighlighted with the
        ' caret at the top.
        txtInf.SelectionStart = 0
        txtInf.SelectionLength = 0
        ' Focus goes to the button so the text box is not active when the help opens.
        btnAceptar.Focus()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub
End Class
