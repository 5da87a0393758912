' Loads parameter values held in fields into the form's controls, and runs one SQL command against
' the database. Exhibe_parametros reads two flag strings character by character: a "1" at a fixed
' position checks the matching box, and anything else clears it. It then formats numeric fields
' into text boxes, fills defaults for zero salary values, and derives paired percentages and a
' ceiling. Actualiza_datos executes the SQL text in strDatos on cnnBDNom, opening and closing the
' connection around that one call.
Partial Public Class frmNom_ManParametros
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region


    ''' <summary>
    ''' The fields must be loaded before this runs, because every control is overwritten from them.
    ''' Positions 9, 15, 21 and 38 of modVecNom are not read here. Mid returns an empty string when
    ''' the position lies beyond the string's length, so a short or empty flag string leaves the
    ''' later boxes unchecked rather than failing.
    ''' </summary>
    Private Sub Exhibe_parametros()
        ' Position 1 is the first character. The test is against the text "1", so "0", a space or
        ' any other character gives False.
        If Mid(modVecNom, 1, 1) = "1" Then
            chkNomEmp.Checked = True
        Else
            chkNomEmp.Checked = False
        End If
        If Mid(modVecNom, 2, 1) = "1" Then
            chkNoCla.Checked = True
        Else
            chkNoCla.Checked = False
        End If
        If Mid(modVecNom, 3, 1) = "1" Then
            chkNoDep.Checked = True
        Else
            chkNoDep.Checked = False
        End If
        If Mid(modVecNom, 4, 1) = "1" Then
            chkNoPue.Checked = True
        Else
            chkNoPue.Checked = False
        End If
        If Mid(modVecNom, 5, 1) = "1" Then
            chkSubEmp.Checked = True
        Else
            chkSubEmp.Checked = False
        End If
        If Mid(modVecNom, 6, 1) = "1" Then
            chkSumComp.Checked = True
        Else
            chkSumComp.Checked = False
        End If
        If Mid(modVecNom, 7, 1) = "1" Then
            chkDiaBas.Checked = True
        Else
            chkDiaBas.Checked = False
        End If
        If Mid(modVecNom, 8, 1) = "1" Then
            chkValDia.Checked = True
        Else
            chkValDia.Checked = False
        End If
        If Mid(modVecNom, 10, 1) = "1" Then
            chkIntCnt.Checked = True
        Else
            chkIntCnt.Checked = False
        End If
        If Mid(modVecNom, 11, 1) = "1" Then
            chkBorNom.Checked = True
        Else
            chkBorNom.Checked = False
        End If
        If Mid(modVecNom, 12, 1) = "1" Then
            chkTef.Checked = True
        Else
            chkTef.Checked = False
        End If
        If Mid(modVecNom, 13, 1) = "1" Then
            chkUniCon.Checked = True
        Else
            chkUniCon.Checked = False
        End If
        If Mid(modVecNom, 14, 1) = "1" Then
            chkHabAbm.Checked = True
        Else
            chkHabAbm.Checked = False
        End If
        If Mid(modVecNom, 16, 1) = "1" Then
            chkImss.Checked = True
        Else
            chkImss.Checked = False
        End If
        If Mid(modVecNom, 17, 1) = "1" Then
            chkNoGraCtaBan.Checked = True
        Else
            chkNoGraCtaBan.Checked = False
        End If
        If Mid(modVecNom, 18, 1) = "1" Then
            chkModNom.Checked = True
        Else
            chkModNom.Checked = False
        End If
        If Mid(modVecNom, 19, 1) = "1" Then
            chkNoIngAnt.Checked = True
        Else
            chkNoIngAnt.Checked = False
        End If
        If Mid(modVecNom, 20, 1) = "1" Then
            chkTimbrar.Checked = True
        Else
            chkTimbrar.Checked = False
        End If
        If Mid(modVecNom, 22, 1) = "1" Then
            chkDemo.Checked = True
        Else
            chkDemo.Checked = False
        End If
        If Mid(modVecNom, 23, 1) = "1" Then
            chkRecCfdi.Checked = True
        Else
            chkRecCfdi.Checked = False
        End If
        If Mid(modVecNom, 24, 1) = "1" Then
            chkRecCfdiEsp.Checked = True
        Else
            chkRecCfdiEsp.Checked = False
        End If
        If Mid(modVecNom, 25, 1) = "1" Then
            ChkRedond.Checked = True
        Else
            ChkRedond.Checked = False
        End If
        If Mid(modVecNom, 26, 1) = "1" Then
            chkNoCalc.Checked = True
        Else
            chkNoCalc.Checked = False
        End If
        If Mid(modVecNom, 27, 1) = "1" Then
            chkModEmpBaj.Checked = True
        Else
            chkModEmpBaj.Checked = False
        End If
        If Mid(modVecNom, 28, 1) = "1" Then
            chkComp.Checked = True
        Else
            chkComp.Checked = False
        End If
        If Mid(modVecNom, 29, 1) = "1" Then
            chkNoValCert.Checked = True
        Else
            chkNoValCert.Checked = False
        End If
        If Mid(modVecNom, 30, 1) = "1" Then
            chkGraDedImpExe.Checked = True
        Else
            chkGraDedImpExe.Checked = False
        End If
        If Mid(modVecNom, 31, 1) = "1" Then
            chkPerZro.Checked = True
        Else
            chkPerZro.Checked = False
        End If
        If Mid(modVecNom, 32, 1) = "1" Then
            chkExe.Checked = True
        Else
            chkExe.Checked = False
        End If
        ' This flag picks a list position instead of a check state: "1" selects the second item
        ' and anything else selects the first, so cmbUniBas needs at least two items.
        If Mid(modVecNom, 33, 1) = "1" Then
            cmbUniBas.SelectedIndex = 1
        Else
            cmbUniBas.SelectedIndex = 0
        End If
        If Mid(modVecNom, 34, 1) = "1" Then
            chkAgrIndAnt.Checked = True
        Else
            chkAgrIndAnt.Checked = False
        End If
        If Mid(modVecNom, 35, 1) = "1" Then
            chkNoFon.Checked = True
        Else
            chkNoFon.Checked = False
        End If
        If Mid(modVecNom, 36, 1) = "1" Then
            chkNoInf.Checked = True
        Else
            chkNoInf.Checked = False
        End If
        If Mid(modVecNom, 37, 1) = "1" Then
            chkNoIspt.Checked = True
        Else
            chkNoIspt.Checked = False
        End If
        If Mid(modVecNom, 39, 1) = "1" Then
            chkAplSalIsptFav.Checked = True
        Else
            chkAplSalIsptFav.Checked = False
        End If
        If Mid(modVecNom, 40, 1) = "1" Then
            chkSubSoloMes.Checked = True
        Else
            chkSubSoloMes.Checked = False
        End If
        If Mid(modVecNom, 41, 1) = "1" Then
            chkSub2020.Checked = True
        Else
            chkSub2020.Checked = False
        End If
        If Mid(modVecNom, 42, 1) = "1" Then
            chkSubIngTot.Checked = True
        Else
            chkSubIngTot.Checked = False
        End If
        If Mid(modVecNom, 43, 1) = "1" Then
            ChkNoImss.Checked = True
        Else
            ChkNoImss.Checked = False
        End If
        If Mid(modVecNom, 44, 1) = "1" Then
            chkFacInt.Checked = True
        Else
            chkFacInt.Checked = False
        End If
        If Mid(modVecNom, 45, 1) = "1" Then
            chkHabAgu.Checked = True
        Else
            chkHabAgu.Checked = False
        End If

        ' The "#,##0.00" pattern adds group separators and fixes two decimals, e.g. 12345.6 shows
        ' as 12,345.60 under a culture that groups with commas; "#,##0.0000" keeps four decimals.
        txtCntAgu.Text = Format(mdecAgu, "#,##0.00")
        txtPri.Text = Format(mdecPri, "#,##0.0000")
        txtFacDiaMes.Text = Format(mdecFacDiaMes, "#,##0.00")
        txtTca.Text = Format(modTca, "#,##0.0000")
        txtSalMin.Text = Format(mdecUma, "#,##0.00")
        txtSalMinDf.Text = Format(mdecSalMin, "#,##0.00")
        ' A zero starting value is replaced by 5000 in the field itself, not just in the box, so
        ' the default stays for later code that reads mDecSueIni.
        If mDecSueIni = 0 Then
            mDecSueIni = 5000
        End If
        ' The increment and the factor are the values Leer_Parametros read from NomPrm, not the
        ' boxes' text, which is refilled from them below.
        mDecSueInc = decSueInc
        If mDecSueInc = 0 Then
            mDecSueInc = 1000
        End If
        mdecSueFac = decSueFac
        If mdecSueFac = 0 Then
            mdecSueFac = 1.0452D
        End If
        txtSueIni.Text = Format(mDecSueIni, "#,##0.00")
        txtSueInc.Text = Format(mDecSueInc, "#,##0.00")
        txtSueFac.Text = Format(mdecSueFac, "#,##0.0000")
        ' .Date drops the time of day, so the picker holds only the calendar date.
        dtpFecSalMin.Value = mFecSalMin.Date

        txtBan.Text = modCveBan
        txtTp.Text = modTipPol
        txtRecNom.Text = modRecNom
        txtForEti.Text = modEtiNom
        txtPtuImp.Text = Format(modDecPtuImp, "#,##0.00")
        txtPtuPorcDias.Text = Format(modDecPorcDia, "##0.0")
        ' The two percentages are kept complementary: the second share is 100 minus the first, and
        ' the first is then recomputed from it. For example, a stored 60 yields 40 and then 60
        ' again, so the two boxes add up to 100.
        modDecPorcImp = 100 - modDecPorcDia
        txtPtuPorcImp.Text = Format(modDecPorcImp, "##0.0")
        txtPtuPorcImp.Text = Format(modDecPorcImp, "##0.0")
        modDecPorcDia = 100 - modDecPorcImp
        txtPtuPorcDias.Text = Format(modDecPorcDia, "##0.0")

        txtPtuTop.Text = Format(modDecPtuTop, "#,##0.00")
        ' The ceiling is raised by the percentage in modDecPtuPorTop: a top of 10,000.00 with 20
        ' gives 10,000 × 1.2 = 12,000.00. The result is stored in the field as well as shown in
        ' the label.
        modDecPtuTopMax = modDecPtuTop * (1 + (modDecPtuPorTop / 100))
        lblPtuTop.Text = Format(modDecPtuTopMax, "#,##0.00")
        txtPtuPor.Text = Format(modDecPtuPorTop, "##0.0")
        txtDiaPtu.Text = Format(modDecDiasPptu, "#0")
        txtDiaCom.Text = Format(modDecDiasCPtu, "#0")
        txtDiaGra.Text = Format(mintDiaGra, "#0")
        txtPathWord.Text = mPathWord.Trim
        cmbRtf.SelectedIndex = mStrExt
        cmbRtf.SelectedIndex = 1
        txtDiaBasAgu.Text = Format(modDecDiaBasAgu, "##0")
        txtDiasMaxIncap.Text = Format(mDiasInc, "##0")
        txtNomCont.Text = mNomCont.Trim
        txtNomTest.Text = mNomTest.Trim
        txtForLiq.Text = modRecLiq.Trim
        txtForCred.Text = mForCred.Trim
        txtForTarj.Text = mForTarj.Trim
        txtForTti.Text = mForTarTie.Trim
        txtForEtTt.Text = mForEtiTar.Trim
        ' SelectedIndex accepts only -1 or an index within the item count. An mMetCal outside that
        ' range makes the assignment throw ArgumentOutOfRangeException, and the same holds for
        ' mintTipNom below.
        cmbMetCal.SelectedIndex = mMetCal
        txtLimFonAho.Text = Format(mdecLimFonAho, "#,##0.00")
        txtMaxHrsTrab.Text = Format(mdecMaxHrs, "##0.00")
        txtImpEdo.Text = Format(mPorImpEdo, "##0.00")
        txtImpEdu.Text = Format(mPorImpEdu, "##0.00")
        cmbTipNom.SelectedIndex = mintTipNom

        ' mVecEsp is a second flag string read the same way, with positions 1 to 9 each driving
        ' one box; a position past its end unchecks that box.
        If Mid(mVecEsp, 1, 1) = "1" Then
            chkI26.Checked = True
        Else
            chkI26.Checked = False
        End If

        If Mid(mVecEsp, 2, 1) = "1" Then
            chkI27.Checked = True
        Else
            chkI27.Checked = False
        End If

        If Mid(mVecEsp, 3, 1) = "1" Then
            chkI28.Checked = True
        Else
            chkI28.Checked = False
        End If

        If Mid(mVecEsp, 4, 1) = "1" Then
            chkI29.Checked = True
        Else
            chkI29.Checked = False
        End If

        If Mid(mVecEsp, 5, 1) = "1" Then
            chkD16.Checked = True
        Else
            chkD16.Checked = False
        End If

        If Mid(mVecEsp, 6, 1) = "1" Then
            chkI25.Checked = True
        Else
            chkI25.Checked = False
        End If
        If Mid(mVecEsp, 7, 1) = "1" Then
            chkD13.Checked = True
        Else
            chkD13.Checked = False
        End If
        If Mid(mVecEsp, 8, 1) = "1" Then
            chkI08.Checked = True
        Else
            chkI08.Checked = False
        End If

        If Mid(mVecEsp, 9, 1) = "1" Then
            chkI35.Checked = True
        Else
            chkI35.Checked = False
        End If

        ' These base and percentage fields are only displayed; nothing here checks their range.
        txtPunt.Text = Format(mBasePunt, "#,##0.00")
        txtDesp1.Text = Format(mBaseDesp1, "#,##0.00")
        txtDesp2.Text = Format(mBaseDesp2, "#,##0.00")
        txtPorcDesp2.Text = Format(mPorcDesp2, "#,##0.00")
        txtFondAho.Text = Format(mFacFondAho, "#,##0.00")
        txtPorcFondAho.Text = Format(mPorcFondAho, "#,##0.00")
        txtValeDesp.Text = Format(mPorcValeDesp, "#,##0.00")

        txtPorPuntImss.Text = Format(mPorPuntImss, "#,##0.00")
        txtPorDespImss.Text = Format(mPorDespImss, "#,##0.00")
        txtPorPunt.Text = Format(mPorPunt, "#,##0.00")
        txtPorAsist.Text = Format(mPorAsist, "#,##0.00")
        txtUmi.Text = Format(mdecUmi, "#,##0.00")

    End Sub

    ''' <summary>
    ''' Runs the SQL text held in strDatos as a single non-query command. strDatos must be set and
    ''' cnnBDNom must exist before the call. Errors are rethrown to the caller.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            ' The connection string is reassigned on every call. That is only allowed while the
            ' connection is closed, which the Close in Finally ensures after each earlier call of
            ' this method.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' A new command is built from strDatos on each call and replaces whatever cmdDatos
            ' held. The row count returned by ExecuteNonQuery is discarded.
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' A bare Throw passes the original exception on with its stack trace intact.
            Throw
        Finally
            ' The check avoids a null reference when Open fails before any command has ever been
            ' created.
            If cmdDatos IsNot Nothing Then
                cmdDatos.Dispose()
            End If
            ' Close runs whether the command succeeded or threw, so the connection is closed for
            ' the next call. Closing an already closed SqlConnection raises no error.
            cnnBDNom.Close()
        End Try
    End Sub

End Class
