Partial Public Class frmNom_Informacion2

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private Sub frmNom_Informacion2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The help text on loan payments is rebuilt on every load. Line breaks come from vbCrLf,
        ' with doubled breaks between groups.
        txtInf.Text = "Pago del préstamo." & vbCrLf & vbCrLf & _
            "Es el importe que se descuenta al empleado en cada nómina hasta liquidar el saldo (cargos menos abonos)." & vbCrLf & _
            "El folio del préstamo se asigna con la serie del concepto de deducción." & vbCrLf & vbCrLf & _
            "Concepto de crédito Infonavit: el pago se captura con seis decimales, según el tipo de descuento indicado en el aviso de retención." & vbCrLf & _
            "Concepto 03: la casilla junto al pago lo marca como pago fijo." & vbCrLf & vbCrLf & _
            "Un préstamo con descuentos de nómina no se puede dar de baja."
        ' Start and length of 0 keep the text unselected and scrolled to its beginning.
        txtInf.SelectionStart = 0
        txtInf.SelectionLength = 0
        ' Focus goes to the button, so Enter closes the window rather than editing the text.
        btnAceptar.Focus()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub
End Class
