''' <summary>
''' Global state shared by every form: values loaded at start-up, or set by one screen and read by
''' another. Fields without an initializer start as Nothing (String, Image), 0 (numeric), False
''' (Boolean) or #1/1/0001# (Date), so readers must cope with those values until something assigns
''' them.
''' </summary>
Module Module1
    ''' <summary>
    ''' Unlike modPswSql further down, which starts as Nothing, these two fields get their text when
    ''' the module is initialized, before any code reads them. They are Public and not Const, so any
    ''' code can overwrite them afterwards.
    ''' </summary>
    Public modPswSqlNew As String = "<SQL_PASSWORD>"
    Public modSa As String = "sa"
    ''' <summary>
    ''' The backslash forms are Windows paths that include a drive. The forward-slash forms below
    ''' have no drive letter.
    ''' </summary>
    Public modPathVenta As String = "C:\BDrive\ZBack"
    ''' <summary>
    ''' No trailing slash here, while modPathVentaStd2 and modPathVentaRes2 end in one. Code that
    ''' appends a file name must match the variant it uses, or it gets a doubled or a missing
    ''' separator.
    ''' </summary>
    Public modPathVenta2 As String = "/BDrive/ZBack"
    ''' <summary>
    ''' modPathVentaStd starts with the same text as modPathVenta, and the Res pair points at ZBack2
    ''' instead of ZBack. Each is an independent String, so reassigning one leaves the others
    ''' unchanged, and code that expects the Std copy to follow modPathVenta has to assign both.
    ''' </summary>
    Public modPathVentaStd As String = "C:\BDrive\ZBack"
    Public modPathVentaStd2 As String = "/BDrive/ZBack/"
    Public modPathVentaRes As String = "C:\BDrive\ZBack2"
    Public modPathVentaRes2 As String = "/BDrive/ZBack2/"

    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so calls such as modPathUrl.Trim() or .Length
    ''' work before anything assigns it. mPathUrl is a separate field further down and starts as
    ''' Nothing.
    ''' </summary>
    Public modPathUrl As String = ""
    ''' <summary>
    ''' These paths are relative to a drive root. Each starts with a backslash and has none at the
    ''' end, so callers prefix a drive such as "C:" and append "\name".
    ''' </summary>
    Public modPathDirSie As String = "\Sistemas SIERRA"
    Public modPathDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
    Public modPathDirIns As String = "\Costos\Insumos"
    Public modPathDirRec As String = "\Costos\Recetas"
    Public modPathSierraDocs As String = "\SierraDocs"
    ''' <summary>
    ''' Each nested path repeats its parent as literal text instead of being built from it, so
    ''' modPathInsumos equals modPathSierraDocsBitMaps &amp; "\Insumos" only by value. Changing
    ''' modPathSierraDocs at run time does not move the BitMaps, Insumos or Recetas folders.
    ''' </summary>
    Public modPathSierraDocsBitMaps As String = "\SierraDocs\BitMaps"
    Public modPathInsumos As String = "\SierraDocs\BitMaps\Insumos"
    Public modPathRecetas As String = "\SierraDocs\BitMaps\Recetas"
    Public modPathDirLog As String = "\Nomina\Logos"

    ''' <summary>
    ''' modSistema is kept as text so the leading zero survives. As a number it would become 6.
    ''' </summary>
    Public modVersionSoftware As String = "Ago-2008"
    Public modSistema As String = "06"
    ''' <summary>
    ''' An ordinary Integer with no link to modSistema; nothing in this module compares the two.
    ''' </summary>
    Public modMaxSistemas As Integer = 50
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps the first two characters of the current directory, which is the
    ''' drive. With CurDir() = "D:\Apps\Nom" this gives "D:\SierraDocs\Imag". It is evaluated once,
    ''' when the module is initialized, so a later change of directory does not move these four
    ''' paths. From a UNC directory such as "\\srv\share" the prefix is "\\" rather than a drive.
    ''' </summary>
    Public modPathImag As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Imag"
    Public modPathPdf As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdf"
    Public modPathLics As String = Mid(CurDir(), 1, 2) & "\SierraLics"
    ''' <summary>
    ''' Mid is 1-based and does not throw when the string is shorter than requested, so a current
    ''' directory of fewer than two characters just yields a shorter prefix.
    ''' </summary>
    Public modPathBD As String = Mid(CurDir(), 1, 2) & "\SierraBD"

    ''' <summary>
    ''' Connection and database values start as Nothing and are filled in at run time. String
    ''' concatenation treats Nothing as an empty string, but calling a method such as Trim on one
    ''' throws.
    ''' </summary>
    Public modSvrSql As String
    ''' <summary>
    ''' modSvrSql and modNomSvrSql are two separate server fields, and modPswSql is separate from
    ''' modPswSqlNew and mPswSql. Each starts as Nothing, and nothing here copies one into another.
    ''' </summary>
    Public modNomSvrSql As String
    Public modPswSql As String
    Public modAccBD As String
    Public modAccBD2 As String
    ''' <summary>
    ''' modCnx, the modstrcnn fields and modConVta are separate Strings. Nothing in this module
    ''' builds a connection string from modSvrSql, modPswSql or the database names, so each must be
    ''' assigned before a reader uses it.
    ''' </summary>
    Public modCnx As String
    Public mLicPc As String
    Public mLicAutPc As String
    Public modstrBDSEG As String
    Public modstrCnnBDSEG As String
    Public modstrBDOpe As String
    Public modstrcnnBDOpe As String
    Public modstrBDNom As String
    Public modstrcnnBDNom As String
    Public modstrBDCnt As String
    Public modstrcnnBDCnt As String
    Public modPathEmpleados As String
    ''' <summary>
    ''' Assigning a new Image to this field does not dispose the one it replaces. modstrImagen is a
    ''' separate String that nothing here keeps in step with it.
    ''' </summary>
    Public modImagen As Image
    Public modstrImagen As String

    Public modPathBan As String
    Public modConVta As String

    ''' <summary>
    ''' Stays False until something grants access.
    ''' </summary>
    Public modAccesoAutorizado As Boolean

    Public modNombreEmpresa As String
    Public modNombreUsuario As String
    Public mSup As String
    Public mCat As String
    Public mSub As String
    Public mPlu As String
    Public modLogoSierra As String
    Public modLogoGrande As String
    Public modLogoChico As String
    Public modLogoSolo As String
    Public modSierraNet As String
    Public modImp As String
    Public modClaveNomVales As String
    Public modClaveLicencia As String
    Public modCodigo As String
    Public modClaveIns As String
    Public modClaveNom As String
    Public modClaveUco As String
    Public modClaveBas As String
    Public modClaveRec As String
    Public modGpoSel As String
    Public modMarTip As String
    Public modPorc As String
    Public modClaveUpc As String
    Public modCanImp As String
    Public modConcContab As String
    Public modClaveCec As String
    Public modNomCec As String
    ''' <summary>
    ''' strCveCla and strCveDep are module-level Public fields like the rest, even without the mod
    ''' prefix. modClaveCla, modClaveDep, mStrCveCla and mStrCveDep further down are four more
    ''' separate variables, so a value written to one set is not seen through the others.
    ''' </summary>
    Public strCveCla As String
    Public strCveDep As String
    Public modPassword As String
    Public modPasswordAcceso As String
    Public modClaveUsuario As String
    Public modClaveLoc As String
    ''' <summary>
    ''' modNombeLoc here and modNombreLoc a few lines down are two distinct fields, so a value
    ''' assigned to one is not visible through the other.
    ''' </summary>
    Public modNombeLoc As String
    Public modUrl As String
    ''' <summary>
    ''' Registra_seguridad reads this pair, not modClaveUsuario and modNombreUsuario above. The log
    ''' therefore shows whatever the Acceso pair holds, whatever the other two contain.
    ''' </summary>
    Public modClaveUsuarioAcceso As String
    Public modNombreUsuarioAcceso As String
    Public modTipo As String
    Public modNombreLoc As String
    Public modMsg As String
    ''' <summary>
    ''' Dates such as modFec, modFecImp and modFecSta are held as String, not Date, so no format is
    ''' enforced here. Each reader must parse whatever text its writer stored.
    ''' </summary>
    Public modFec As String
    Public mPswSie As String
    Public modAutorizaciones As String
    Public modAno As String
    Public modOpciones As String
    Public modFecImp As String
    Public modFecSta As String
    Public modPolCheck As String
    Public modForCve As String
    Public mCveSat As String
    Public modVectorAnos As String
    Public modVecSel As String
    Public modClaveGpo As String
    Public modClaveSel As String
    Public modStrSort As String
    Public modStrFiltro As String
    Public modClave As String
    Public modNol As String
    Public modNoc As String
    ''' <summary>
    ''' Integer fields start at 0, which a reader cannot tell apart from an assigned 0.
    ''' </summary>
    Public modRep As Integer
    Public modRepBas As Integer
    Public modRepRec As Integer
    Public modStaRep As Integer
    Public modTip As Integer
    Public modRecVer As Integer
    Public modRecPv As Integer
    Public modRecMc As Integer
    Public modTotRec As Integer
    Public mEmps As Integer
    Public modInsMp As Integer
    Public modInsMo As Integer
    Public modInsEq As Integer
    Public modBas As Integer
    Public modIns As Integer
    Public modAli As Integer
    Public modBeb As Integer
    Public modTotPlus As Integer
    Public modPlus As Integer
    Public modTipCom As Integer
    ''' <summary>
    ''' Declared String even though the counters just above are Integer. Combining it with them
    ''' needs a conversion, which throws InvalidCastException for text that is not a number, such as
    ''' an empty string.
    ''' </summary>
    Public modInsTot As String
    Public modDes As String
    Public modClaveIva As String
    Public modTip2 As String
    Public modGrupo As String
    Public modNombreGrupo As String
    Public modClaveCiudad As String
    Public modClavePol As String
    Public modClaveAlm As String
    Public modClaveCnt As String
    Public modNomCta As String
    Public modVecCC As String
    Public modCtaContab As String
    Public modCtaIva As String
    Public modNomCtaIva As String
    Public mstrFolNom As String
    Public modCtaComPrv As String
    Public modNomComPrv As String
    Public modCtaComCli As String
    Public modNomComCli As String
    Public modClaveDep As String
    Public modClaveCla As String
    Public modClaveEmp As String
    Public modClavePue As String
    Public modRepIns As Integer
    Public modIntCnx As Integer
    Public modSort As Integer
    Public modHabIngDed As Integer
    Public modStaPre As Integer
    Public mintFolNom As Integer
    Public modTipNom As Integer
    Public modTipRep As Integer
    Public mintTipNom As Integer
    Public modCveAgu As String
    Public modCvePtu As String
    Public modCvePriVac As String
    Public modCvePriDom As String
    Public modCveHorExt As String
    Public modCveIndem As String
    Public modCvePriAntig As String
    Public modCveInfo As String
    Public modCveComp As String
    Public modDescPro As String
    Public mPathWord As String
    Public mStrExt As String
    Public mDocExt As String
    Public mMes As String
    Public mNomCont As String
    Public mNomTest As String
    Public modRecLiq As String
    Public mVecEsp As String
    ''' <summary>
    ''' Decimal fields start at 0D and keep base-10 values exactly, so 0.1D + 0.2D equals 0.3D with
    ''' none of the binary rounding error Double would add.
    ''' </summary>
    Public mod1000 As Decimal
    Public mod500 As Decimal
    Public mod200 As Decimal
    Public mod100 As Decimal
    Public mod50 As Decimal
    Public mod20 As Decimal
    Public mod10 As Decimal
    Public mod5 As Decimal
    Public mod2 As Decimal
    Public mod1 As Decimal
    Public modDecNeto As Decimal
    Public mTotPercep As Decimal
    Public modp50 As Decimal
    Public modp20 As Decimal
    Public modp10 As Decimal
    Public modp5 As Decimal
    Public modp1 As Decimal
    Public mdecSueFac As Decimal
    Public mDecModSal As Decimal
    Public mPorImpEdo As Decimal
    Public mPorImpEdu As Decimal
    Public mImpEdo As Decimal
    Public mImpEdu As Decimal
    ''' <summary>
    ''' modintNumEmp is an Integer, separate from the String mNumEmp further down; writing one
    ''' leaves the other as it was.
    ''' </summary>
    Public modintNumEmp As Integer
    Public modAltEmp As Integer
    Public modBajEmp As Integer
    Public modModEmp As Integer
    Public mBan As Integer
    Public mVac As Integer
    Public mDiasInc As Integer
    Public mCieAnu As Integer
    Public mStaOpc As Integer
    Public mIntCnt As Integer
    Public mTipRep As Integer
    Public mAntig As Integer
    ''' <summary>
    ''' Declared Decimal despite its dbl prefix, so it follows Decimal arithmetic and defaults to
    ''' 0D.
    ''' </summary>
    Public mdblLic As Decimal
    Public modMac As String
    ''' <summary>
    ''' Starts False like modAccesoAutorizado, but it is a separate flag, and setting one does not
    ''' set the other.
    ''' </summary>
    Public modAutorizaLicencia As Boolean
    Public modBalRes As String
    Public modCtaRes As String
    Public modCtaAju As String
    Public modStaExhRep As String
    Public modTit As String
    Public modSalPrm As String
    Public modSalPrmDia As String
    Public modVecSup As String
    Public modVecPrm As String
    Public modVecRep As String
    Public modIva As String
    Public modIvaInc As String
    Public modFechas As String
    Public modTitRep As String
    Public modTitRep2 As String
    Public modTitRep3 As String
    ''' <summary>
    ''' modDecIva is a Decimal independent of the String modIva above; nothing in this module
    ''' converts one into the other.
    ''' </summary>
    Public modDecIva As Decimal
    Public modDecUsoHer As Decimal
    Public modDecInd As Decimal
    Public modPctoMin As Decimal
    Public modPctoMax As Decimal
    Public modRecMin As Decimal
    Public modRecMax As Decimal
    Public modNomMes As String
    Public modDia As String
    Public modMesOpe As String
    Public modVecAud As String
    Public modExhPol As String
    Public modClavePrv As String
    Public modClaveCli As String
    Public modClavePro As String
    Public modVecNom As String
    Public modClaveRep As String
    Public modClaveBan As String
    Public modCatCta As String
    Public modCveIspt As String
    Public modCveImss As String
    Public modCveOrd As String
    Public modDecSub As String
    Public modCveSep As String
    Public modCveVac As String
    Public modNomProt As String
    Public modVecCom As String
    Public modCveBan As String
    Public modCveBanSat As String
    Public modTipPol As String
    Public modNomBan As String
    Public modFolio As String
    Public modDom As String
    Public modNumEmi As String
    Public modDomNum As String
    Public modCol As String
    Public modCiu As String
    Public modCiu2 As String
    Public modRfc As String
    Public modFol As String
    Public modFolDg As String
    Public modFolMa As String
    Public modRepPer As String
    Public modNomRepPer As String
    Public modNomCom As String
    Public modCveCiu As String
    Public modCp As String
    Public modFolFis As String
    Public modTel As String
    Public modfax As String
    Public modEma As String
    Public modImss As String
    Public modInf As String
    Public modZon As String
    Public modGpo As String
    Public modNomGpo As String
    Public modSel As String
    Public modNomSel As String
    Public modImptxt As String
    Public modCveCon As String
    Public modCvePos As String
    Public modUni As String
    Public modHab As String
    Public mPerPag As String
    Public modRecNom As String
    Public modNomRepLeg As String
    Public modRfcRepLeg As String
    Public modEntFed As String
    Public modClaveInc As String
    Public modClavePos As String
    Public modCveFol As String
    Public mMensaje As String
    Public modDecPtuImp As Decimal
    Public modDecPtuTop As Decimal
    Public modDecPtuTopMax As Decimal
    Public modDecPtuPorTop As Decimal
    Public modDecDiasPptu As Decimal
    Public modDecDiasCPtu As Decimal
    Public modDecPorcDia As Decimal
    Public modDecPorcImp As Decimal
    Public modTca As Decimal
    Public modDecTot As Decimal
    Public mdecAgu As Decimal
    Public mdecPri As Decimal
    Public mdecUma As Decimal
    Public mdecUmi As Decimal
    Public mdecSalMin As Decimal
    Public mdecFacDiaMes As Decimal
    Public modDecDiaBasAgu As Decimal
    Public mDecSueIni As Decimal
    Public mDecSueInc As Decimal
    ''' <summary>
    ''' Date is a value type and cannot hold Nothing. Assigning Nothing stores Date.MinValue, so a
    ''' reader can compare with Date.MinValue to tell that mFecSalMin has not been set.
    ''' </summary>
    Public mFecSalMin As Date
    Public modTabIva As Integer
    Public modStaIva As Integer
    Public modMon As Integer
    Public modSta As Integer
    Public mTarTie As Integer
    Public mTotEmp As Integer
    Public modAlmCom As String
    Public modAlmVta As String
    Public modAdu As String
    Public modMoneda As String
    Public modFiltros As String
    Public modClaveCen As String
    Public modForCheque As String
    Public mPathPdf As String
    Public mPathSat As String
    Public mForCred As String
    Public mForTarj As String
    Public mForTarTie As String
    Public mForEtiTar As String
    Public modCveTem As String
    Public mRiesTra As String
    Public modAutIva As String
    Public modAutTca As String
    Public modAutMon As String
    Public modAutPco As String
    Public modExhFac As String
    Public modStaRei As String
    Public modIntCnt As String
    Public modClaveTipPol As String
    Public modPedImp As String
    Public modNomTipPolPro As String
    Public modStaCnx As String
    Public modEmp As String
    Public modCtaSub As String
    Public modNomCtaSub As String
    Public modEtiNom As String
    ''' <summary>
    ''' mFolNom here, mstrFolNom and mintFolNom above and mFolioRecNom below are four separate
    ''' variables; writing one leaves the others as they were.
    ''' </summary>
    Public mFolNom As String
    Public mBasePunt As Decimal
    Public mBaseDesp1 As Decimal
    Public mBaseDesp2 As Decimal
    Public mPorcDesp2 As Decimal
    Public mFacFondAho As Decimal
    Public mPorcFondAho As Decimal
    Public mPorcValeDesp As Decimal
    ''' <summary>
    ''' These employee fields are separate from similarly named ones elsewhere in the module. For
    ''' example, modClaveEmp, mCveEmp and mStrCveEmp each hold their own value.
    ''' </summary>
    Public mStrCveEmp As String
    Public mStrNomEmp As String
    Public mStrDepEmp As String
    Public mStrRfc As String
    Public mStrImss As String
    Public mStrCurp As String
    Public mStrCvePue As String
    Public mStrNomPue As String
    Public mStrCveDep As String
    Public mStrNomDep As String
    Public mStrCveGpo As String
    Public mStrNomGpo As String
    Public mStrCveCla As String
    Public mStrNomCla As String
    Public mTabla As String
    Public modClavePat As String
    Public mDecSueInt As Decimal
    Public mDecSueDia As Decimal
    Public mDecImss As Decimal
    Public mDecIspt As Decimal
    Public mDecSubEmp As Decimal
    Public mDecPriVac As Decimal
    Public mDecDiaVac As Decimal
    Public mDecVac As Decimal
    Public mdecDiasTrab As Decimal
    Public mDecPorPriVac As Decimal
    Public mDecIsptAnual As Decimal
    Public mDecIngExe As Decimal
    Public mdecLimFonAho As Decimal
    Public mFondAho As Decimal
    Public mPuntualidad As Decimal
    Public mDespensa As Decimal
    Public mOtrPag As Decimal
    Public mDatFecIng As Date
    ''' <summary>
    ''' Integer despite the Dec prefix. A fractional value assigned here is converted to Integer
    ''' with halves rounded to even, so 2.5 becomes 2 and 3.5 becomes 4. The same holds for
    ''' mdecMaxHrs below.
    ''' </summary>
    Public mDecAntAno As Integer
    Public mDecAntMes As Integer
    Public mMetCal As Integer
    Public mdecMaxHrs As Integer
    Public mEmp As String
    Public mCveEmp As String
    Public mFec As String
    Public mRegPat As String
    Public mPathReloj As String
    Public mCiudadEmisor As String
    Public mCiudadReceptor As String
    Public modClaveCat As String
    Public mDes As String
    Public mMsg As String
    Public mRegFisEmp As String
    ''' <summary>
    ''' The mail settings, including mPtoSmtp, are Strings, so a reader that needs the port as a
    ''' number must convert the text first.
    ''' </summary>
    Public mSvrSmtp As String
    Public mCveSmtp As String
    Public mSegSmtp As String
    Public mPtoSmtp As String
    Public mDeEmi As String
    Public mPswEmi As String
    Public mAsuEmi As String
    Public mMsgEmi As String
    Public mCopia As String
    Public mPdf As String
    Public mPathImss As String
    Public mdecRtPa As Decimal
    Public mdecRtEm As Decimal
    Public mdecRtGo As Decimal
    Public mdecEmH3Pa As Decimal
    Public mdecEmH3Em As Decimal
    Public mdecEmH3Go As Decimal
    Public mdecEmM3Pa As Decimal
    Public mdecEmM3Em As Decimal
    Public mdecEmM3Go As Decimal
    Public mdecEmDiPa As Decimal
    Public mdecEmDiEm As Decimal
    Public mdecEmDiGo As Decimal
    Public mdecEmPePa As Decimal
    Public mdecEmPeEm As Decimal
    Public mdecEmPeGo As Decimal
    Public mdecIvPa As Decimal
    Public mdecIvEm As Decimal
    Public mdecIvGo As Decimal
    Public mdecGuPa As Decimal
    Public mdecGuEm As Decimal
    Public mdecGuGo As Decimal
    Public mdecCvPa As Decimal
    Public mdecCvEm As Decimal
    Public mdecCvGo As Decimal
    Public mdecRePa As Decimal
    Public mdecReEm As Decimal
    Public mdecReGo As Decimal
    Public mdecToEm As Decimal
    Public mdecToIv As Decimal
    Public mdecToIn As Decimal
    Public mdecToSa As Decimal
    Public mintAnos As Integer
    Public mintMeses As Integer
    Public mintDias As Integer
    Public mCon As Integer
    Public mStaSub As Integer
    ''' <summary>
    ''' Nothing in this module requires mdatFecIni to be on or before mdatFecFin.
    ''' </summary>
    Public mdatFecIni As Date
    Public mdatFecFin As Date
    Public strTipo As String
    Public strActividad As String
    Public mFeRutCer As String
    Public mFeSelPsw As String
    Public mPathXml As String
    Public modEdo As String
    Public modPai As String
    Public mPathCer As String
    Public mFeRutSel As String
    Public mFeSelDig As String
    Public mFeSer As String
    Public mFeNumCerEmi As String
    Public mFeCadCer As String
    Public mFeNumApr As String
    Public mFeAnoApr As String
    Public modNum As String
    Public modCodPos As String
    Public modMun As String
    Public mLugExp As String
    Public mDomExe As String
    Public mNumExe As String
    Public mColExe As String
    Public mExpEn As String
    Public mCiuExe As String
    Public mEdoExe As String
    Public mPaiExe As String
    Public mCpExe As String
    Public mMunExe As String
    Public mForPag As String
    Public mFeCer As String
    Public mUsoCfdi As String
    ''' <summary>
    ''' mintForPag, mintMetPag, mintRegFis and mintUsoCfdi are Integer fields separate from the
    ''' Strings mForPag, mMetPag, mRegFis and mUsoCfdi, and nothing here keeps each pair in step.
    ''' </summary>
    Public mintForPag As Integer
    Public mintMetPag As Integer
    Public mintRegFis As Integer
    Public mintUsoCfdi As Integer
    Public mRfcEmisor As String
    Public mNombreEmisor As String
    Public mCpEmisor As String
    Public mPaisEmisor As String
    Public mEstadoEmisor As String
    Public mMunicipioEmisor As String
    Public mRegFis As String
    Public mColoniaEmisor As String
    Public mNoExteriorEmisor As String
    Public mCalleEmisor As String
    Public mMetPag As String
    Public mMetPagDes As String
    Public mFeSelDigEmi As String
    Public mFeCerPemEmi As String
    Public mFeNumCer As String
    Public mUsuPac As String
    Public mPswPac As String
    Public mRfcReceptor As String
    Public mNombreReceptor As String
    Public mCpReceptor As String
    Public mPaisReceptor As String
    Public mEstadoReceptor As String
    Public mMunicipioReceptor As String
    Public mColoniaReceptor As String
    Public mNoExteriorReceptor As String
    Public mCalleReceptor As String
    Public mPathCfd As String
    Public mCondPag As String
    Public mTipoComprobante As String
    Public mFolioRecNom As String
    Public mCodAgr As String
    Public modCta As String
    Public ModClaveConc As String
    Public mDesRegFisSat As String
    Public mMoneda As String
    Public mNumCtaPago As String
    ''' <summary>
    ''' These amounts are Strings, unlike decPerc, decDedu and decNeto further down. Their text form
    ''' is whatever the writer produced and is not tied to those Decimal totals.
    ''' </summary>
    Public mSubtotal As String
    Public mTotal As String
    Public mNeto As String
    Public mDescuento As String
    Public mMotivoDeDescuento As String
    Public mFecCreaXml As String
    Public mintCondPago As Integer
    Public mRep As Integer
    Public mNumPac As Integer
    Public mStaDemo As Integer
    Public mNumEmp As String
    Public mCurpEmp As String
    Public mTipRegEmp As String
    Public mImssEmp As String
    Public mFecPag As String
    Public mFecIniPag As String
    Public mFecFinPag As String
    Public mCveBan As String
    Public mNumDiasPagEmp As String
    Public mDeptoEmp As String
    Public mClabeEmp As String
    Public mFecIniRelLabEmp As String
    Public mAntigEmp As String
    Public mPuestoEmp As String
    Public mTipoContEmp As String
    Public mTipoJorEmp As String
    Public mPeriodPagEmp As String
    Public mSalBasCotAporEmp As String
    Public mRiesPueEmp As String
    Public mSalDiaIntEmp As String
    Public mTotGravado As String
    Public mTotExento As String
    Public mTotGravadoDed As String
    Public mTotExentoDed As String
    Public mTotImpRet As String
    Public mTotSubEmp As String
    Public mFeCadOriSat As String
    Public mFeUuid As String
    Public mFeCerSat As String
    Public mFeSelSat As String
    Public mFeQrCode As String
    Public mFeFecSat As String
    Public mFeCfdi As String
    Public mFeSta As String
    Public mPathDocs As String
    Public mFeImp As Decimal
    Public decPerc As Decimal
    Public decDedu As Decimal
    Public decNeto As Decimal
    Public mPorPuntImss As Decimal
    Public mPorDespImss As Decimal
    Public mPorAsist As Decimal
    Public mPorPunt As Decimal
    Public mdecImp As Decimal
    Public mdecDed As Decimal
    ''' <summary>
    ''' These Decimal totals are separate from String totals such as mTotSubEmp and mTotImpRet
    ''' above; nothing here derives one from the other.
    ''' </summary>
    Public mTotSubCau As Decimal
    Public mTotIsptSal As Decimal
    Public mSubCau As Decimal
    Public mSubPag As Decimal
    Public mFeFecCan As Date
    Public mPswUsr As String
    Public mPswDoc As String
    Public mPswSft As String
    Public mPswUti As String
    Public mPswSql As String
    Public mPswBd As String
    Public mPswSrv As String
    Public mPswLic As String
    Public mPathUrl As String
    Public mstrUrl As String
    Public mstrPathSvrSqlSft As String
    Public modLicPc As String
    Public mMsgLic As String
    ''' <summary>
    ''' Declared String despite the Bol prefix, so it starts as Nothing rather than False.
    ''' mErrorLeerSvr next to it is a real Boolean and starts False.
    ''' </summary>
    Public mBolErrorSS As String
    Public mErrorLeerSvr As Boolean
    Public modCnr As String
    Public modAutorizacionesDemo As String
    Public modManualSis As String
    Public modPathMan As String
    Public mFecVal As String
    Public mCod As String
    Public mCve As String
    ''' <summary>
    ''' Both Booleans start False until some code sets them.
    ''' </summary>
    Public mExisteLicSs As Boolean
    Public mBolValUtiKeyDoc As Boolean
    Public mSta As String
    Public mCveCatSat As String
    ''' <summary>
    ''' The only field in this group with a preset value. The rest start as Nothing.
    ''' </summary>
    Public mSvr As String = "licencias.example"
    Public mTitulo As String
    Public mCurpEmisor As String
    Public mCtaBanEmp As String
    Public mCveEntFed As String
    Public mNomEmpXml As String
    Public mSelCatSat As Integer
    Public mintDiaGra As Integer
    Public mStaFac As String
    Public mUuid As String
    Public mStaBaj As String
    Public mstrPathDocNom As String

    ''' <summary>
    ''' Structures are value types: assigning one copies all of its fields, so changing the copy
    ''' leaves the original unchanged.
    ''' </summary>
    Public Structure RegEmpresa

        ''' <summary>
        ''' This is the only member, so a RegEmpresa copies as one String wrapped in a value type.
        ''' </summary>
        Dim strNombreEmpresa As String
    End Structure

    ''' <summary>
    ''' Its three members share names and types with the first three of RegistroLicencia. The two
    ''' are still distinct types with no conversion between them, so moving a value across means
    ''' copying member by member.
    ''' </summary>
    Public Structure LicenciaTemporal

        Dim Licencia As String
        Dim NombreFiscal As String
        Dim Codigo As String

    End Structure

    ''' <summary>
    ''' Dim inside a Structure declares public members, so callers read and write these String
    ''' fields directly. Each one is Nothing until it is set.
    ''' </summary>
    Public Structure RegistroLicencia
        Dim Licencia As String
        Dim NombreFiscal As String
        Dim Codigo As String
        Dim Clave As String
        Dim Autorizaciones As String
        Dim StatusPrueba As String
        ''' <summary>
        ''' FechaPrueba is a String, so the date it carries gets no Date checking; StatusPrueba and
        ''' the Numero fields are plain text too.
        ''' </summary>
        Dim FechaPrueba As String
        Dim NumeroAut As String
        Dim NumeroSta As String
        Dim NumRemAut As String
        Dim LicPc As String
        Dim Cnx As String
        Dim ValidBin As String
    End Structure

    ''' <summary>
    ''' RegistroCnt, RegistroServidor and RegistroLicPc each wrap a single String under a different
    ''' member name. As distinct types, they cannot be assigned to one another.
    ''' </summary>
    Public Structure RegistroCnt
        Dim Registro As String
    End Structure

    Public Structure RegistroServidor
        Dim RegistroSql As String
    End Structure

    Public Structure RegistroLicPc
        Dim RegLicPc As String
    End Structure

    ''' <summary>
    ''' Single DataView instances shared by all forms. Changing RowFilter, Sort or Table on one is
    ''' seen by every other reader of the same field.
    ''' </summary>
    Public modDataView As New DataView
    ''' <summary>
    ''' Both views are created without a Table, so they expose no rows until a form sets Table. As
    ''' New runs the constructor once, when the module is initialized.
    ''' </summary>
    Public modDataViewSub As New DataView

    ''' <summary>
    ''' The bounds are upper indices: m has 21 elements (0 to 20) and modLicMacAdr has 11 (0 to 10).
    ''' </summary>
    Public m(20) As String
    ''' <summary>
    ''' Every element starts as Nothing, and For Each over either array visits all slots, assigned
    ''' or not.
    ''' </summary>
    Public modLicMacAdr(10) As String

    ''' <summary>
    ''' One logger instance for the whole application. Registra_seguridad overwrites its properties
    ''' on every call, so it holds only the most recent values.
    ''' </summary>
    Public claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' Public and not Const, so any code can change it at run time, and every later reader sees the
    ''' new value.
    ''' </summary>
    Public intLongReg As Integer = 1024

    ''' <summary>
    ''' Records the current user's activity. Set strTipo and strActividad before calling. The
    ''' properties are assigned before claRegSeg.Registra_Seguridad runs, so it records this call's
    ''' values. modNombreUsuarioAcceso and strActividad are trimmed and must not be Nothing, or Trim
    ''' throws NullReferenceException. The user number and type are passed unchanged.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim()
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim()
        claRegSeg.Registra_Seguridad()
    End Sub

    ''' <summary>
    ''' Escapes a value for a LIKE pattern such as a DataView RowFilter, where * and % are wildcards
    ''' and a character in brackets matches itself. It walks the input once and appends to a
    ''' StringBuilder, so each escaped character adds two characters to the output.
    ''' </summary>
    Public Function EscapaLike(ByVal strValor As String) As String
        ' Brackets make each LIKE special character match itself; a leading wildcard stays one.
        Dim sbValor As New System.Text.StringBuilder
        ' A Nothing argument makes For Each throw NullReferenceException; an empty string loops
        ' zero times and returns "".
        For Each chrValor As Char In strValor
            ' The leading test uses the builder's length, so only the input's first character
            ' counts as leading. "*a[b]%" becomes "*a[[]b[]][%]": the first * stays a wildcard, [
            ' and ] turn into [[] and []], and the % turns into [%]. For "**x" the result is
            ' "*[*]x". For "[*" the * is escaped, because the builder already holds "[[]" by then.
            If chrValor = "["c OrElse chrValor = "]"c OrElse ((chrValor = "*"c OrElse chrValor = "%"c) AndAlso sbValor.Length > 0) Then
                sbValor.Append("[").Append(chrValor).Append("]")
            Else
                sbValor.Append(chrValor)
            End If
        Next
        ' Characters other than [, ], * and % pass through unchanged.
        Return sbValor.ToString
    End Function
End Module
