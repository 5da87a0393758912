Partial Class frmNom_ConsultarSubEmp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control is declared WithEvents, so any method whose Handles clause names one of these
    ''' fields is attached when the field is assigned and moves to the new control if the field is
    ''' replaced.
    ''' </summary>
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtEmp As System.Windows.Forms.TextBox
    Friend WithEvents lblSubTit As System.Windows.Forms.Label
    Friend WithEvents lblEmp As System.Windows.Forms.Label
    Friend WithEvents lblEmpTit As System.Windows.Forms.Label
    Friend WithEvents lblNom As System.Windows.Forms.Label
    Friend WithEvents lblNomTit As System.Windows.Forms.Label
    Friend WithEvents txtFij As System.Windows.Forms.TextBox
    Friend WithEvents lblFijTit As System.Windows.Forms.Label
    ''' <summary>
    ''' These fields only declare controls; each stays Nothing until it is assigned, so using its
    ''' members before then throws NullReferenceException.
    ''' </summary>
    Friend WithEvents txtSub As System.Windows.Forms.TextBox
    Friend WithEvents lblReg As System.Windows.Forms.Label
End Class
