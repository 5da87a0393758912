' Loads the payroll parameter row whose key equals strClave from table NomPrm into the form's
' shared fields, by opening cnnBDNom, running a parameterized query and reading only the first
' returned row. Each column is read by its position in its own Try block, so a NULL or a type
' mismatch gives that field a fixed fallback instead of stopping the load. Some values are derived
' on the way, such as the padded month, the city and state text, the PTU ceiling, the document
' extension and the street with number. Leer_Ciudad and Leer_Banco are called in the middle of the
' read, right after the keys they follow. Four combo boxes are positioned from stored indexes, and
' their selected items are copied into fields, so those values come from the combo lists and not
' from the table.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System
Imports System.Data
Imports System.Linq

Imports System.Text


Partial Public Class frmNom_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the shared fields from the parameter row. The connection is opened here and always
    ''' closed in Finally, so cnnBDNom must not already be open when this is called. When no row
    ''' matches strClave, every field keeps whatever value it held before the call.
    ''' </summary>
    Private Sub Leer_Parametros()

        Try

            bolExisteRegistro = False

            With cnnBDNom

                ' The connection string comes from modstrcnnBDNom; Open throws if it is empty or
                ' invalid, and the outer Catch then reports the error.
                .ConnectionString = modstrcnnBDNom

                .Open()

            End With


            ' The query is SELECT *, so every GetXxx(n) below reads by ordinal position. Adding,
            ' removing or reordering columns in NomPrm shifts every field read after that point.
            strPrm = "SELECT * FROM NomPrm" & " WHERE NomPrm_Cve = @NomPrm_Cve"


            cmdNom = New SqlClient.SqlCommand(strPrm, cnnBDNom)
            ' The key is bound as a parameter instead of being joined into the SQL text.
            cmdNom.Parameters.AddWithValue("@NomPrm_Cve", strClave)

            dapNom.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDNom)
            dapNom.SelectCommand.Parameters.AddWithValue("@NomPrm_Cve", strClave)

            ' Ordinals 0, 7 to 10, 27 to 31, 79 to 84, 86, 87 and 89 to 95 are never read here.
            darNom = cmdNom.ExecuteReader

            If darNom.HasRows Then

                ' Only the first matching row is used; any further rows with the same key are
                ' ignored.
                If darNom.Read() Then


                    ' The same pattern repeats for each field. GetString and GetDecimal throw on a
                    ' DBNull value or on a column of another type, and the local Catch puts in the
                    ' fallback so the remaining columns are still read.
                    Try
                        modMesOpe = darNom.GetString(1)

                        ' Left-pads the month to two digits: "3" becomes "03" and "12" stays "12".
                        ' A trimmed value longer than two characters, such as "123", gives StrDup
                        ' a negative count, which throws, so the month falls back to "01".
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim

                    Catch ex As Exception

                        modMesOpe = "01"

                    End Try

                    Try
                        modDom = darNom.GetString(2).Trim
                    Catch ex As Exception
                        modDom = ""
                    End Try


                    Try
                        modCol = darNom.GetString(3).Trim
                    Catch ex As Exception
                        modCol = ""
                    End Try


                    Try
                        modCveCiu = darNom.GetString(4).Trim
                    Catch ex As Exception
                        modCveCiu = ""
                    End Try

                    ' Runs after modCveCiu is set, and before strCiu and strEdo are combined on
                    ' the next step.
                    Leer_Ciudad()


                    Try
                        ' If either strCiu or strEdo is Nothing, Trim throws and modCiu becomes
                        ' empty; otherwise the result has the form "city, state".
                        modCiu = strCiu.Trim + ", " + strEdo.Trim
                    Catch ex As Exception
                        modCiu = ""
                    End Try


                    Try
                        modRfc = darNom.GetString(5).Trim
                    Catch ex As Exception
                        modRfc = ""
                    End Try
                    ' The value is copied to mRfcEmisor here, so later changes to modRfc are not
                    ' reflected in it.
                    mRfcEmisor = modRfc


                    Try
                        modTca = darNom.GetDecimal(6)
                    Catch ex As Exception
                        modTca = 1
                    End Try

                    Try
                        ' This value is not trimmed, unlike most strings here, so any padding
                        ' stored in the column is kept as it stands.
                        modVecNom = darNom.GetString(11)
                    Catch ex As Exception
                        modVecNom = ""
                    End Try

                    Try
                        mdecAgu = darNom.GetDecimal(12)
                    Catch ex As Exception
                        mdecAgu = 0
                    End Try

                    Try
                        mdecPri = darNom.GetDecimal(13)
                    Catch ex As Exception
                        mdecPri = 1
                    End Try


                    Try
                        modCp = darNom.GetString(14).Trim
                    Catch ex As Exception
                        modCp = ""
                    End Try
                    ' Copied to mCpEmisor, in the same way that the RFC is copied above.
                    mCpEmisor = modCp


                    Try
                        modFol = darNom.GetString(15).Trim
                    Catch ex As Exception
                        modFol = ""
                    End Try
                    ' modFolio takes the same value as modFol.
                    modFolio = modFol

                    Try
                        modTel = darNom.GetString(16).Trim
                    Catch ex As Exception
                        modTel = ""
                    End Try

                    Try
                        modfax = darNom.GetString(17).Trim
                    Catch ex As Exception
                        modfax = ""
                    End Try

                    Try
                        modEma = darNom.GetString(18).Trim
                    Catch ex As Exception
                        modEma = ""
                    End Try

                    Try
                        modImss = darNom.GetString(19).Trim
                    Catch ex As Exception
                        modImss = ""
                    End Try

                    Try
                        modInf = darNom.GetString(20).Trim
                    Catch ex As Exception
                        modInf = ""
                    End Try

                    Try
                        modZon = darNom.GetString(21).Trim
                    Catch ex As Exception
                        ' The fallback is two characters, a zero followed by a space, not "0".
                        modZon = "0 "
                    End Try

                    Try
                        modNomCom = darNom.GetString(22).Trim
                    Catch ex As Exception
                        modNomCom = ""
                    End Try

                    Try
                        mdecUma = darNom.GetDecimal(23)
                    Catch ex As Exception
                        mdecUma = 0
                    End Try

                    Try
                        mdecSalMin = darNom.GetDecimal(24)
                    Catch ex As Exception
                        mdecSalMin = 0
                    End Try

                    Try
                        mFecSalMin = darNom.GetDateTime(25)
                    Catch ex As Exception
                        ' With no stored date, the current date is used.
                        mFecSalMin = Today
                    End Try

                    Try
                        mdecFacDiaMes = darNom.GetDecimal(26)
                    Catch ex As Exception
                        ' A fixed fallback of 30.4 is used when the column is NULL or not decimal.
                        mdecFacDiaMes = 30.4D
                    End Try


                    Try
                        ' GetInt32 needs an int column; a NULL or another integer type throws,
                        ' which falls back to 1.
                        mintFolNom = darNom.GetInt32(32)
                    Catch ex As Exception
                        mintFolNom = 1
                    End Try


                    Try
                        modCveBan = darNom.GetString(33)
                    Catch ex As Exception
                        modCveBan = "01"
                    End Try

                    ' Runs after modCveBan is set, so it sees either the stored bank key or the
                    ' "01" fallback.
                    Leer_Banco()

                    Try
                        modTipPol = darNom.GetString(34)
                    Catch ex As Exception
                        modTipPol = "PD"
                    End Try

                    Try
                        modCtaSub = darNom.GetString(35).Trim
                    Catch ex As Exception
                        modCtaSub = ""
                    End Try

                    Try
                        modNomCtaSub = darNom.GetString(36).Trim
                    Catch ex As Exception
                        modNomCtaSub = ""
                    End Try

                    Try
                        modRecNom = darNom.GetString(37).Trim
                    Catch ex As Exception
                        modRecNom = "000"
                    End Try

                    Try
                        modEtiNom = darNom.GetString(38).Trim
                    Catch ex As Exception
                        modEtiNom = "000"
                    End Try


                    Try
                        modDecPtuImp = darNom.GetDecimal(39)
                    Catch ex As Exception
                        modDecPtuImp = 0
                    End Try

                    Try
                        modDecPtuTop = darNom.GetDecimal(40)
                    Catch ex As Exception
                        modDecPtuTop = 0
                    End Try

                    Try
                        modDecPtuPorTop = darNom.GetDecimal(41)
                    Catch ex As Exception
                        modDecPtuPorTop = 0
                    End Try

                    ' Raises the PTU top by its percentage. For example, a top of 1000 and a
                    ' percentage of 10 give 1000 × (1 + 10/100) = 1100. With both at 0 the result
                    ' is 0.
                    modDecPtuTopMax = modDecPtuTop * (1 + (modDecPtuPorTop / 100))

                    Try
                        modDecDiasPptu = darNom.GetDecimal(42)
                    Catch ex As Exception
                        modDecDiasPptu = 0
                    End Try

                    Try
                        modDecDiasCPtu = darNom.GetDecimal(43)
                    Catch ex As Exception
                        modDecDiasCPtu = 0
                    End Try

                    Try
                        modDecPorcDia = darNom.GetDecimal(44)
                    Catch ex As Exception
                        modDecPorcDia = 0
                    End Try

                    Try
                        modDecPorcImp = darNom.GetDecimal(45)
                    Catch ex As Exception
                        modDecPorcImp = 0
                    End Try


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

                    ' A stored "0" gives ".rtf" and "1" gives ".doc". Any other value leaves
                    ' mDocExt as it was before this call.
                    Select Case mStrExt
                        Case "0"
                            mDocExt = ".rtf"
                        Case "1"
                            mDocExt = ".doc"
                    End Select

                    Try
                        modDecDiaBasAgu = darNom.GetDecimal(48)
                    Catch ex As Exception
                        modDecDiaBasAgu = "0"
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

                    Try
                        modNomRepLeg = darNom.GetString(52).Trim
                    Catch ex As Exception
                        modNomRepLeg = ""
                    End Try

                    Try
                        modRfcRepLeg = darNom.GetString(53).Trim
                    Catch ex As Exception
                        modRfcRepLeg = ""
                    End Try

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
                        modEntFed = darNom.GetString(58).Trim
                    Catch ex As Exception
                        modEntFed = "0 "
                    End Try

                    Try
                        ' CInt rounds the stored decimal using banker's rounding: 2.5 becomes 2,
                        ' 3.5 becomes 4 and 2.6 becomes 3.
                        mDiasInc = CInt(darNom.GetDecimal(59))
                    Catch ex As Exception
                        mDiasInc = "0"
                    End Try

                    Try
                        modVecRep = darNom.GetString(60)
                    Catch ex As Exception
                        ' If the column cannot be read, the fallback is a string of 250 zero
                        ' characters.
                        modVecRep = StrDup(250, "0")
                    End Try

                    Try
                        mDecSueIni = darNom.GetDecimal(61)
                    Catch ex As Exception
                        mDecSueIni = 0
                    End Try
                    ' A stored zero is treated the same as a missing value, so mDecSueIni is never
                    ' 0 after this line.
                    If mDecSueIni = 0 Then mDecSueIni = 5000

                    Try
                        mDecSueInc = darNom.GetDecimal(62)
                    Catch ex As Exception
                        mDecSueInc = 0
                    End Try
                    ' A zero here is also replaced, in this case by 1000.
                    If mDecSueInc = 0 Then mDecSueInc = 1000

                    Try

                        mdecSueFac = darNom.GetDecimal(63)

                    Catch ex As Exception

                        mdecSueFac = 0

                    End Try

                    ' The zero check happens after the Try, so both a stored 0 and a read failure
                    ' end up as 1.0452.
                    If mdecSueFac = 0 Then mdecSueFac = 1.0452D


                    Try
                        mSvrSmtp = darNom.GetString(64).Trim
                    Catch ex As Exception
                        ' With no stored server name, a fixed SMTP host name is used.
                        mSvrSmtp = "smtp.live.com"
                    End Try

                    Try
                        mCveSmtp = darNom.GetString(65).Trim
                    Catch ex As Exception
                        mCveSmtp = ""
                    End Try

                    Try
                        mSegSmtp = darNom.GetString(66).Trim
                    Catch ex As Exception
                        mSegSmtp = "0"
                    End Try

                    Try
                        mPtoSmtp = darNom.GetString(67).Trim
                    Catch ex As Exception
                        ' The port is kept as text; the fallback is "587".
                        mPtoSmtp = "587"
                    End Try

                    Try
                        mDeEmi = darNom.GetString(68).Trim
                    Catch ex As Exception
                        mDeEmi = ""
                    End Try

                    Try
                        mPswEmi = darNom.GetString(69).Trim
                    Catch ex As Exception
                        mPswEmi = ""
                    End Try

                    Try
                        mAsuEmi = darNom.GetString(70).Trim
                    Catch ex As Exception
                        mAsuEmi = ""
                    End Try

                    Try
                        mMsgEmi = darNom.GetString(71).Trim
                    Catch ex As Exception
                        mMsgEmi = ""
                    End Try

                    Try
                        mCopia = darNom.GetString(72).Trim
                    Catch ex As Exception
                        mCopia = ""
                    End Try

                    Try
                        mDecModSal = darNom.GetDecimal(73)
                    Catch ex As Exception
                        mDecModSal = 0
                    End Try

                    Try
                        mVecEsp = darNom.GetString(74).Trim
                    Catch ex As Exception
                        ' The fallback is a string of 20 zero characters.
                        mVecEsp = StrDup(20, "0")
                    End Try

                    Try
                        mMetCal = darNom.GetInt32(75)
                    Catch ex As Exception
                        mMetCal = 0
                    End Try

                    Try
                        mdecLimFonAho = darNom.GetDecimal(76)
                    Catch ex As Exception
                        mdecLimFonAho = 0
                    End Try


                    Try
                        mdecMaxHrs = darNom.GetDecimal(77)
                    Catch ex As Exception
                        mdecMaxHrs = 0
                    End Try

                    Try
                        mintTipNom = darNom.GetInt32(78)
                    Catch ex As Exception
                        ' The fallback for this field is 2, not 0.
                        mintTipNom = 2
                    End Try

                    Try
                        modNumEmi = darNom.GetString(85).Trim
                    Catch ex As Exception
                        modNumEmi = ""
                    End Try


                    ' Joins the street and the number with a single space. For example, "Av
                    ' Central" and "12" give "Av Central 12". An empty number still leaves a
                    ' trailing space.
                    modDomNum = modDom + " " + modNumEmi


                    Try
                        mLugExp = darNom.GetString(88).Trim
                    Catch ex As Exception
                        mLugExp = ""
                    End Try

                    Try
                        mintForPag = darNom.GetInt32(96)
                    Catch ex As Exception
                        mintForPag = 0
                    End Try


                    Try
                        ' Setting SelectedIndex past the end of the list throws, and the Catch
                        ' then selects item 20. That fallback needs the list to hold at least 21
                        ' items, or the exception reaches the outer handler.
                        cmbForPag.SelectedIndex = mintForPag
                    Catch ex As Exception
                        cmbForPag.SelectedIndex = 20
                    End Try

                    ' mForPag holds the combo's item text, not the stored index.
                    mForPag = cmbForPag.SelectedItem

                    Try
                        mintMetPag = darNom.GetInt32(97)
                    Catch ex As Exception

                        mintMetPag = 0

                    End Try


                    Try
                        ' An out-of-range stored index falls back to the first item in the list.
                        cmbMetPag.SelectedIndex = mintMetPag
                    Catch ex As Exception
                        cmbMetPag.SelectedIndex = 0
                    End Try

                    mMetPag = cmbMetPag.SelectedItem


                    ' mMetPagDes gets the same item as mMetPag.
                    mMetPagDes = mMetPag


                    Try
                        mintCondPago = darNom.GetInt32(98)
                    Catch ex As Exception
                        mintCondPago = 0
                    End Try
                    ' An out-of-range stored index falls back to item 0, so the remaining
                    ' fields are still read.
                    Try
                        cmbCondPago.SelectedIndex = mintCondPago
                    Catch ex As Exception
                        cmbCondPago.SelectedIndex = 0
                    End Try

                    ' mCondPag takes the item shown in the combo after the fallback, if one was
                    ' needed.
                    mCondPag = cmbCondPago.SelectedItem
                    Try
                        mNumPac = darNom.GetInt32(99)
                    Catch ex As Exception
                        mNumPac = 0
                    End Try

                    ' A negative stored count is clamped to 0; a NULL value also ends up as 0.
                    If mNumPac < 0 Then
                        mNumPac = 0
                    End If

                    Try
                        mUsuPac = darNom.GetString(100).Trim
                    Catch ex As Exception
                        mUsuPac = ""
                    End Try

                    Try
                        mPswPac = darNom.GetString(101).Trim
                    Catch ex As Exception
                        mPswPac = ""
                    End Try

                    Try
                        ' This block and the next ten read decimals from columns 102 to 112 in
                        ' order, each falling back to 0.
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
                        mCurpEmisor = darNom.GetString(113).Trim
                    Catch ex As Exception
                        mCurpEmisor = ""
                    End Try

                    Try
                        mintRegFis = darNom.GetInt32(114)
                    Catch ex As Exception
                        mintRegFis = 0
                    End Try
                    Try
                        ' The same fallback applies: an index outside the list selects item 0.
                        cmbRegFis.SelectedIndex = mintRegFis
                    Catch ex As Exception
                        cmbRegFis.SelectedIndex = 0
                    End Try
                    mRegFis = cmbRegFis.SelectedItem

                    ' strCveSat receives the same regime item that was just stored in mRegFis.
                    strCveSat = mRegFis

                    Try
                        mintUsoCfdi = darNom.GetInt32(115)
                    Catch ex As Exception
                        ' The fallback index is 21, which is used when positioning cmbUsoCfdi
                        ' below.
                        mintUsoCfdi = 21
                    End Try


                    Try
                        mPorImpEdo = darNom.GetDecimal(116)
                    Catch ex As Exception
                        mPorImpEdo = 1.8D
                    End Try


                    Try
                        mPorImpEdu = darNom.GetDecimal(117)
                    Catch ex As Exception
                        mPorImpEdu = 35
                    End Try


                    ' This runs after the two percentages are read, so mintUsoCfdi is already set,
                    ' either from the table or to 21.
                    cmbUsoCfdi.SelectedIndex = mintUsoCfdi

                    mUsoCfdi = cmbUsoCfdi.SelectedItem


                    Try
                        mdecUmi = darNom.GetDecimal(118)
                    Catch ex As Exception
                        ' A fixed fallback of 82.22 is used when the column is NULL or not
                        ' decimal.
                        mdecUmi = 82.22D
                    End Try


                End If

            End If

        Catch ex As Exception
            ' Any error not handled by a per-field Try, such as a failed Open or query, is shown
            ' in a message box. Fields assigned before the error keep their new values, and the
            ' rest keep their old ones.
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The command and the adapter are disposed whether or not the read succeeded.
            cmdNom.Dispose()
            dapNom.Dispose()
            ' The reader is closed before the connection, and only if ExecuteReader actually
            ' produced one.
            If darNom IsNot Nothing Then darNom.Close()

            ' The connection is closed and disposed on every path, so the next call can set
            ' ConnectionString and open it again.
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub


End Class
