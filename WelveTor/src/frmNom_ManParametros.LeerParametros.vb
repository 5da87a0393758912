' Loads the payroll parameter row whose key is strClave from table NomPrm and copies its columns,
' by position, into module-level variables. Most values are also copied into matching "Ant"
' fields, and a few are pushed straight into combo boxes and text boxes. Each column is read in
' its own Try, so a NULL, a wrong type or a missing ordinal gives that field its fallback and
' reading moves on. bolExisteRegistro becomes True only after the last column is read. Any other
' error is shown in a message box, and the connection is always closed and disposed.
Imports System.Data.SqlClient

Partial Public Class frmNom_ManParametros
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "

    'BASE DE DATOS

    'Paramentros generales

    'Parametro para la bitacora

    'EDICION DE DATOS*********************************************************
    Private Sub Leer_Parametros()
        Try
            ' Starts each call as "no record" so that a missing row, or an error thrown outside
            ' the per-column handlers, leaves the flag False for the caller.
            bolExisteRegistro = False
            ' The connection string is assigned on every call before opening, so the method does
            ' not depend on what earlier calls left in cnnBDNom.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            ' The key is passed as a parameter, not concatenated. Because of SELECT *, every value
            ' below is picked by ordinal, so adding, removing or reordering columns in NomPrm
            ' shifts every field read after that point.
            strPrm = "SELECT * FROM NomPrm WHERE NomPrm_Cve = @Cve"

            cmdNom = New SqlCommand(strPrm, cnnBDNom)
            cmdNom.Parameters.AddWithValue("@Cve", strClave)
            ' Gives the adapter's select command the same query and key. This method itself reads
            ' only through cmdNom.
            dapNom.SelectCommand = New SqlCommand(strPrm, cnnBDNom)
            dapNom.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            darNom = cmdNom.ExecuteReader
            ' Only the first matching row is used. With no row, every variable keeps whatever
            ' value it had before the call.
            If darNom.HasRows Then
                If darNom.Read Then
                    Try
                        ' GetDecimal throws on NULL or on a non-decimal column, and the handler
                        ' then substitutes the default. The same pattern repeats for every column
                        ' below.
                        modTca = darNom.GetDecimal(6)
                    Catch ex As Exception
                        modTca = 1
                    End Try
                    ' A stored zero is treated like a missing value, so modTca ends up 1 in both
                    ' cases.
                    If modTca = 0 Then modTca = 1
                    Try
                        modVecNom = darNom.GetString(11)
                    Catch ex As Exception
                        modVecNom = ""
                    End Try
                    ' The loaded value is also copied into a separate field. Later edits to the
                    ' module variable do not change this copy. The same pairing is repeated for
                    ' many fields below.
                    strVecSeg = modVecNom
                    Try
                        mdecAgu = darNom.GetDecimal(12)
                    Catch ex As Exception
                        mdecAgu = 0
                    End Try
                    decDiaAguAnt = mdecAgu
                    Try
                        mdecPri = darNom.GetDecimal(13)
                    Catch ex As Exception
                        mdecPri = 0
                    End Try
                    decPriVacAnt = mdecPri
                    Try
                        mdecUma = darNom.GetDecimal(23)
                    Catch ex As Exception
                        mdecUma = 0
                    End Try
                    decSalMinAnt = mdecUma
                    Try
                        mdecSalMin = darNom.GetDecimal(24)
                    Catch ex As Exception
                        mdecSalMin = 0
                    End Try
                    decSalMinDFAnt = mdecSalMin
                    Try
                        mFecSalMin = darNom.GetDateTime(25)
                    Catch ex As Exception
                        mFecSalMin = Today
                    End Try
                    Try
                        mdecFacDiaMes = darNom.GetDecimal(26)
                    Catch ex As Exception
                        ' Unlike most numeric columns here, this one falls back to 30.4 rather
                        ' than 0.
                        mdecFacDiaMes = 30.4D
                    End Try
                    decFadiMeAnt = mdecFacDiaMes
                    Try
                        ' This string and modCveImss are not trimmed, unlike the later string
                        ' columns, so any padding stored in the column is kept.
                        modCveIspt = darNom.GetString(27)
                    Catch ex As Exception
                        modCveIspt = "01"
                    End Try
                    Try
                        modCveImss = darNom.GetString(28)
                    Catch ex As Exception
                        modCveImss = "08"
                    End Try
                    Try
                        modCveBan = darNom.GetString(33)
                    Catch ex As Exception
                        modCveBan = "01"
                    End Try
                    strBanAnt = modCveBan
                    Try
                        modTipPol = darNom.GetString(34)
                    Catch ex As Exception
                        modTipPol = "PD"
                    End Try
                    strTipPolAnt = modTipPol
                    Try
                        ' Trim removes stored padding. The trimmed text, not the raw column, is
                        ' what strForRecAnt receives.
                        modRecNom = darNom.GetString(37).Trim
                    Catch ex As Exception
                        modRecNom = "000"
                    End Try
                    strForRecAnt = modRecNom
                    Try
                        modEtiNom = darNom.GetString(38).Trim
                    Catch ex As Exception
                        modEtiNom = "000"
                    End Try
                    strForEtiAnt = modEtiNom
                    Try
                        modDecPtuImp = darNom.GetDecimal(39)
                    Catch ex As Exception
                        modDecPtuImp = 0
                    End Try
                    decPtuImpAnt = modDecPtuImp
                    Try
                        modDecPtuTop = darNom.GetDecimal(40)
                    Catch ex As Exception
                        modDecPtuTop = 0
                    End Try
                    decPtuTopAnt = modDecPtuTop
                    Try
                        modDecPtuPorTop = darNom.GetDecimal(41)
                    Catch ex As Exception
                        modDecPtuPorTop = 0
                    End Try
                    decPtuPorTopAnt = modDecPtuPorTop
                    Try
                        modDecDiasPptu = darNom.GetDecimal(42)
                    Catch ex As Exception
                        modDecDiasPptu = 0
                    End Try
                    decPtuDiasPant = modDecDiasPptu
                    Try
                        modDecDiasCPtu = darNom.GetDecimal(43)
                    Catch ex As Exception
                        modDecDiasCPtu = 0
                    End Try
                    decPtuDiasCant = modDecDiasCPtu
                    Try
                        modDecPorcDia = darNom.GetDecimal(44)
                    Catch ex As Exception
                        modDecPorcDia = 0
                    End Try
                    decPorcDiaAnt = modDecPorcDia
                    Try
                        modDecPorcImp = darNom.GetDecimal(45)
                    Catch ex As Exception
                        modDecPorcImp = 0
                    End Try
                    decPtuPorcImpAnt = modDecPorcImp
                    Try
                        mPathWord = darNom.GetString(46).Trim
                    Catch ex As Exception
                        mPathWord = ""
                    End Try
                    Try
                        mStrExt = darNom.GetString(47).Trim
                    Catch ex As Exception
                        mStrExt = "0"
                    End Try
                    ' Only "0" and "1" are mapped. Any other value, including an empty string,
                    ' leaves mDocExt with whatever it held before this call. For example, a stored
                    ' "2" keeps the previous extension.
                    Select Case mStrExt
                        Case "0" : mDocExt = ".rtf"
                        Case "1" : mDocExt = ".doc"
                    End Select
                    Try
                        modDecDiaBasAgu = darNom.GetDecimal(48)
                    Catch ex As Exception
                        modDecDiaBasAgu = CDec("0")
                    End Try
                    Try
                        mNomCont = darNom.GetString(49).Trim
                    Catch ex As Exception
                        mNomCont = ""
                    End Try
                    Try
                        mNomTest = darNom.GetString(50).Trim
                    Catch ex As Exception
                        mNomTest = ""
                    End Try
                    Try
                        modRecLiq = darNom.GetString(51).Trim
                    Catch ex As Exception
                        modRecLiq = "000"
                    End Try
                    strForLiqAnt = modRecLiq
                    Try
                        mForCred = darNom.GetString(54).Trim
                    Catch ex As Exception
                        mForCred = "000"
                    End Try
                    Try
                        mForTarj = darNom.GetString(55).Trim
                    Catch ex As Exception
                        mForTarj = "000"
                    End Try
                    Try
                        mForTarTie = darNom.GetString(56).Trim
                    Catch ex As Exception
                        mForTarTie = "000"
                    End Try
                    Try
                        mForEtiTar = darNom.GetString(57).Trim
                    Catch ex As Exception
                        mForEtiTar = "000"
                    End Try
                    Try
                        ' Convert.ToInt32 rounds the decimal to the nearest integer, with halves
                        ' going to the even number: 2.5 gives 2 and 3.5 gives 4. A value outside
                        ' the Int32 range throws OverflowException, which is caught here, so the
                        ' field becomes 0.
                        mDiasInc = Convert.ToInt32(darNom.GetDecimal(59))
                    Catch ex As Exception
                        mDiasInc = CInt("0")
                    End Try
                    Try
                        mDecSueIni = darNom.GetDecimal(61)
                    Catch ex As Exception
                        mDecSueIni = 0
                    End Try
                    decSueIni = mDecSueIni
                    Try
                        mDecSueInc = darNom.GetDecimal(62)
                    Catch ex As Exception
                        mDecSueInc = 0
                    End Try
                    decSueInc = mDecSueInc
                    Try
                        mdecSueFac = darNom.GetDecimal(63)
                    Catch ex As Exception
                        mdecSueFac = 0
                    End Try
                    decSueFac = mdecSueFac
                    Try
                        mDecModSal = darNom.GetDecimal(73)
                    Catch ex As Exception
                        mDecModSal = 0
                    End Try
                    decModSalAnt = mDecModSal
                    Try
                        mVecEsp = darNom.GetString(74).Trim
                    Catch ex As Exception
                        ' The fallback is a string of twenty "0" characters.
                        mVecEsp = StrDup(20, "0")
                    End Try
                    Try
                        mMetCal = darNom.GetInt32(75)
                    Catch ex As Exception
                        mMetCal = 0
                    End Try
                    ' This assignment sits outside any inner Try. An index past the combo's item
                    ' count throws, which jumps to the outer handler, skips all remaining columns
                    ' and leaves bolExisteRegistro False.
                    cmbMetCal.SelectedIndex = mMetCal
                    Try
                        mdecLimFonAho = darNom.GetDecimal(76)
                    Catch ex As Exception
                        mdecLimFonAho = 0
                    End Try
                    Try
                        ' Uses the same rounding as mDiasInc. For example, 7.5 becomes 8.
                        mdecMaxHrs = Convert.ToInt32(darNom.GetDecimal(77))
                    Catch ex As Exception
                        mdecMaxHrs = 0
                    End Try
                    Try
                        ' A missing or invalid value falls back to 2, not 0.
                        mintTipNom = darNom.GetInt32(78)
                    Catch ex As Exception
                        mintTipNom = 2
                    End Try
                    Try
                        mNumPac = darNom.GetInt32(99)
                    Catch ex As Exception
                        mNumPac = 0
                    End Try
                    ' Negative values are clamped to 0, so a stored -1 selects the first item
                    ' instead of clearing the selection. Values above the item count are not
                    ' clamped and still throw at the next line.
                    If mNumPac < 0 Then mNumPac = 0
                    cmbPac.SelectedIndex = mNumPac
                    Try
                        mUsuPac = darNom.GetString(100).Trim
                    Catch ex As Exception
                        mUsuPac = ""
                    End Try
                    ' The text box shows the trimmed value, or an empty string when the column is
                    ' NULL.
                    txtUsuPac.Text = mUsuPac
                    Try
                        mPswPac = darNom.GetString(101).Trim
                    Catch ex As Exception
                        mPswPac = ""
                    End Try
                    txtPswPac.Text = mPswPac
                    Try
                        mBasePunt = darNom.GetDecimal(102)
                    Catch ex As Exception
                        mBasePunt = 0
                    End Try
                    Try
                        mBaseDesp1 = darNom.GetDecimal(103)
                    Catch ex As Exception
                        mBaseDesp1 = 0
                    End Try
                    Try
                        mBaseDesp2 = darNom.GetDecimal(104)
                    Catch ex As Exception
                        mBaseDesp2 = 0
                    End Try
                    Try
                        mPorcDesp2 = darNom.GetDecimal(105)
                    Catch ex As Exception
                        mPorcDesp2 = 0
                    End Try
                    Try
                        mFacFondAho = darNom.GetDecimal(106)
                    Catch ex As Exception
                        mFacFondAho = 0
                    End Try
                    Try
                        mPorcFondAho = darNom.GetDecimal(107)
                    Catch ex As Exception
                        mPorcFondAho = 0
                    End Try
                    Try
                        mPorcValeDesp = darNom.GetDecimal(108)
                    Catch ex As Exception
                        mPorcValeDesp = 0
                    End Try
                    Try
                        mPorPuntImss = darNom.GetDecimal(109)
                    Catch ex As Exception
                        mPorPuntImss = 0
                    End Try
                    Try
                        mPorDespImss = darNom.GetDecimal(110)
                    Catch ex As Exception
                        mPorDespImss = 0
                    End Try
                    Try
                        mPorAsist = darNom.GetDecimal(111)
                    Catch ex As Exception
                        mPorAsist = 0
                    End Try
                    Try
                        mPorPunt = darNom.GetDecimal(112)
                    Catch ex As Exception
                        mPorPunt = 0
                    End Try
                    Try
                        ' This column and the next two fall back to non-zero constants (1.8, 35
                        ' and 82.22) rather than 0.
                        mPorImpEdo = darNom.GetDecimal(116)
                    Catch ex As Exception
                        mPorImpEdo = 1.8D
                    End Try
                    Try
                        mPorImpEdu = darNom.GetDecimal(117)
                    Catch ex As Exception
                        mPorImpEdu = 35
                    End Try
                    Try
                        mdecUmi = darNom.GetDecimal(118)
                    Catch ex As Exception
                        mdecUmi = 82.22D
                    End Try
                    Try
                        ' GetInt32 requires an integer column, and the fallback here is 15.
                        mintDiaGra = darNom.GetInt32(122)
                    Catch ex As Exception
                        mintDiaGra = 15
                    End Try
                    ' The flag is reached only after every column and control assignment has
                    ' succeeded.
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            ' The exception is shown and not rethrown. Callers learn of the failure only through
            ' bolExisteRegistro staying False.
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally runs on success, on error and on the no-row path, so the connection is
            ' released in every case. Closing a connection that never opened does not throw.
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub

#End Region

End Class
