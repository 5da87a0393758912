' Holds the lookup and reset routines of the employee entry form. Asignar_CmbBaj and the Leer_*
' lookups each open a form-level SqlConnection with modstrcnnBDNom and run a SELECT * built by
' concatenating PreparaStr-wrapped keys. Each reads only the first row by column position into
' labels or form fields, and closes everything in Finally. The lookups clear their outputs and
' their bolExiste* flag before querying, so callers read the flag afterwards to learn whether the
' key exists. Inicializar_camposTxt puts the form into a blank state, and ActivarInactivar_campos
' switches the same inputs between editable and read-only.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Management

Partial Public Class frmNom_AltaEmpleados
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    'Dap - SqlDataAdapter
    'Dar - SqlDataReader
    'Cmd - SqlCommand

    Private Sub Asignar_CmbBaj()
        ' Reads the first NomAbm row whose NomAbm_Emp matches txtEmp and whose NomAbm_Sta is "1",
        ' and uses its ninth column (ordinal 8) directly as cmbCauBaj's SelectedIndex. If there is
        ' no such row, the combo keeps its current selection.
        Try
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()

            ' The key values go through PreparaStr before they are embedded in the SQL text. Any
            ' other caller building a filter for this table should wrap its values the same way.
            strDep = "SELECT * FROM NomAbm WHERE NomAbm_Emp = " & _
                PreparaStr(txtEmp.Text) & " AND NomAbm_Sta = " & _
                PreparaStr("1")
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader

            If darDep.HasRows = True Then
                If darDep.Read = True Then
                    Try
                        ' Because the query is SELECT *, ordinal 8 depends on the table's column
                        ' order. If the column is NULL, is not an Int32, or is outside the combo's
                        ' item range, the setter or GetInt32 throws, and the selection falls back
                        ' to 0.
                        cmbCauBaj.SelectedIndex = darDep.GetInt32(8)
                    Catch ex As Exception
                        cmbCauBaj.SelectedIndex = 0
                    End Try
                End If
            End If

        Catch Excep As Exception
            ' Errors are shown to the user and swallowed, so the caller continues with whatever
            ' the combo held before.
            MessageBox.Show(Excep.Message)
        Finally

            ' The shared command, adapter, reader and connection fields are released on every
            ' path. This is why each lookup assigns ConnectionString again before calling Open.
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to an empty new-record state. It zeroes the form-level salary values,
    ''' clears the text boxes and labels, sets the combos to their default indexes and the date
    ''' pickers to today, and removes the error marks. The non-zero defaults (cmbRegFis 2, cmbTra 1,
    ''' cmbTipSan 6) require those combos to hold at least that many items, or the setter throws.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        strUniBas = "0"
        decCanBas = 0
        decCanBasPue = 0
        decSueDia = 0
        decSuePue = 0

        chkAplPre.Checked = False
        chkNoSub.Checked = False

        txtEmp.Text = ""
        txtRfc.Text = ""
        txtNom.Text = ""
        txtPat.Text = ""
        txtMat.Text = ""
        txtDom.Text = ""
        txtExt.Text = ""
        txtInt.Text = ""
        txtCol.Text = ""
        txtCiu.Text = ""
        lblCiu.Text = ""
        txtCp.Text = ""
        chkNoPtu.Checked = False
        picEmp.Text = Nothing
        picEmp.Image = Nothing
        cmbEmpImg.Text = Nothing
        cmbEmpImg.SelectedItem = Nothing

        txtTipReg.Text = ""
        lblTipReg.Text = ""
        txtTipCto.Text = ""
        cstrNombreEstado.Text = ""
        cmbRegFis.SelectedIndex = 2
        lblEdo.Text = ""
        lblTipCto.Text = ""

        txtTel.Text = ""
        txtEma.Text = ""
        txtIms.Text = ""
        txtCur.Text = ""

        txtPue.Text = ""
        lblPue.Text = ""
        txtDep.Text = ""
        lblDep.Text = ""
        txtClaCon.Text = ""
        lblClaCon.Text = ""
        txtGpo.Text = ""
        lblGpo.Text = ""

        'Perfil
        dtpFecNac.Value = Today
        lblEdad.Text = ""
        lblAnt.Text = ""
        txtCiuNac.Text = ""
        lblCiuNac.Text = ""
        txtCta.Text = ""
        txtClabe.Text = ""

        cmbTra.SelectedIndex = 1
        cmbPla.SelectedIndex = 0
        cmbTip.SelectedIndex = 0
        cmbTur.SelectedIndex = 0
        cmbEmp.SelectedIndex = 0
        cmbIms.SelectedIndex = 0
        cmbSex.SelectedIndex = 0
        cmbEdoCiv.SelectedIndex = 0

        'Salario
        cmbUniBas.SelectedIndex = 0
        txtCanBas.Text = ""
        cmbBasSue.SelectedIndex = 0
        ' Runs after cmbUniBas, txtCanBas and cmbBasSue are reset, so it works from the cleared
        ' values. txtSuePer and txtSueInt are blanked after it, so anything it writes to them is
        ' discarded.
        Call Proceso_BaseSueldo()
        txtSuePer.Text = ""
        txtSueInt.Text = ""

        dtpFecIng.Value = Today
        dtpFecBaj.Value = Today
        chkBaj.Checked = False
        dtpFecMod.Value = Today

        cmbTipSan.SelectedIndex = 6
        txtCasoEmerg.Text = ""
        txtTelCasoEmerg.Text = ""

        'Datos extra perfil
        txtNomPad.Text = ""
        dtpFenPad.Value = Today
        txtNomMad.Text = ""
        dtpFenMad.Value = Today
        cmbEntFed.SelectedIndex = 0
        txtUmf.Text = ""
        txtComp.Text = ""
        txtCtaBcoDesp.Text = ""
        cmbCauBaj.SelectedIndex = 0

        ' Setting an empty message removes the ErrorProvider icon, so no validation mark from a
        ' previous record remains.
        ErrorProv.SetError(txtEmp, "")
        ErrorProv.SetError(txtRfc, "")
        ErrorProv.SetError(txtNom, "")
        ErrorProv.SetError(txtPat, "")
        ErrorProv.SetError(txtCiu, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtClaCon, "")
        ErrorProv.SetError(txtGpo, "")
        ErrorProv.SetError(txtCiuNac, "")
        ErrorProv.SetError(dtpFecIng, "")
        ErrorProv.SetError(dtpFecBaj, "")
        ErrorProv.SetError(dtpFecMod, "")
        ErrorProv.SetError(txtSueInt, "")
        ErrorProv.SetError(txtClabe, "")

        ErrorProv.SetError(txtNomPad, "")
        ErrorProv.SetError(dtpFenPad, "")
        ErrorProv.SetError(txtNomMad, "")
        ErrorProv.SetError(dtpFenMad, "")
        ErrorProv.SetError(cmbEntFed, "")
        ErrorProv.SetError(txtUmf, "")
        ErrorProv.SetError(txtCtaBcoDesp, "")
        ErrorProv.SetError(txtTipCto, "")
        ErrorProv.SetError(txtTipReg, "")

        ' These values are assigned again at the very end. This overwrites anything that
        ' SelectedIndexChanged or other change handlers set while the controls above were being
        ' reset.
        decSueDia = 0
        decSueInt = 0
        strStaBaj = "0"
        decCanBas = 0

    End Sub

    ''' <summary>
    ''' Passing True makes the inputs editable and False locks them. The display labels other than
    ''' lblCiu are left untouched, so looked-up names stay visible while the form is locked.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtEmp.Enabled = bolValor
        txtRfc.Enabled = bolValor
        chkAplPre.Enabled = bolValor
        chkNoSub.Enabled = bolValor
        txtNom.Enabled = bolValor
        txtPat.Enabled = bolValor
        txtMat.Enabled = bolValor
        txtDom.Enabled = bolValor
        txtExt.Enabled = bolValor
        txtInt.Enabled = bolValor
        txtCol.Enabled = bolValor
        txtCiu.Enabled = bolValor
        lblCiu.Enabled = bolValor

        txtCp.Enabled = bolValor
        chkNoPtu.Enabled = bolValor

        cmbEmpImg.Enabled = bolValor
        txtTipReg.Enabled = bolValor
        txtTipCto.Enabled = bolValor
        cstrNombreEstado.Enabled = bolValor

        cmbRegFis.Enabled = bolValor
        txtTel.Enabled = bolValor
        txtEma.Enabled = bolValor
        txtIms.Enabled = bolValor
        txtCur.Enabled = bolValor

        txtPue.Enabled = bolValor
        txtDep.Enabled = bolValor
        txtClaCon.Enabled = bolValor
        txtGpo.Enabled = bolValor

        'Perfil
        dtpFecNac.Enabled = bolValor
        txtCiuNac.Enabled = bolValor

        txtCta.Enabled = bolValor
        txtClabe.Enabled = bolValor
        cmbTra.Enabled = bolValor
        cmbPla.Enabled = bolValor
        cmbTip.Enabled = bolValor
        cmbTur.Enabled = bolValor
        cmbEmp.Enabled = bolValor
        cmbIms.Enabled = bolValor
        cmbSex.Enabled = bolValor
        cmbEdoCiv.Enabled = bolValor

        'Salario
        cmbUniBas.Enabled = bolValor
        txtCanBas.Enabled = bolValor
        cmbBasSue.Enabled = bolValor
        txtSuePer.Enabled = bolValor
        txtSueInt.Enabled = bolValor

        dtpFecIng.Enabled = bolValor
        dtpFecBaj.Enabled = bolValor
        chkBaj.Enabled = bolValor
        dtpFecMod.Enabled = bolValor
        cmbTipSan.Enabled = bolValor
        txtCasoEmerg.Enabled = bolValor
        txtTelCasoEmerg.Enabled = bolValor

        'Datos extra perfil
        txtNomPad.Enabled = bolValor
        dtpFenPad.Enabled = bolValor
        txtNomMad.Enabled = bolValor
        dtpFenMad.Enabled = bolValor
        cmbEntFed.Enabled = bolValor
        txtUmf.Enabled = bolValor
        txtComp.Enabled = bolValor
        txtCtaBcoDesp.Enabled = bolValor

        ' The toolbar buttons are addressed by position, and only the even indexes 2 to 12 are
        ' toggled. Inserting or removing a button shifts which ones this affects.
        tbaPrincipal.Buttons(2).Enabled = bolValor
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(6).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Clears lblDep and bolExisteDep first, so a missing key or a failed query leaves the label
    ''' empty and the flag False. On a match, it shows the trimmed second column (ordinal 1) of the
    ''' NomDep row.
    ''' </summary>
    Private Sub Leer_Dep()
        lblDep.Text = ""
        bolExisteDep = False
        Try
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()

            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & _
                PreparaStr(txtDep.Text)


            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows = True Then
                If darDep.Read = True Then
                    Try
                        lblDep.Text = darDep.GetString(1).Trim
                    Catch Excep As Exception
                        lblDep.Text = ""
                    End Try
                    ' The flag is set even when the name column could not be read, because the
                    ' row's existence is what matters to callers.
                    bolExisteDep = True
                End If
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Besides the label, it loads decSuePue from ordinal 2, strUniBasPue from ordinal 4 and
    ''' decCanBasPue from ordinal 6. Each is defaulted both before the query and on its own read
    ''' failure. For example, a row with NULL at ordinal 6 makes GetDecimal throw; decCanBasPue
    ''' stays 0 while the other values load and bolExistePue becomes True.
    ''' </summary>
    Private Sub Leer_Pue()
        lblPue.Text = ""
        decSuePue = 0
        strUniBasPue = "0"
        decCanBasPue = 0
        bolExistePue = False
        Try
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()

            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " & _
                PreparaStr(txtPue.Text)

            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows = True Then
                If darPue.Read = True Then
                    Try
                        lblPue.Text = darPue.GetString(1).Trim
                    Catch Excep As Exception
                        lblPue.Text = ""
                    End Try
                    Try
                        decSuePue = darPue.GetDecimal(2)
                    Catch ex As Exception
                        decSuePue = 0
                    End Try
                    Try
                        strUniBasPue = darPue.GetString(4).Trim
                    Catch ex As Exception
                        strUniBasPue = "0"
                    End Try
                    Try
                        decCanBasPue = darPue.GetDecimal(6)
                    Catch ex As Exception
                        decCanBasPue = 0
                    End Try
                    bolExistePue = True
                End If
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message)
        Finally

            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern against NomGpo, keyed by txtGpo. Only the name at ordinal 1 is read
    ''' into lblGpo, and bolExisteGpo is set on a match.
    ''' </summary>
    Private Sub Leer_Gpo()
        lblGpo.Text = ""

        bolExisteGpo = False
        Try
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()

            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = " & _
                PreparaStr(txtGpo.Text)
            cmdGpo = New SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows = True Then
                If darGpo.Read = True Then
                    Try
                        lblGpo.Text = darGpo.GetString(1).Trim
                    Catch Excep As Exception
                        lblGpo.Text = ""
                    End Try

                    bolExisteGpo = True
                End If
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The key comes from the strCveCiu field rather than a text box, so callers must set it before
    ''' calling. The results go only to strNomCiu (ordinal 1) and strNomEdo (ordinal 2), and the
    ''' caller is responsible for copying them to any label.
    ''' </summary>
    Private Sub Leer_Ciudad()
        strNomCiu = ""
        strNomEdo = ""
        bolExisteCiu = False
        Try
            cnnBDNomCiu.ConnectionString = modstrcnnBDNom
            cnnBDNomCiu.Open()

            strCiu = "SELECT * FROM NomCiu WHERE NomCiu_Cve = " & _
                PreparaStr(strCveCiu)
            cmdCiu = New SqlCommand(strCiu, cnnBDNomCiu)
            dapCiu.SelectCommand = New SqlCommand(strCiu, cnnBDNomCiu)
            darCiu = cmdCiu.ExecuteReader
            If darCiu.HasRows = True Then
                If darCiu.Read = True Then
                    Try
                        strNomCiu = darCiu.GetString(1).Trim
                    Catch Excep As Exception
                        strNomCiu = ""
                    End Try
                    Try
                        strNomEdo = darCiu.GetString(2).Trim
                    Catch Excep As Exception
                        strNomEdo = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message)
        Finally
            ' The command and reader are checked for Nothing before release, so reaching Finally
            ' before they are created does not raise a second exception here.
            If cmdCiu IsNot Nothing Then cmdCiu.Dispose()
            dapCiu.Dispose()
            If darCiu IsNot Nothing Then darCiu.Close()
            cnnBDNomCiu.Close()
            cnnBDNomCiu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern against NomCla, keyed by txtClaCon. It writes the trimmed name at
    ''' ordinal 1 into lblClaCon and sets bolExisteClaCon when a row is read.
    ''' </summary>
    Private Sub Leer_ClaCon()
        lblClaCon.Text = ""
        bolExisteClaCon = False
        Try
            cnnBDNomClaCon.ConnectionString = modstrcnnBDNom
            cnnBDNomClaCon.Open()

            strClaCon = "SELECT * FROM NomCla WHERE NomCla_Cve = " & _
                PreparaStr(txtClaCon.Text)


            cmdClaCon = New SqlCommand(strClaCon, cnnBDNomClaCon)
            dapClaCon.SelectCommand = New SqlCommand(strClaCon, cnnBDNomClaCon)
            darClaCon = cmdClaCon.ExecuteReader
            If darClaCon.HasRows = True Then
                If darClaCon.Read = True Then
                    Try
                        lblClaCon.Text = darClaCon.GetString(1).Trim
                    Catch Excep As Exception
                        lblClaCon.Text = ""
                    End Try
                    bolExisteClaCon = True
                End If
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message)
        Finally
            cmdClaCon.Dispose()
            dapClaCon.Dispose()
            darClaCon.Close()
            cnnBDNomClaCon.Close()
            cnnBDNomClaCon.Dispose()
        End Try
    End Sub

End Class
