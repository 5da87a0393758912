Partial Public Class frmNom_ManInformacion

    ''' <summary>
    ''' InitializeComponent creates txtInf and btnAceptar, which the Load handler then uses.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private Sub frmNom_ManInformacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The message is fixed in code and only describes the year-end close; this form runs none
        ' of those steps itself.
        txtInf.Text = "Cierre anual." & vbCrLf & vbCrLf & _
            "Crea la base de datos del año siguiente a partir de la del año actual:" & vbCrLf & _
            "1. Calcula el ISPT a favor de los empleados." & vbCrLf & _
            "2. Verifica que no haya otros usuarios conectados a la base de datos." & vbCrLf & _
            "3. Copia la base de datos al nuevo año y la registra en el servidor." & vbCrLf & _
            "4. Actualiza el año de operación, borra las entradas y salidas y la bitácora de seguridad del nuevo año." & vbCrLf & vbCrLf & _
            "Sólo se permite en conexión Local o Red. Haga un respaldo antes de iniciar." & vbCrLf & _
            "Al terminar, el sistema se cierra; vuelva a entrar para trabajar en el nuevo año."
        ' A start of 0 with length 0 leaves no text highlighted when the form opens.
        txtInf.SelectionStart = 0
        txtInf.SelectionLength = 0
        btnAceptar.Focus()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Closing is the button's only action, and nothing on the form is read or saved.
        Me.Close()
    End Sub
End Class
