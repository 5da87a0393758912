Partial Public Class frmNom_Informacion

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private Sub frmNom_Informacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The help text is rebuilt on every load. Each line describes one field of the concept
        ' capture form.
        txtInf.Text = "Alta de conceptos de ingresos y deducciones." & vbCrLf & vbCrLf & _
            "Tabla: elija Percepciones o Deducciones; la clave del concepto es de dos dígitos." & vbCrLf & _
            "Unidad: días, horas o unidad. Habilitar: cantidad, unitario o ambos al capturar la pre-nómina." & vbCrLf & _
            "Sueldo: el cálculo toma el sueldo diario o el integrado. Factor: multiplica el sueldo del empleado." & vbCrLf & _
            "Tipo (deducciones): valor, préstamo o ahorro; préstamo y ahorro usan la serie de folio indicada en Folio." & vbCrLf & _
            "Ptu: si el concepto cuenta para el reparto de utilidades por días, por ingreso o ambos. IngVar: si es ingreso variable." & vbCrLf & _
            "Sat: clave del concepto en el catálogo del SAT (clic derecho para consultar)." & vbCrLf & vbCrLf & _
            "Barra: Grabar tabla, Cancelar, Imprimir, Crear conceptos predefinidos y Borrar conceptos."
        ' Setting start and length to 0 leaves nothing highlighted and the caret at the top, so
        ' the box opens at the first line instead of with the whole text selected.
        txtInf.SelectionStart = 0
        txtInf.SelectionLength = 0
        ' Focus goes to the button, so Enter closes the window rather than editing the text.
        btnAceptar.Focus()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' This is the only exit the form's own code provides.
        Me.Close()
    End Sub
End Class
