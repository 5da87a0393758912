' Menu handlers open dialogs for positions, groups and cities, and two routines check whether an
' employee key exists in one of two databases. Each lookup handler runs after its modal dialog
' closes, then reads a module-level key such as modClavePue. An empty key keeps focus on the
' field; otherwise the key goes into the field and focus advances. The existence checks share the
' fields strEmp, cmdEmp, dapEmp and darEmp and report through bolExisteEmp, so callers read that
' flag right after the call.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Math
Imports ControlTextBoxEntero
Partial Public Class frmNom_AltaEmpleados
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

    'Botones MENU
#End Region

    Private Sub mnuConPue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        Dim frm As frmNom_ConsultarPuestos
        frm = New frmNom_ConsultarPuestos
        frm.ShowDialog()
        ' ShowDialog blocks, so this test sees the key as it stands once the lookup form closes; a
        ' non-empty key fills txtPue and moves focus to txtGpo.
        If modClavePue = "" Then
            txtPue.Focus()
        Else
            txtPue.Text = modClavePue
            txtGpo.Focus()
        End If
    End Sub
    Private Sub mnuAltPue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltPue.Click
        Dim frm As frmNom_AltaPuestos
        frm = New frmNom_AltaPuestos
        frm.ShowDialog()
        ' No key is read back after creating a position; focus returns to txtPue so the user can
        ' enter or look up the new key.
        txtPue.Focus()
    End Sub
    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Dim frm As frmNom_ConsultarGrupos
        frm = New frmNom_ConsultarGrupos
        frm.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            dtpFecNac.Focus()
        End If
    End Sub
    Private Sub mnuAltGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltGpo.Click
        Dim frm As frmNom_AltaGrupos
        frm = New frmNom_AltaGrupos
        frm.ShowDialog()
        txtGpo.Focus()
    End Sub
    Private Sub mnuConCiu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCiu.Click
        Dim frm As frmNom_ConsultarCiudades
        frm = New frmNom_ConsultarCiudades
        frm.ShowDialog()

        ' modClaveCiudad serves both city lookups: this one fills txtCiu and moves to txtCp, while
        ' mnuConCiuNac sends the same key to txtCiuNac and moves to txtCta.
        If modClaveCiudad = "" Then
            txtCiu.Focus()
        Else
            txtCiu.Text = modClaveCiudad
            txtCp.Focus()
        End If
    End Sub
    Private Sub mnuAltCiu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCiu.Click
        Dim frm As frmNom_AltaCiudades
        frm = New frmNom_AltaCiudades
        frm.ShowDialog()
        txtCiu.Focus()
    End Sub
    Private Sub mnuConCiuNac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCiuNac.Click
        Dim frm As frmNom_ConsultarCiudades
        frm = New frmNom_ConsultarCiudades
        frm.ShowDialog()

        If modClaveCiudad = "" Then
            txtCiuNac.Focus()
        Else
            txtCiuNac.Text = modClaveCiudad
            txtCta.Focus()
        End If
    End Sub
    Private Sub mnuAltCiuNac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCiuNac.Click
        Dim frm As frmNom_AltaCiudades
        frm = New frmNom_AltaCiudades
        frm.ShowDialog()
        txtCiuNac.Focus()
    End Sub
#Region "Funciones"

    ''' <summary>
    ''' Sets bolExisteEmp to True when NomEmp has at least one row whose NomEmp_Cve equals strClave,
    ''' using cnnBDNomEmp, which must already be open for ExecuteReader to run.
    ''' </summary>
    Private Sub Existe_Emp()
        Try
            ' Reset first so a failed query leaves the flag False rather than a value from an
            ' earlier call.
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            ' A Nothing strClave is passed as an empty string.
            cmdEmp.Parameters.AddWithValue("@Cve", If(strClave, ""))
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand.Parameters.AddWithValue("@Cve", If(strClave, ""))
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows = True Then
                bolExisteEmp = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            ' Closing the reader frees the connection for its next command; the check covers the
            ' case where darEmp was never assigned.
            If darEmp IsNot Nothing Then darEmp.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same check as Existe_Emp, but against cnnBDNomEmp2, sharing the same fields and flag.
    ''' </summary>
    Private Sub Existe_Emp2()
        Try
            bolExisteEmp = False
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp2)
            cmdEmp.Parameters.AddWithValue("@Cve", If(strClave, ""))
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp2)
            dapEmp.SelectCommand.Parameters.AddWithValue("@Cve", If(strClave, ""))
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows = True Then
                bolExisteEmp = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            If darEmp IsNot Nothing Then darEmp.Close()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Runs Exhibe_Imagen on every selection change of cmbEmpImg, including changes made from code.
    ''' </summary>
    Private Sub cmbEmpImg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmpImg.SelectedIndexChanged
        Exhibe_Imagen()
    End Sub


End Class
