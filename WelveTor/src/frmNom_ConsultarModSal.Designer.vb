Partial Class frmNom_ConsultarModSal
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents cmnuPue As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConPue As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCla As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCla As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDep As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConDep As System.Windows.Forms.MenuItem
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmnuGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConGpo As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PortalImss As System.Windows.Forms.ToolBarButton
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents SuelInt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents fraBim As System.Windows.Forms.GroupBox
    Friend WithEvents cmbBim As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dtpFecMod As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtArch As System.Windows.Forms.TextBox
    Friend WithEvents grdAbm As System.Windows.Forms.DataGrid
    Friend WithEvents Num As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ims1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ims2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TipTra As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TipSal As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Jor As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PortImss As System.Windows.Forms.ToolBarButton
    Friend WithEvents Exhibir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Generar As System.Windows.Forms.ToolBarButton
    Friend WithEvents fraMov As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtArch2 As System.Windows.Forms.TextBox
    Friend WithEvents cmbCauBaj As System.Windows.Forms.ComboBox
    Friend WithEvents lblCauBaj As System.Windows.Forms.Label
    Friend WithEvents fraCauBaj As System.Windows.Forms.GroupBox
    Friend WithEvents CauBaj As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkModCauBaj As System.Windows.Forms.CheckBox
    Friend WithEvents lblReg As System.Windows.Forms.Label

#End Region

End Class
