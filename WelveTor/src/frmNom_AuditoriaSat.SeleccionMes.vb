Option Strict Off
Option Explicit On

Partial Public Class frmNom_AuditoriaSat

    ' El mes elegido fija el periodo a auditar: del día 1 al último día del mes, en el año de operación.
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If cmbMes.SelectedIndex < 0 Then Exit Sub
        Dim intAno As Integer = If(IsNumeric(modAno), CInt(Val(modAno)), Now.Year)
        datFec1 = DateSerial(intAno, cmbMes.SelectedIndex + 1, 1)
        datFec2 = datFec1.AddMonths(1).AddDays(-1)
        Asignar_Fechas()
    End Sub

End Class
