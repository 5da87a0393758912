Partial Class frmNom_ConsultarAbm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents, so methods of this class can handle its events through Handles clauses;
    ''' every field below is declared the same way, with Friend access open to code in the same
    ''' assembly.
    ''' </summary>
    Friend WithEvents mnuConGpo As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Generar As System.Windows.Forms.ToolBarButton
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' These two DateTimePicker fields sit side by side, and nothing in these declarations enforces
    ''' any order between their values.
    ''' </summary>
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid columns use the unqualified DataGridTextBoxColumnNoActiveCell type, and each is a
    ''' field so code in the class can reach a specific column directly.
    ''' </summary>
    Friend WithEvents SueDia As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SuelInt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents chkRes As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents fraNom As System.Windows.Forms.GroupBox
    Friend WithEvents fraFil As System.Windows.Forms.GroupBox
    Friend WithEvents fraRes As System.Windows.Forms.GroupBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents staN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pue As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecMov As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecReg As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbSta As System.Windows.Forms.ComboBox
End Class
