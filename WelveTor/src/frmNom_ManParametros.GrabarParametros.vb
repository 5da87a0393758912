' Copies the settings on the payroll parameters form into the form's shared fields, then writes
' them to the NomPrm table in one UPDATE. Each check box becomes a "1" or "0" character at a fixed
' position in one of two flag strings, modVecNom and mVecEsp. Text boxes and combo boxes fill
' numeric and text fields, and some of them get a default when the input is zero or cannot be
' parsed. The finished statement is set as dapNom's update command on cnnBDNom and copied to
' strDatos before Actualiza_datos is called.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Partial Public Class frmNom_ManParametros
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; it reads the form's controls and writes the shared
    ''' fields and the NomPrm row chosen by strClave, so strClave and cnnBDNom must already hold
    ''' usable values when it is called.
    ''' </summary>
    Private Sub Grabar_parametros()
        ' The Mid statement overwrites one character in place and cannot lengthen the string, so
        ' modVecNom must already be at least 45 characters long, the highest position written
        ' here. Positions this method never writes keep the value they had before.
        If chkNomEmp.Checked = True Then
            Mid(modVecNom, 1, 1) = "1"
        Else
            Mid(modVecNom, 1, 1) = "0"
        End If

        If chkNoCla.Checked = True Then
            Mid(modVecNom, 2, 1) = "1"
        Else
            Mid(modVecNom, 2, 1) = "0"
        End If
        If chkNoDep.Checked = True Then
            Mid(modVecNom, 3, 1) = "1"
        Else
            Mid(modVecNom, 3, 1) = "0"
        End If
        If chkNoPue.Checked = True Then
            Mid(modVecNom, 4, 1) = "1"
        Else
            Mid(modVecNom, 4, 1) = "0"
        End If
        If chkSubEmp.Checked = True Then
            Mid(modVecNom, 5, 1) = "1"
        Else
            Mid(modVecNom, 5, 1) = "0"
        End If
        If chkSumComp.Checked = True Then
            Mid(modVecNom, 6, 1) = "1"
        Else
            Mid(modVecNom, 6, 1) = "0"
        End If
        If chkDiaBas.Checked = True Then
            Mid(modVecNom, 7, 1) = "1"
        Else
            Mid(modVecNom, 7, 1) = "0"
        End If
        If chkValDia.Checked = True Then
            Mid(modVecNom, 8, 1) = "1"
        Else
            Mid(modVecNom, 8, 1) = "0"
        End If
        ' Position 9 is skipped, so whatever character modVecNom already holds there is written
        ' back unchanged.
        If chkIntCnt.Checked = True Then
            Mid(modVecNom, 10, 1) = "1"
        Else
            Mid(modVecNom, 10, 1) = "0"
        End If
        If chkBorNom.Checked = True Then
            Mid(modVecNom, 11, 1) = "1"
        Else
            Mid(modVecNom, 11, 1) = "0"
        End If
        If chkTef.Checked = True Then
            Mid(modVecNom, 12, 1) = "1"
        Else
            Mid(modVecNom, 12, 1) = "0"
        End If
        If chkUniCon.Checked = True Then
            Mid(modVecNom, 13, 1) = "1"
        Else
            Mid(modVecNom, 13, 1) = "0"
        End If

        If chkHabAbm.Checked = True Then  ' no hay 15 por q es valido 3.2 y 4.0
            Mid(modVecNom, 14, 1) = "1"
        Else
            Mid(modVecNom, 14, 1) = "0"
        End If
        If chkImss.Checked = True Then
            Mid(modVecNom, 16, 1) = "1"
        Else
            Mid(modVecNom, 16, 1) = "0"
        End If
        If chkNoGraCtaBan.Checked = True Then
            Mid(modVecNom, 17, 1) = "1"
        Else
            Mid(modVecNom, 17, 1) = "0"
        End If
        If chkModNom.Checked = True Then
            Mid(modVecNom, 18, 1) = "1"
        Else
            Mid(modVecNom, 18, 1) = "0"
        End If


        If chkNoIngAnt.Checked = True Then
            Mid(modVecNom, 19, 1) = "1"
        Else
            Mid(modVecNom, 19, 1) = "0"
        End If

        If chkTimbrar.Checked = True Then
            Mid(modVecNom, 20, 1) = "1"
        Else
            Mid(modVecNom, 20, 1) = "0"
        End If
        If chkDemo.Checked = True Then  ' no hay 21 por q es valido 24
            Mid(modVecNom, 22, 1) = "1"
        Else
            Mid(modVecNom, 22, 1) = "0"
        End If


        If chkRecCfdi.Checked = True Then  ' no se usara mas
            Mid(modVecNom, 23, 1) = "1"
        Else
            Mid(modVecNom, 23, 1) = "0"
        End If

        If chkRecCfdiEsp.Checked = True Then
            Mid(modVecNom, 24, 1) = "1"
        Else
            Mid(modVecNom, 24, 1) = "0"
        End If

        If ChkRedond.Checked = True Then
            Mid(modVecNom, 25, 1) = "1"
        Else
            Mid(modVecNom, 25, 1) = "0"
        End If
        If chkNoCalc.Checked = True Then
            Mid(modVecNom, 26, 1) = "1"
        Else
            Mid(modVecNom, 26, 1) = "0"
        End If
        If chkModEmpBaj.Checked = True Then
            Mid(modVecNom, 27, 1) = "1"
        Else
            Mid(modVecNom, 27, 1) = "0"
        End If
        If chkComp.Checked = True Then
            Mid(modVecNom, 28, 1) = "1"
        Else
            Mid(modVecNom, 28, 1) = "0"
        End If

        If chkNoValCert.Checked = True Then
            Mid(modVecNom, 29, 1) = "1"
        Else
            Mid(modVecNom, 29, 1) = "0"
        End If

        If chkGraDedImpExe.Checked = True Then
            Mid(modVecNom, 30, 1) = "1"
        Else
            Mid(modVecNom, 30, 1) = "0"
        End If

        If chkPerZro.Checked = True Then
            Mid(modVecNom, 31, 1) = "1"
        Else
            Mid(modVecNom, 31, 1) = "0"
        End If

        If chkExe.Checked = True Then
            Mid(modVecNom, 32, 1) = "1"
        Else
            Mid(modVecNom, 32, 1) = "0"
        End If

        ' Only indexes 0 and 1 write position 33; with no selection (SelectedIndex = -1) the
        ' character already there is kept.
        Select Case cmbUniBas.SelectedIndex
            Case 0
                Mid(modVecNom, 33, 1) = "0"

            Case 1
                Mid(modVecNom, 33, 1) = "1"
        End Select

        'si permite agregar un prestamo con folio duplicado porq ya es un nuevo monto (para cdv)
        If chkAgrIndAnt.Checked = True Then
            Mid(modVecNom, 34, 1) = "1"
        Else
            Mid(modVecNom, 34, 1) = "0"
        End If

        If chkNoFon.Checked = True Then
            Mid(modVecNom, 35, 1) = "1"
        Else
            Mid(modVecNom, 35, 1) = "0"
        End If
        If chkNoInf.Checked = True Then
            Mid(modVecNom, 36, 1) = "1"
        Else
            Mid(modVecNom, 36, 1) = "0"
        End If
        If chkNoIspt.Checked = True Then
            Mid(modVecNom, 37, 1) = "1"
        Else
            Mid(modVecNom, 37, 1) = "0"
        End If

        '38 REQUIERE FECHA FIN DE REL. LABORAL PARA GRAVADA DE INDEM

        If chkAplSalIsptFav.Checked = True Then
            Mid(modVecNom, 39, 1) = "1"
        Else
            Mid(modVecNom, 39, 1) = "0"
        End If
        If chkSubSoloMes.Checked = True Then
            Mid(modVecNom, 40, 1) = "1"
        Else
            Mid(modVecNom, 40, 1) = "0"
        End If

        If chkSub2020.Checked = True Then '41
            Mid(modVecNom, 41, 1) = "1"
        Else
            Mid(modVecNom, 41, 1) = "0"
        End If

        If chkSubIngTot.Checked = True Then '42
            Mid(modVecNom, 42, 1) = "1"
        Else
            Mid(modVecNom, 42, 1) = "0"
        End If

        If ChkNoImss.Checked = True Then
            Mid(modVecNom, 43, 1) = "1"
        Else
            Mid(modVecNom, 43, 1) = "0"
        End If

        If chkFacInt.Checked = True Then
            Mid(modVecNom, 44, 1) = "1"
        Else
            Mid(modVecNom, 44, 1) = "0"
        End If

        ' Position 45 is the last flag written to modVecNom.
        If chkHabAgu.Checked = True Then
            Mid(modVecNom, 45, 1) = "1"
        Else
            Mid(modVecNom, 45, 1) = "0"
        End If

        ' None of the conversions from here to the next Try block is guarded, so text such as
        ' "abc" in txtTca makes CDec throw before any SQL is built. By then both flag strings have
        ' been changed in memory but the database row has not.
        modTca = CDec(txtTca.Text)
        mdecAgu = txtCntAgu.Text
        mdecPri = txtPri.Text
        mdecUma = txtSalMin.Text
        mdecSalMin = txtSalMinDf.Text
        mDecSueIni = txtSueIni.Text
        ' A zero starting salary falls back to 5000, so a field left at 0 is saved as 5000 rather
        ' than 0.
        If mDecSueIni = 0 Then
            mDecSueIni = 5000
        End If
        mDecSueInc = txtSueInc.Text
        ' A zero increment is replaced by 1000 in the same way.
        If mDecSueInc = 0 Then
            mDecSueInc = 1000
        End If
        mdecSueFac = txtSueFac.Text
        If mdecSueFac = 0 Then
            ' A zero factor becomes 1.0452, so the stored factor is never zero.
            mdecSueFac = 1.0452D
        End If
        ' .Date drops the time part, and the format yields an eight-digit year-month-day string
        ' with no separators.
        strFechaG = Format(dtpFecSalMin.Value.Date, "yyyyMMdd")
        mdecFacDiaMes = txtFacDiaMes.Text
        ' Only some text fields are trimmed: the bank code here and the names and liquidation
        ' format below. txtTp, txtRecNom and the other format fields keep any leading or trailing
        ' spaces.
        modCveBan = txtBan.Text.Trim
        modTipPol = txtTp.Text
        modRecNom = txtRecNom.Text 'recibo de nomina
        modEtiNom = txtForEti.Text 'etiquetas de nomina
        modDecPtuImp = txtPtuImp.Text
        modDecPtuTop = txtPtuTop.Text
        modDecPtuTopMax = lblPtuTop.Text
        modDecPtuPorTop = txtPtuPor.Text
        modDecDiasPptu = txtDiaPtu.Text
        modDecDiasCPtu = txtDiaCom.Text
        modDecPorcDia = txtPtuPorcDias.Text
        modDecPorcImp = txtPtuPorcImp.Text
        mPathWord = txtPathWord.Text
        mStrExt = cmbRtf.SelectedIndex.ToString
        mStrExt = "1" 'asi estaba cuando se hizo este arreglo con if
        Select Case mStrExt
            Case "0"
                mDocExt = ".rtf"
            Case "1"
                mDocExt = ".doc"
        End Select
        modDecDiaBasAgu = txtDiaBasAgu.Text
        ' CDec accepts a decimal entry, and CInt then rounds it half to even: "12.5" becomes 12
        ' and "13.5" becomes 14.
        mDiasInc = CInt(CDec(txtDiasMaxIncap.Text))
        mNomCont = txtNomCont.Text.Trim 'contador
        mNomTest = txtNomTest.Text.Trim 'testigo
        modRecLiq = txtForLiq.Text.Trim 'formato de liquidacion
        mForCred = txtForCred.Text
        mForTarj = txtForTarj.Text
        mForTarTie = txtForTti.Text
        mForEtiTar = txtForEtTt.Text
        mDecModSal = txtModSal.Text
        mdecLimFonAho = txtLimFonAho.Text
        ' This field is rounded the same way, so "9.5" maximum hours is stored as 10.
        mdecMaxHrs = CInt(CDec(txtMaxHrsTrab.Text))
        mPorImpEdo = txtImpEdo.Text
        mPorImpEdu = txtImpEdu.Text

        ' mVecEsp is a second flag string with positions 1 to 9, filled in the same way as
        ' modVecNom, so it must already be at least nine characters long.
        If chkI26.Checked = True Then  '10.35 
            Mid(mVecEsp, 1, 1) = "1"
        Else
            Mid(mVecEsp, 1, 1) = "0"
        End If
        If chkI27.Checked = True Then '10.35 
            Mid(mVecEsp, 2, 1) = "1"
        Else
            Mid(mVecEsp, 2, 1) = "0"
        End If
        If chkI28.Checked = True Then '10.35 
            Mid(mVecEsp, 3, 1) = "1"
        Else
            Mid(mVecEsp, 3, 1) = "0"
        End If
        If chkI29.Checked = True Then '10.35 
            Mid(mVecEsp, 4, 1) = "1"
        Else
            Mid(mVecEsp, 4, 1) = "0"
        End If

        If chkD16.Checked = True Then '10.35 
            Mid(mVecEsp, 5, 1) = "1"
        Else
            Mid(mVecEsp, 5, 1) = "0"
        End If
        If chkI25.Checked = True Then '10.35 
            Mid(mVecEsp, 6, 1) = "1"
        Else
            Mid(mVecEsp, 6, 1) = "0"
        End If

        If chkD13.Checked = True Then '10.40 
            Mid(mVecEsp, 7, 1) = "1"
        Else
            Mid(mVecEsp, 7, 1) = "0"
        End If

        If chkI08.Checked = True Then '10.40 
            Mid(mVecEsp, 8, 1) = "1"
        Else
            Mid(mVecEsp, 8, 1) = "0"
        End If

        If chkI35.Checked = True Then '10.40 
            Mid(mVecEsp, 9, 1) = "1"
        Else
            Mid(mVecEsp, 9, 1) = "0"
        End If

        ' The raw SelectedIndex is stored, so a combo box with nothing selected saves -1.
        mMetCal = cmbMetCal.SelectedIndex
        mintTipNom = cmbTipNom.SelectedIndex 'cfdi
        ' If reading the provider number, user or password fails, 0 or an empty string is stored
        ' in its place.
        Try
            mNumPac = cmbPac.SelectedIndex 'numero del pac
        Catch ex As Exception
            mNumPac = 0
        End Try
        Try
            mUsuPac = txtUsuPac.Text.Trim 'usuario del pac 
        Catch ex As Exception
            mUsuPac = ""
        End Try
        Try
            mPswPac = txtPswPac.Text.Trim 'password del pac
        Catch ex As Exception
            mPswPac = ""
        End Try


        ' From here on each numeric field is converted inside its own Try. An empty or non-numeric
        ' box makes CDec throw, and the value becomes 0, so "" in txtPunt saves 0 instead of
        ' stopping the save.
        Try
            mBasePunt = CDec(txtPunt.Text)
        Catch ex As Exception
            mBasePunt = 0
        End Try
        Try
            mBaseDesp1 = CDec(txtDesp1.Text)
        Catch ex As Exception
            mBaseDesp1 = 0
        End Try
        Try
            mBaseDesp2 = CDec(txtDesp2.Text)
        Catch ex As Exception
            mBaseDesp2 = 0
        End Try
        Try
            mPorcDesp2 = CDec(txtPorcDesp2.Text)
        Catch ex As Exception
            mPorcDesp2 = 0
        End Try

        Try
            mFacFondAho = CDec(txtFondAho.Text)
        Catch ex As Exception
            mFacFondAho = 0
        End Try

        Try
            mPorcFondAho = CDec(txtPorcFondAho.Text)
        Catch ex As Exception
            mPorcFondAho = 0
        End Try

        Try
            mPorcValeDesp = CDec(txtValeDesp.Text) 'porc_irs
        Catch ex As Exception
            mPorcValeDesp = 0
        End Try

        Try
            mPorPuntImss = CDec(txtPorPuntImss.Text)
        Catch ex As Exception
            mPorPuntImss = 0
        End Try
        Try
            mPorDespImss = CDec(txtPorDespImss.Text)
        Catch ex As Exception
            mPorDespImss = 0
        End Try

        Try
            mPorPunt = CDec(txtPorPunt.Text)
        Catch ex As Exception
            mPorPunt = 0
        End Try
        Try
            mPorAsist = CDec(txtPorAsist.Text)
        Catch ex As Exception
            mPorAsist = 0
        End Try
        Try
            mdecUmi = CDec(txtUmi.Text) 'UMI
        Catch ex As Exception
            mdecUmi = 0
        End Try
        Try
            ' The value is converted with CDec even though it is stored as a number of days. Like
            ' the fields above, it falls back to 0 when the text cannot be converted.
            mintDiaGra = CDec(txtDiaGra.Text) '5.5.0.0 para tene derecho de pago de dias de vacx si cause mas de 365
        Catch ex As Exception
            mintDiaGra = 0
        End Try

        Try

            ' One row of NomPrm, chosen by strClave, receives every value. The modVecNom and
            ' mVecEsp strings go whole into NomPrm_VecNom and NomPrm_VecEsp. modCveIspt,
            ' modCveImss, modCveOrd, modCveSep and modCveVac are not set in this method, so they
            ' are written with whatever values other code left in them.
            strPrm = "UPDATE NomPrm SET NomPrm_VecNom = " & PreparaStr(modVecNom) & _
                    " ,NomPrm_Tca = " & PreparaStr(modTca) & _
                    " ,NomPrm_Agu = " & PreparaStr(mdecAgu) & _
                    " ,NomPrm_Pri = " & PreparaStr(mdecPri) & _
                    " ,NomPrm_SalMin = " & PreparaStr(mdecUma) & _
                    " ,NomPrm_SalMinDf = " & PreparaStr(mdecSalMin) & _
                    " ,NomPrm_FecSalMin = " & PreparaStr(strFechaG) & _
                    " ,NomPrm_FacDiaMes = " & PreparaStr(mdecFacDiaMes) & _
                    " ,NomPrm_Ispt = " & PreparaStr(modCveIspt) & _
                    " ,NomPrm_Imss = " & PreparaStr(modCveImss) & _
                    " ,NomPrm_Ord = " & PreparaStr(modCveOrd) & _
                    " ,NomPrm_Sep = " & PreparaStr(modCveSep) & _
                    " ,NomPrm_Vac = " & PreparaStr(modCveVac) & _
                    " ,NomPrm_Ban = " & PreparaStr(modCveBan) & _
                    " ,NomPrm_TipPol = " & PreparaStr(modTipPol) & _
                    " ,NomPrm_RecNom = " & PreparaStr(modRecNom) & _
                    " ,NomPrm_EtiNom = " & PreparaStr(modEtiNom) & _
                    " ,NomPrm_ImpPtu = " & PreparaStr(modDecPtuImp) & _
                    " ,NomPrm_TopPtu = " & PreparaStr(modDecPtuTop) & _
                    " ,NomPrm_PorTopPtu = " & PreparaStr(modDecPtuPorTop) & _
                    " ,NomPrm_DiasPptu = " & PreparaStr(modDecDiasPptu) & _
                    " ,NomPrm_DiasCptu = " & PreparaStr(modDecDiasCPtu) & _
                    " ,NomPrm_PorcDia = " & PreparaStr(modDecPorcDia) & _
                    " ,NomPrm_PorcImp = " & PreparaStr(modDecPorcImp) & _
                    " ,NomPrm_PathWord = " & PreparaStr(mPathWord) & _
                    " ,NomPrm_ArcExt = " & PreparaStr(mStrExt) & _
                    " ,NomPrm_DiaBasAgu = " & PreparaStr(modDecDiaBasAgu) & _
                    " ,NomPrm_NomCont = " & PreparaStr(mNomCont) & _
                    " ,NomPrm_NomTest = " & PreparaStr(mNomTest) & _
                    " ,NomPrm_ForLiq = " & PreparaStr(modRecLiq) & _
                    " ,NomPrm_ForCred = " & PreparaStr(mForCred) & _
                    " ,NomPrm_ForTarj = " & PreparaStr(mForTarj) & _
                    " ,NomPrm_ForTarTie = " & PreparaStr(mForTarTie) & _
                    " ,NomPrm_ForEtiTar = " & PreparaStr(mForEtiTar) & _
                    " ,NomPrm_DiasInc = " & PreparaStr(mDiasInc) & _
                    " ,NomPrm_SueIni = " & PreparaStr(mDecSueIni) & _
                    " ,NomPrm_SueInc = " & PreparaStr(mDecSueInc) & _
                    " ,NomPrm_SueFac = " & PreparaStr(mdecSueFac) & _
                    " ,NomPrm_ModSal = " & PreparaStr(mDecModSal) & _
                    " ,NomPrm_VecEsp = " & PreparaStr(mVecEsp) & _
                    " ,NomPrm_MetCal = " & PreparaStr(mMetCal) & _
                    " ,NomPrm_LimFonAho = " & PreparaStr(mdecLimFonAho) & _
                    " ,NomPrm_MaxHrsTrab = " & PreparaStr(mdecMaxHrs) & _
                    " ,NomPrm_TipNom = " & PreparaStr(mintTipNom) & _
                    " ,NomPrm_Pac = " & PreparaStr(mNumPac) & _
                    " ,NomPrm_UsuPac = " & PreparaStr(mUsuPac) & _
                    " ,NomPrm_PswPac = " & PreparaStr(mPswPac) & _
                    " ,NomPrm_BasPunt = " & PreparaStr(mBasePunt) & _
                    " ,NomPrm_BasDesp1 = " & PreparaStr(mBaseDesp1) & _
                    " ,NomPrm_BasDesp2 = " & PreparaStr(mBaseDesp2) & _
                    " ,NomPrm_PorcDesp2 = " & PreparaStr(mPorcDesp2) & _
                    " ,NomPrm_FacFondAho = " & PreparaStr(mFacFondAho) & _
                    " ,NomPrm_PorcFondAho = " & PreparaStr(mPorcFondAho) & _
                    " ,NomPrm_PorcValeDesp = " & PreparaStr(mPorcValeDesp) & _
                    " ,NomPrm_PorPuntImss = " & PreparaStr(mPorPuntImss) & _
                    " ,NomPrm_PorDespImss = " & PreparaStr(mPorDespImss) & _
                    " ,NomPrm_PorAsist = " & PreparaStr(mPorAsist) & _
                    " ,NomPrm_PorPunt = " & PreparaStr(mPorPunt) & _
                    " ,NomPrm_PorImpEdo = " & PreparaStr(mPorImpEdo) & _
                    " ,NomPrm_PorImpEdu = " & PreparaStr(mPorImpEdu) & _
                    " ,NomPrm_Umi = " & PreparaStr(mdecUmi) & _
                    " ,NomPrm_DiaGra = " & PreparaStr(mintDiaGra) & _
                    " WHERE NomPrm_Cve = " & PreparaStr(strClave)

            ' The statement text is attached to dapNom as its update command on the cnnBDNom
            ' connection.
            dapNom.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDNom)

            ' strDatos receives the same text just before Actualiza_datos is called.
            strDatos = strPrm
            Actualiza_datos()
            ' The beep is reached only when Actualiza_datos returns without throwing, so it marks
            ' a completed save.
            Beep()
        Catch ex As Exception
            ' The error is rethrown, and the caller shows it without logging or closing. The shared
            ' variables already hold the new values even when the row was not updated.
            Throw
        Finally
            ' dapNom is disposed on success and on failure alike, so any later use needs a new
            ' adapter.
            dapNom.Dispose()
        End Try
    End Sub

End Class
