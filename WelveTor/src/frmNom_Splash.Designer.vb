Partial Public Class frmNom_Splash
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTit As System.Windows.Forms.Label
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents lblEmp As System.Windows.Forms.Label
    Friend WithEvents tmrCierre As System.Windows.Forms.Timer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblTit = New System.Windows.Forms.Label
        Me.lblVer = New System.Windows.Forms.Label
        Me.lblEmp = New System.Windows.Forms.Label
        Me.tmrCierre = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblTit
        '
        Me.lblTit.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTit.ForeColor = System.Drawing.Color.Blue
        Me.lblTit.Location = New System.Drawing.Point(8, 24)
        Me.lblTit.Name = "lblTit"
        Me.lblTit.Size = New System.Drawing.Size(384, 48)
        Me.lblTit.TabIndex = 0
        Me.lblTit.Text = "Sistema de Nómina"
        Me.lblTit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVer
        '
        Me.lblVer.Location = New System.Drawing.Point(8, 88)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(384, 20)
        Me.lblVer.TabIndex = 1
        Me.lblVer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEmp
        '
        Me.lblEmp.Location = New System.Drawing.Point(8, 116)
        Me.lblEmp.Name = "lblEmp"
        Me.lblEmp.Size = New System.Drawing.Size(384, 20)
        Me.lblEmp.TabIndex = 2
        Me.lblEmp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrCierre
        '
        Me.tmrCierre.Interval = 2000
        '
        'frmNom_Splash
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(400, 160)
        Me.Controls.Add(Me.lblTit)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.lblEmp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmNom_Splash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina"
        Me.ResumeLayout(False)

    End Sub

End Class
