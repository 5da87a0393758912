Partial Class frmNom_AltaConceptos
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbFol As System.Windows.Forms.ComboBox
    Friend WithEvents Folio As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbMod As System.Windows.Forms.ComboBox
    Friend WithEvents Status As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmbPtu As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Ptu As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmbIngVar As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblOpc As System.Windows.Forms.Label
    Friend WithEvents nudEspOpc As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtEspPor As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbEspSue As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtEspFij As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Opcion As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TipoSueldo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Porcentaje As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CantFija As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblCveSat As System.Windows.Forms.Label
    Friend WithEvents txtCveSat As System.Windows.Forms.TextBox
    Friend WithEvents CveSat As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmsConCon As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarConceptosSATToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IngVar As WelveTor.DataGridTextBoxColumnNoActiveCell
End Class
