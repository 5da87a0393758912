Partial Public Class ClaActBDNom
    ''' <summary>
    ''' Applies every pending schema step in ascending order. The stored vector holds one character
    ''' per step, and position n is "0" while step n is pending. Each block runs its statements one
    ''' at a time, then writes the vector back with position n set to "1". Later blocks assume the
    ''' tables, columns and views made by earlier ones already exist.
    ''' </summary>
    Sub Verifica_Version()
        ' Every block starts with this call and tests strVector right after it, so each test reads
        ' the vector at that moment and not a copy carried over from the block before.
        Leer_TablaVersion()
        ' Mid returns an empty string when the position lies past the end of the string. A stored
        ' vector shorter than a step's position never equals "0", so that step is skipped rather
        ' than run. The vector needs at least 47 characters for every step in this routine to be
        ' reachable, and any character other than "0" at a position counts as done.
        If Mid(strVector, 1, 1) = "0" Then
            ' Each ALTER, CREATE, DROP, TRUNCATE and UPDATE goes out as its own statement through
            ' strVersion and Actualiza_BDNom. SQL Server requires CREATE VIEW to be the first
            ' statement of its batch. A column added by ALTER TABLE also cannot be referenced by
            ' another statement compiled in the same batch, so these calls must not be merged into
            ' one string.
            strVersion = "ALTER TABLE NomPno ADD NomPno_Pol char(10)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPno ADD NomPno_Arch char(80)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomCdx ADD NomCdx_FolNom char(8)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomCd2 ADD NomCd2_FolNom char(8)"
            Actualiza_BDNom()
            ' The view is dropped before it is recreated because CREATE VIEW fails when the name
            ' already exists. DROP VIEW in turn fails when the view is absent, so this pair
            ' assumes vwPno is present when the step starts. Every DROP VIEW followed by CREATE
            ' VIEW in this routine follows the same rule.
            strVersion = "DROP VIEW vwPno"
            Actualiza_BDNom()
            ' Must follow the two ALTERs above. The view names NomPno_Pol and NomPno_Arch, and
            ' CREATE VIEW fails on a column that does not exist yet. Constant columns such as '-'
            ' AS aNtab hold the same value on every row, and the literal fixes the column type:
            ' '-' gives a one-character string, 0 an int, 0.00 a numeric with two decimals.
            strVersion = "CREATE VIEW vwPno AS " _
                    & "SELECT " _
                    & "NomPno_Fol AS aFol, " _
                    & "NomPno_Fe1 AS aFe1, " _
                    & "NomPno_Fe2 AS aFe2, " _
                    & "NomPno_Tab AS aTab, " _
                    & "'-' AS aNtab, " _
                    & "NomPno_Imp AS aImp, " _
                    & "NomPno_Sta AS aSta, " _
                    & "NomPno_Des AS aDes, " _
                    & "NomPno_Fec AS aFec, " _
                    & "NomPno_Mes AS aMes, " _
                    & "NomPno_Pol AS aPol, " _
                    & "NomPno_Arch AS aArch " _
                    & "FROM NomPno"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwCdx"
            Actualiza_BDNom()
            ' The inner joins drop any NomCdx row whose Cve has no NomCxc row or whose Emp has no
            ' NomEmp row. If NomCxc_Tip and NomCxc_Pos are character columns, + joins them as text
            ' and does not add them: Tip "1" and Pos "92" give aCid "192". Any char padding is
            ' kept in the result.
            strVersion = "CREATE VIEW vwCdx AS " _
                    & "SELECT " _
                    & "NomCdx.NomCdx_Cve AS aCve, " _
                    & "NomCdx.NomCdx_Fol AS aFol, " _
                    & "NomCdx.NomCdx_Num AS aNum, " _
                    & "NomCdx.NomCdx_Emp AS aEmp, " _
                    & "'-' AS aNemp, " _
                    & "NomCdx.NomCdx_Nat AS aNat, " _
                    & "NomCdx.NomCdx_Deb AS aDeb, " _
                    & "NomCdx.NomCdx_Hab AS aHab, " _
                    & "NomCdx.NomCdx_Fec AS aFec, " _
                    & "NomCxc.NomCxc_Imp AS aImp, " _
                    & "NomCxc.NomCxc_Pag AS aPag, " _
                    & "NomCxc.NomCxc_Tca AS aTca, " _
                    & "NomCxc.NomCxc_Tip AS aTip, " _
                    & "NomCxc.NomCxc_Pos AS aPos, " _
                    & "'-' AS aNpos, " _
                    & "NomCxc.NomCxc_Tip + NomCxc.NomCxc_Pos AS aCid, " _
                    & "NomEmp.NomEmp_ClaCon AS aCla, " _
                    & "NomEmp.NomEmp_Pue AS aPue, " _
                    & "NomEmp.NomEmp_Dep AS aDep, " _
                    & "NomEmp.NomEmp_Gpo AS aGpo, " _
                    & "NomCdx.NomCdx_Des AS aDes, " _
                    & "NomCdx.NomCdx_FolNom AS aFolNom " _
                    & "FROM NomCdx INNER JOIN " _
                    & "NomCxc ON NomCdx.NomCdx_Cve = NomCxc.NomCxc_Cve INNER JOIN " _
                    & "NomEmp ON NomCdx.NomCdx_Emp = NomEmp.NomEmp_Cve"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwCd2"
            Actualiza_BDNom()
            ' Same shape as vwCdx, over NomCd2 and NomCxp. NomCd2 rows without a NomCxp match on
            ' Cve, or without a NomEmp match on Emp, are not in the view. This definition has no
            ' aPag column, unlike vwCdx.
            strVersion = "CREATE VIEW vwCd2 AS " _
                    & "SELECT " _
                    & "NomCd2.NomCd2_Cve AS aCve, " _
                    & "NomCd2.NomCd2_Fol AS aFol, " _
                    & "NomCd2.NomCd2_Num AS aNum, " _
                    & "NomCd2.NomCd2_Emp AS aEmp, " _
                    & "'-' AS aNemp, " _
                    & "NomCd2.NomCd2_Nat AS aNat, " _
                    & "NomCd2.NomCd2_Deb AS aDeb, " _
                    & "NomCd2.NomCd2_Hab AS aHab, " _
                    & "NomCd2.NomCd2_Fec AS aFec, " _
                    & "NomCxp.NomCxp_Imp AS aImp, " _
                    & "NomCxp.NomCxp_Tca AS aTca, " _
                    & "NomCxp.NomCxp_Tip AS aTip, " _
                    & "NomCxp.NomCxp_Pos AS aPos, " _
                    & "'-' AS aNpos, " _
                    & "NomCxp.NomCxp_Tip + NomCxp.NomCxp_Pos AS aCid, " _
                    & "NomEmp.NomEmp_ClaCon AS aCla, " _
                    & "NomEmp.NomEmp_Pue AS aPue, " _
                    & "NomEmp.NomEmp_Dep AS aDep, " _
                    & "NomEmp.NomEmp_Gpo AS aGpo, " _
                    & "NomCd2.NomCd2_Des AS aDes, " _
                    & "NomCd2.NomCd2_FolNom AS aFolNom " _
                    & "FROM NomCd2 INNER JOIN " _
                    & "NomCxp ON NomCd2.NomCd2_Cve = NomCxp.NomCxp_Cve INNER JOIN " _
                    & "NomEmp ON NomCd2.NomCd2_Emp = NomEmp.NomEmp_Cve"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwNomCdx"
            Actualiza_BDNom()
            ' The GROUP BY lists every non-constant column, so the NomNom rows of one employee in
            ' one folio fold into one row only while Fec1, Fec2, Cla, Dep, Pue and Sta agree. Any
            ' difference among those yields more than one row. The inner join to NomPno drops
            ' NomNom rows whose FolNom has no NomPno folio.
            strVersion = "CREATE VIEW vwNomCdx AS " _
                    & "SELECT " _
                    & "NomNom.NomNom_FolNom AS aFolNom, " _
                    & "NomNom.NomNom_Fec1 AS aFec1, " _
                    & "NomNom.NomNom_Fec2 AS aFec2, " _
                    & "NomNom.NomNom_Emp AS aCve, " _
                    & "NomEmp.NomEmp_Rfc AS aRfc, " _
                    & "'-' AS aNomc, " _
                    & "NomEmp.NomEmp_CmbImg AS aImg, " _
                    & "NomEmp.NomEmp_Imss AS aIms, " _
                    & "NomEmp.NomEmp_Curp AS aCur, " _
                    & "NomNom.NomNom_Cla AS aCla, " _
                    & "NomCla.NomCla_Des AS aNclaCon, " _
                    & "NomNom.NomNom_Dep AS aDep, " _
                    & "NomDep.NomDep_Des AS aNde, " _
                    & "NomNom.NomNom_Pue AS aPue, " _
                    & "NomPue.NomPue_Des AS aNpu, " _
                    & "NomEmp.NomEmp_Gpo AS aGpo, " _
                    & "NomGpo.NomGpo_Des AS aNgr, " _
                    & "NomNom.NomNom_Sta AS aSta, " _
                    & "'-' AS aCta, " _
                    & "0.00 AS aImp, " _
                    & "NomEmp.NomEmp_CtaBan AS aCtaBan, " _
                    & "0 AS a1000, " _
                    & "0 AS a500, " _
                    & "0 AS a200, " _
                    & "0 AS a100, " _
                    & "0 AS a50, " _
                    & "0 AS a20, " _
                    & "0 AS a10, " _
                    & "0 AS a5, " _
                    & "0 AS a2, " _
                    & "0 AS a1, " _
                    & "0 AS ap50, " _
                    & "0 AS ap20, " _
                    & "0 AS ap10, " _
                    & "0 AS ap5, " _
                    & "0 AS ap1, " _
                    & "NomPno.NomPno_Mes AS aMes, " _
                    & "NomPno.NomPno_Tab AS aTab, " _
                    & "NomEmp.NomEmp_Nom AS aNom, " _
                    & "NomEmp.NomEmp_ApePat AS aApp, " _
                    & "NomEmp.NomEmp_ApeMat AS aApm " _
                    & "FROM NomNom INNER JOIN " _
                    & "NomEmp ON NomNom.NomNom_Emp = NomEmp.NomEmp_Cve INNER JOIN " _
                    & "NomCla ON NomNom.NomNom_Cla = NomCla.NomCla_Cve INNER JOIN " _
                    & "NomDep ON NomNom.NomNom_Dep = NomDep.NomDep_Cve INNER JOIN " _
                    & "NomPue ON NomNom.NomNom_Pue = NomPue.NomPue_Cve INNER JOIN " _
                    & "NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve INNER JOIN " _
                    & "NomPno ON NomNom.NomNom_FolNom = NomPno.NomPno_Fol " _
                    & "GROUP BY " _
                    & "NomNom.NomNom_Emp, " _
                    & "NomNom.NomNom_FolNom, " _
                    & "NomNom.NomNom_Fec1, " _
                    & "NomNom.NomNom_Fec2, " _
                    & "NomNom.NomNom_Cla, " _
                    & "NomNom.NomNom_Dep, " _
                    & "NomNom.NomNom_Pue, " _
                    & "NomEmp.NomEmp_Rfc, " _
                    & "NomEmp.NomEmp_CmbImg, " _
                    & "NomEmp.NomEmp_Imss, " _
                    & "NomEmp.NomEmp_Curp, " _
                    & "NomCla.NomCla_Des, " _
                    & "NomDep.NomDep_Des, " _
                    & "NomPue.NomPue_Des, " _
                    & "NomEmp.NomEmp_Gpo, " _
                    & "NomGpo.NomGpo_Des, " _
                    & "NomNom.NomNom_Sta, " _
                    & "NomEmp.NomEmp_CtaBan, " _
                    & "NomEmp.NomEmp_CtaBan, " _
                    & "NomPno.NomPno_Mes, " _
                    & "NomPno.NomPno_Tab, " _
                    & "NomEmp.NomEmp_Nom, " _
                    & "NomEmp.NomEmp_ApePat, " _
                    & "NomEmp.NomEmp_ApeMat"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwNom2"
            Actualiza_BDNom()
            ' No GROUP BY here, so the view yields one row per NomNom row whose FolNom has a
            ' matching NomPno folio. aCid follows the same Tip + Pos rule as in vwCdx.
            strVersion = "CREATE VIEW vwNom2 AS " _
                    & "SELECT " _
                    & "NomNom.NomNom_Emp AS aEmp, " _
                    & "'-' AS aNomc, " _
                    & "NomNom.NomNom_Tip AS aTip, " _
                    & "NomNom.NomNom_Pos AS aPos, " _
                    & "NomNom.NomNom_Tip + NomNom.NomNom_Pos AS aCid, " _
                    & "NomNom.NomNom_Can AS aCan, " _
                    & "NomNom.NomNom_Ext AS aExt, " _
                    & "NomPno.NomPno_Mes AS aMes, " _
                    & "NomPno.NomPno_Tab AS aTab, " _
                    & "NomPno.NomPno_Sta AS aSta, " _
                    & "NomNom.NomNom_FolNom AS aFolNom, " _
                    & "NomNom.NomNom_Sub AS aSub, " _
                    & "NomNom.NomNom_Exe AS aExe, " _
                    & "NomNom.NomNom_Fij AS aFij " _
                    & "FROM NomNom INNER JOIN " _
                    & "NomPno ON NomNom.NomNom_FolNom = NomPno.NomPno_Fol"
            Actualiza_BDNom()
            ' The flag changes only after every statement of the block has been issued. Nothing
            ' inside the block checks whether its statements already ran, so a block that stops
            ' part way and runs again repeats every statement from the top. In SQL Server, ALTER
            ' TABLE ADD of an existing column and CREATE of an existing table or view both fail.
            Mid(strVector, 1, 1) = "1"
            ' The UPDATE has no WHERE clause, so the same vector goes to every row of NomVersion.
            ' The whole string is written, so every other position keeps whatever strVector holds
            ' at this moment.
            strVersion = "UPDATE NomVersion " _
                & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        If Mid(strVector, 2, 1) = "0" Then
            strVersion = "DROP VIEW vwEys"
            Actualiza_BDNom()
            ' In the VB literal, '""' becomes '"' in the SQL text, so aNom holds a single
            ' double-quote character, not an empty string. The LEFT OUTER JOIN keeps NomEys rows
            ' whose Pue has no NomPue row, and aDpu is NULL for them. aHor, aMin and aHrs are the
            ' same constant zero on every row.
            strVersion = "CREATE VIEW vwEys AS " _
                & "SELECT " _
                & "NomEys.NomEys_Dia AS aDia, " _
                & "NomEys.NomEys_Num AS aNum, " _
                & "'""' AS aNom, " _
                & "NomEys.NomEys_Pue AS aPue, " _
                & "NomPue.NomPue_Des AS aDpu, " _
                & "NomEys.NomEys_Tip AS aTip, " _
                & "NomEys.NomEys_Fec AS aFec, " _
                & "NomEys.NomEys_Fen AS aFen, " _
                & "NomEys.NomEys_Fsa AS aFsa, " _
                & "NomEys.NomEys_Hen AS aHen, " _
                & "NomEys.NomEys_Hsa AS aHsa, " _
                & "NomEys.NomEys_Htr AS aHtr, " _
                & "0 AS aHor, " _
                & "0 AS aMin, " _
                & "0.0000 AS aHrs " _
                & "FROM NomEys LEFT OUTER JOIN " _
                & "NomPue ON NomEys.NomEys_Pue = NomPue.NomPue_Cve"
            Actualiza_BDNom()
            ' The Mid statement replaces exactly one character in place and keeps the length of
            ' strVector. It is reached only after the Mid function above returned "0" at position
            ' 2, so the string is known to be at least two characters long here.
            Mid(strVector, 2, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                & "SET NomVersion_Vector = " & PreparaStr(strVector)
            ' After this write, a later call of Verifica_Version reads "1" at position 2 and skips
            ' step 2, while the other positions keep the values they held when strVector was last
            ' read.
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 3 only adds nine NomPrm columns. It creates or rebuilds no view, so no view here
        ' names these columns.
        If Mid(strVector, 3, 1) = "0" Then
            ' ALTER TABLE ADD with no default leaves the new column NULL on every existing row.
            ' Blocks that need a starting value run a separate UPDATE right after the ALTER, and
            ' the NomPrm columns in this step get no such UPDATE.
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_SvrSmtp char(40)"
            ' The char width caps what each column stores. NomPrm_SvrSmtp keeps up to 40
            ' characters, and a shorter value is stored padded with trailing spaces up to that
            ' width.
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_CveSmtp char(1)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_SegSmtp char(1)"
            Actualiza_BDNom()
            ' NomPrm_PtoSmtp is char(5). A five-character value fills it exactly, and a
            ' three-character value is stored with two trailing spaces.
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_PtoSmtp char(5)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_DeEmi char(80)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_PswEmi char(20)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_AsuEmi char(80)"
            Actualiza_BDNom()
            ' NomPrm_MsgEmi uses the text type, which has no fixed width. SQL Server does not
            ' accept a text column in an = comparison or in GROUP BY, so later code has to read it
            ' rather than filter or group on it.
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_MsgEmi text"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_Copia char(80)"
            Actualiza_BDNom()
            ' Worked example: a stored vector that begins "1100" reads "0" at position 3, so this
            ' block runs. After this Mid and the write below, the stored vector begins "1110".
            Mid(strVector, 3, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 4 adds a single NomPrm column and nothing else.
        If Mid(strVector, 4, 1) = "0" Then
            ' decimal(18,2) keeps two decimals and up to 16 digits before the point. The largest
            ' value it holds is 9999999999999999.99.
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_ModSal decimal (18,2)"
            Actualiza_BDNom()
            Mid(strVector, 4, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 5 adds four NomCon columns and one NomPrm column, fills the NomPrm column, and then
        ' rebuilds vwCon so that it exposes the four NomCon columns.
        If Mid(strVector, 5, 1) = "0" Then
            ' NomCon_Opc, NomCon_Sdi, NomCon_Por and NomCon_Fij reach vwCon below as aEspOpc,
            ' aEspSue, aEspPor and aEspFij. All four ALTERs must run before that CREATE VIEW,
            ' which names them.
            strVersion = "ALTER TABLE NomCon ADD NomCon_Opc char(1)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomCon ADD NomCon_Sdi char(1)"
            Actualiza_BDNom()
            ' decimal(18,4) keeps four decimals and up to 14 digits before the point, for example
            ' 0.1250.
            strVersion = "ALTER TABLE NomCon ADD NomCon_Por decimal (18,4)"
            Actualiza_BDNom()
            ' NomCon_Fij keeps two decimals, unlike NomCon_Por just above, which keeps four. A
            ' value such as 12.345 is rounded to 12.35 when it is stored here.
            strVersion = "ALTER TABLE NomCon ADD NomCon_Fij decimal (18,2)"
            Actualiza_BDNom()
            ' NomPrm_VecEsp is char(20). The UPDATE right after fills it with the same number of
            ' characters, so the stored value has no trailing padding.
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_VecEsp char(20)"
            Actualiza_BDNom()
            ' StrDup(20, "0") gives twenty zeros, exactly the width of NomPrm_VecEsp. It must run
            ' after the ALTER, as its own statement, and it writes the value to every NomPrm row.
            strVersion = "UPDATE NomPrm " _
                & "SET NomPrm_VecEsp = " & PreparaStr(StrDup(20, "0"))
            ' Only NomPrm rows that exist at this moment receive the twenty zeros. A NomPrm row
            ' inserted later holds NULL in NomPrm_VecEsp unless its own insert supplies a value.
            Actualiza_BDNom()
            ' Between this DROP and the CREATE below, vwCon does not exist, so any query against
            ' it in that window fails.
            strVersion = "DROP VIEW vwCon"
            Actualiza_BDNom()
            ' TOP (100) PERCENT is what lets a SQL Server view carry ORDER BY, since the server
            ' rejects ORDER BY in a view without TOP. It does not make queries on the view return
            ' rows in aCve, aPos order, so a caller needs its own ORDER BY. Step 19 recreates
            ' vwCon without either clause.
            strVersion = "CREATE VIEW vwCon AS " _
                & "SELECT TOP (100) PERCENT " _
                & "NomCon_Con AS aCon, " _
                & "NomCon_Cve AS aCve, " _
                & "'-' AS aDcve, " _
                & "NomCon_Pos AS aPos, " _
                & "NomCon_Cid AS aCid, " _
                & "NomCon_Des AS aDes, " _
                & "NomCon_Uni AS aUni, " _
                & "'-' AS aDuni, " _
                & "NomCon_Sue AS aSue, " _
                & "'-' AS aDsue, " _
                & "NomCon_Hab AS aHab, " _
                & "'-' AS aDhab, " _
                & "NomCon_Fac AS aFac, " _
                & "NomCon_Vec AS aVec, " _
                & "NomCon_Tip AS aTip, " _
                & "'-' AS aDtip, " _
                & "'-' AS aSta, " _
                & "NomCon_Fol AS aFol, " _
                & "NomCon_Mod AS aMod, " _
                & "'-' AS aDmod, " _
                & "NomCon_Ptu AS aPtu, " _
                & "'-' AS aDptu, " _
                & "NomCon_Ing AS aIng, " _
                & "'-' AS aDiv, " _
                & "NomCon_Dem AS aDem, " _
                & "'-' AS aDdem, " _
                & "NomCon_Opc AS aEspOpc, " _
                & "NomCon_Sdi AS aEspSue, " _
                & "NomCon_Por AS aEspPor, " _
                & "NomCon_Fij AS aEspFij " _
                & "FROM NomCon ORDER BY aCve, aPos"
            ' vwCon now has 30 columns. aSta is the constant '-' and is not read from NomCon, and
            ' every column whose name starts with aD is likewise a '-' constant.
            Actualiza_BDNom()
            Mid(strVector, 5, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 6 adds one NomPrm column, creates the NomEsp table and its view, and then calls
        ' Crear_TabConEsp, in that order.
        If Mid(strVector, 6, 1) = "0" Then
            ' NomPrm_MetCal is int and starts NULL on every existing NomPrm row. No statement in
            ' this step gives it a value.
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_MetCal int"
            Actualiza_BDNom()
            ' NomEsp_Con is an IDENTITY primary key, so the server numbers new rows. An INSERT
            ' that supplies a value for it fails unless IDENTITY_INSERT is on for NomEsp.
            strVersion = "CREATE TABLE NomEsp " _
                       & "(NomEsp_Con int PRIMARY KEY IDENTITY, " _
                       & "NomEsp_Tip char(1), " _
                       & "NomEsp_Cve char(2), " _
                       & "NomEsp_Des char(80), " _
                       & "NomEsp_VecPos char(10), " _
                       & "NomEsp_Premio decimal(18, 2), " _
                       & "NomEsp_VecHrs char(15), " _
                       & "NomEsp_VecFac char(12))"
            ' NomEsp_VecPos, NomEsp_VecHrs and NomEsp_VecFac are fixed-width char columns of 10,
            ' 15 and 12 characters. Shorter values are stored padded with trailing spaces.
            ' NomEsp_Premio keeps two decimals.
            Actualiza_BDNom()
            ' Created without a DROP first, so vwEsp must not exist when step 6 runs.
            strVersion = "CREATE VIEW vwEsp AS " _
                       & "SELECT NomEsp_Con AS aCon, NomEsp_Tip as aTip, " _
                       & "NomEsp_Cve AS aCve, NomEsp_Des AS aDes, " _
                       & "NomEsp_VecPos AS aVecPos, NomEsp_Premio AS aPremio, " _
                       & "NomEsp_VecHrs AS aVecHrs, NomEsp_VecFac AS aVecFac " _
                       & "FROM NomEsp"
            Actualiza_BDNom()
            ' Runs after NomEsp and vwEsp exist and before the flag is written. A rerun of this
            ' block reaches it again only if the CREATE statements above do not stop the block
            ' first.
            Crear_TabConEsp()
            ' Written only after Crear_TabConEsp returns, so a failure inside that call leaves
            ' position 6 at "0".
            Mid(strVector, 6, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 7 adds NomPrm_LimFonAho, a decimal(18,2) column that starts NULL on existing rows.
        If Mid(strVector, 7, 1) = "0" Then
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_LimFonAho decimal (18,2)"
            Actualiza_BDNom()
            Mid(strVector, 7, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 8 adds NomPrm_MaxHrsTrab, which is also decimal(18,2) and NULL on existing rows.
        If Mid(strVector, 8, 1) = "0" Then
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_MaxHrsTrab decimal (18,2)"
            Actualiza_BDNom()
            Mid(strVector, 8, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 9 only creates vwPro2. NomPro and NomPrc must already exist, because nothing in
        ' this routine creates them.
        If Mid(strVector, 9, 1) = "0" Then
            ' Created without a DROP first, so vwPro2 must not exist when step 9 runs. Step 31
            ' later drops and rebuilds it with five more concept and amount pairs. The inner join
            ' drops NomPro rows whose Cve has no NomPrc row.
            strVersion = "CREATE VIEW vwPro2 AS " _
                       & "SELECT NomPro.NomPro_Con AS aCon, NomPro.NomPro_Cve AS aCve, NomPro.NomPro_Emp AS aEmp, " _
                       & "'-' AS aNemp, NomPro.NomPro_Cla AS aCla, NomPro.NomPro_Dep AS aDep, NomPro.NomPro_Pue AS aPue, " _
                       & "NomPro.NomPro_Gpo AS aGpo, NomPro.NomPro_Con0 AS aCon0, NomPro.NomPro_Con1 AS aCon1, NomPro.NomPro_Con2 AS aCon2, " _
                       & "NomPro.NomPro_Con3 AS aCon3, NomPro.NomPro_Con4 AS aCon4, NomPro.NomPro_Can0 AS aCan0, NomPro.NomPro_Can1 AS aCan1, " _
                       & "NomPro.NomPro_Can2 AS aCan2, NomPro.NomPro_Can3 AS aCan3, NomPro.NomPro_Can4 AS aCan4, NomPrc.NomPrc_Tab AS aTab, " _
                       & "NomPrc.NomPrc_Des AS aDes, '-' AS aDesTab FROM  NomPro INNER JOIN NomPrc ON NomPro.NomPro_Cve = NomPrc.NomPrc_Cve"
            ' aTab and aDes come from NomPrc. Every NomPro row that shares a Cve therefore shows
            ' the same aTab and aDes, and aDesTab is the constant '-'.
            Actualiza_BDNom()
            Mid(strVector, 9, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 10 rebuilds vwNomCdx with one more column, aEma, taken from NomEmp.
        If Mid(strVector, 10, 1) = "0" Then
            ' Each recreation replaces the whole definition, so every later version must repeat
            ' every earlier column that callers read. This version adds aEma and keeps the same
            ' joins and grouping as step 1.
            strVersion = "DROP VIEW vwNomCdx"
            Actualiza_BDNom()
            ' NomEmp_Ema is appended to both the select list and the GROUP BY. SQL Server rejects
            ' a view in which a non-aggregated, non-constant column is missing from GROUP BY, so
            ' adding aEma to the select list alone would make this CREATE fail.
            strVersion = "CREATE VIEW vwNomCdx AS SELECT NomNom.NomNom_FolNom AS aFolNom, " _
                             & "NomNom.NomNom_Fec1 AS aFec1, NomNom.NomNom_Fec2 AS aFec2, NomNom.NomNom_Emp AS aCve, " _
                             & "NomEmp.NomEmp_Rfc AS aRfc, '-' AS aNomc, NomEmp.NomEmp_CmbImg AS aImg, " _
                             & "NomEmp.NomEmp_Imss AS aIms, NomEmp.NomEmp_Curp AS aCur, NomNom.NomNom_Cla AS aCla, " _
                             & "NomCla.NomCla_Des AS aNclaCon, NomNom.NomNom_Dep AS aDep, NomDep.NomDep_Des AS aNde, " _
                             & "NomNom.NomNom_Pue AS aPue, NomPue.NomPue_Des AS aNpu, NomEmp.NomEmp_Gpo AS aGpo, " _
                             & "NomGpo.NomGpo_Des AS aNgr, NomNom.NomNom_Sta AS aSta, '-' AS aCta, 0.00 AS aImp, " _
                             & "NomEmp.NomEmp_CtaBan AS aCtaBan, 0 AS a1000, 0 AS a500, 0 AS a200, 0 AS a100, 0 AS a50, " _
                             & "0 AS a20, 0 AS a10, 0 AS a5, 0 AS a2, 0 AS a1, 0 AS ap50, 0 AS ap20, 0 AS ap10, 0 AS ap5, " _
                             & "0 AS ap1, NomPno.NomPno_Mes AS aMes, NomPno.NomPno_Tab AS aTab, NomEmp.NomEmp_Nom AS aNom, " _
                             & "NomEmp.NomEmp_ApePat AS aApp, NomEmp.NomEmp_ApeMat AS aApm, NomEmp.NomEmp_Ema AS aEma FROM  NomNom " _
                             & "INNER JOIN NomEmp ON NomNom.NomNom_Emp = NomEmp.NomEmp_Cve INNER JOIN NomCla ON NomNom.NomNom_Cla = NomCla.NomCla_Cve " _
                             & "INNER JOIN NomDep ON NomNom.NomNom_Dep = NomDep.NomDep_Cve INNER JOIN NomPue ON NomNom.NomNom_Pue = NomPue.NomPue_Cve " _
                             & "INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve INNER JOIN NomPno ON NomNom.NomNom_FolNom = NomPno.NomPno_Fol " _
                             & "GROUP BY NomNom.NomNom_Emp, NomNom.NomNom_FolNom, NomNom.NomNom_Fec1, NomNom.NomNom_Fec2, NomNom.NomNom_Cla, NomNom.NomNom_Dep, " _
                             & "NomNom.NomNom_Pue, NomEmp.NomEmp_Rfc, NomEmp.NomEmp_CmbImg, NomEmp.NomEmp_Imss, NomEmp.NomEmp_Curp, NomCla.NomCla_Des, " _
                             & "NomDep.NomDep_Des, NomPue.NomPue_Des, NomEmp.NomEmp_Gpo, NomGpo.NomGpo_Des, NomNom.NomNom_Sta, NomEmp.NomEmp_CtaBan, " _
                             & "NomEmp.NomEmp_CtaBan, NomPno.NomPno_Mes, NomPno.NomPno_Tab, NomEmp.NomEmp_Nom, NomEmp.NomEmp_ApePat, NomEmp.NomEmp_ApeMat, " _
                             & "NomEmp.NomEmp_Ema"
            Actualiza_BDNom()
            Mid(strVector, 10, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 11 adds NomPrm_TipNom as int, NULL on existing NomPrm rows.
        If Mid(strVector, 11, 1) = "0" Then
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_TipNom int"
            Actualiza_BDNom()
            Mid(strVector, 11, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 12 rebuilds vwNomCdx with two aggregate columns. This makes it the first version
        ' whose grouping actually sums values.
        If Mid(strVector, 12, 1) = "0" Then
            strVersion = "DROP VIEW vwNomCdx"
            Actualiza_BDNom()
            ' This version adds SUM(NomNom_Sub) and SUM(NomNom_Fij) over every NomNom row folded
            ' into a group. SUM skips NULL values, and a group where every value is NULL gives
            ' NULL, not zero.
            strVersion = "CREATE VIEW vwNomCdx AS SELECT NomNom.NomNom_FolNom AS aFolNom, NomNom.NomNom_Fec1 AS aFec1, " _
                     & "NomNom.NomNom_Fec2 AS aFec2, NomNom.NomNom_Emp AS aCve, NomEmp.NomEmp_Rfc AS aRfc, '-' AS aNomc, " _
                     & "NomEmp.NomEmp_CmbImg AS aImg, NomEmp.NomEmp_Imss AS aIms, NomEmp.NomEmp_Curp AS aCur, " _
                     & "NomNom.NomNom_Cla AS aCla, NomCla.NomCla_Des AS aNclaCon, NomNom.NomNom_Dep AS aDep, " _
                     & "NomDep.NomDep_Des AS aNde, NomNom.NomNom_Pue AS aPue, NomPue.NomPue_Des AS aNpu, " _
                     & "NomEmp.NomEmp_Gpo AS aGpo, NomGpo.NomGpo_Des AS aNgr, NomNom.NomNom_Sta AS aSta, " _
                     & "'-' AS aCta, 0.00 AS aImp, NomEmp.NomEmp_CtaBan AS aCtaBan, 0 AS a1000, 0 AS a500, 0 AS a200, 0 AS a100, " _
                     & "0 AS a50, 0 AS a20, 0 AS a10, 0 AS a5, 0 AS a2, 0 AS a1, 0 AS ap50, 0 AS ap20, 0 AS ap10, " _
                     & "0 AS ap5, 0 AS ap1, NomPno.NomPno_Mes AS aMes, NomPno.NomPno_Tab AS aTab, NomEmp.NomEmp_Nom AS aNom, " _
                     & "NomEmp.NomEmp_ApePat AS aApp, NomEmp.NomEmp_ApeMat AS aApm, NomEmp.NomEmp_Ema AS aEma, " _
                     & "SUM(NomNom.NomNom_Sub) AS aSub, SUM(NomNom.NomNom_Fij) AS aFij FROM  NomNom INNER JOIN " _
                     & "NomEmp ON NomNom.NomNom_Emp = NomEmp.NomEmp_Cve INNER JOIN NomCla ON NomNom.NomNom_Cla = NomCla.NomCla_Cve INNER JOIN " _
                     & "NomDep ON NomNom.NomNom_Dep = NomDep.NomDep_Cve INNER JOIN NomPue ON NomNom.NomNom_Pue = NomPue.NomPue_Cve " _
                     & "INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve INNER JOIN NomPno ON NomNom.NomNom_FolNom = NomPno.NomPno_Fol GROUP BY " _
                     & "NomNom.NomNom_Emp, NomNom.NomNom_FolNom, NomNom.NomNom_Fec1, NomNom.NomNom_Fec2, NomNom.NomNom_Cla, NomNom.NomNom_Dep, " _
                     & "NomNom.NomNom_Pue, NomEmp.NomEmp_Rfc, NomEmp.NomEmp_CmbImg, NomEmp.NomEmp_Imss, NomEmp.NomEmp_Curp, NomCla.NomCla_Des, " _
                     & "NomDep.NomDep_Des, NomPue.NomPue_Des, NomEmp.NomEmp_Gpo, NomGpo.NomGpo_Des, NomNom.NomNom_Sta, NomEmp.NomEmp_CtaBan, " _
                     & "NomEmp.NomEmp_CtaBan, NomPno.NomPno_Mes, NomPno.NomPno_Tab, NomEmp.NomEmp_Nom, NomEmp.NomEmp_ApePat, NomEmp.NomEmp_ApeMat, " _
                     & "NomEmp.NomEmp_Ema"
            ' Worked example: three NomNom rows that fall into one group, with NomNom_Sub values
            ' 10.00, 5.50 and NULL, give aSub 15.50. If all three were NULL, aSub would be NULL.
            Actualiza_BDNom()
            Mid(strVector, 12, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 13 rebuilds vwEmpNom over NomNom with its lookups, keeping only groups whose
        ' NomNom_Sta is '1'.
        If Mid(strVector, 13, 1) = "0" Then
            strVersion = "DROP VIEW vwEmpNom"
            Actualiza_BDNom()
            ' The join is nested: NomNom is first joined to NomCla, NomDep and NomPue, and that
            ' whole group is then joined to NomEmp by the trailing ON NomEmp.NomEmp_Cve =
            ' NomNom.NomNom_Emp. A NomNom row missing any of the four matches is left out. HAVING
            ' tests NomNom_Sta, which is a grouped column, so it removes exactly the rows a WHERE
            ' on the same test would.
            strVersion = "CREATE VIEW vwEmpNom AS SELECT NomNom.NomNom_Emp AS aCve, NomEmp.NomEmp_Rfc AS aRfc, " _
                     & "'-' AS aNomc, NomEmp.NomEmp_CmbImg AS aImg, NomEmp.NomEmp_Imss AS aIms, NomEmp.NomEmp_Curp AS aCur, " _
                     & "NomNom.NomNom_Cla AS aCla, NomCla.NomCla_Des AS aNclaCon, NomNom.NomNom_Dep AS aDep, " _
                     & "NomDep.NomDep_Des AS aNde, NomNom.NomNom_Pue AS aPue, NomPue.NomPue_Des AS aNpu, " _
                     & "NomEmp.NomEmp_Gpo AS aGpo, NomGpo.NomGpo_Des AS aNgr, NomNom.NomNom_Sta AS aSta, " _
                     & "NomEmp.NomEmp_FecIng AS aFecIng, NomPue.NomPue_Sue AS aSueDia, NomEmp.NomEmp_SueInt AS aSueInt, " _
                     & "0.00 AS aTotIng, 0.00 AS aTotDed, 0.00 AS aOrdSep, 0.00 AS aIngGra, 0.00 AS aIngExe, 0.00 AS aSubEmp, " _
                     & "0.00 AS aIspt, 0.00 AS aImss, NomEmp.NomEmp_DiasTrab AS aDiaTra, NomEmp.NomEmp_IngAnual AS aIngAnu, " _
                     & "0.00 AS aPtuDia, 0.00 AS aPtuIng, 0.00 AS aPtuSub, 0.00 AS aPtuCom, 0.00 AS aPtuIspt, " _
                     & "0.00 AS aPtuTot, NomEmp.NomEmp_IsptFavor AS aIsptFav, NomEmp.NomEmp_IsptSaldo AS aIsptSal, " _
                     & "0.00 AS aIsptAnual, 0.00 AS aIsptRet, 0.00 AS aNeto, 0.00 AS aIngNetBim, 0.00 AS aIngVarBim, " _
                     & "0.00 AS aSueVarBim, 0.00 AS aSueIntBim, 0.00 AS aAntig, 0 AS aMesTot, 0 AS aAnos, 0 AS aMeses, " _
                     & "0 AS aDias, NomEmp.NomEmp_StaBaj AS aStaBaj FROM NomGpo INNER JOIN NomEmp ON NomGpo.NomGpo_Cve = NomEmp.NomEmp_Gpo " _
                     & "INNER JOIN NomNom INNER JOIN NomCla ON NomNom.NomNom_Cla = NomCla.NomCla_Cve INNER JOIN NomDep ON NomNom.NomNom_Dep = NomDep.NomDep_Cve " _
                     & "INNER JOIN NomPue ON NomNom.NomNom_Pue = NomPue.NomPue_Cve ON NomEmp.NomEmp_Cve = NomNom.NomNom_Emp " _
                     & "GROUP BY NomNom.NomNom_Emp, NomNom.NomNom_Cla, NomNom.NomNom_Dep, NomNom.NomNom_Pue, NomEmp.NomEmp_Rfc, " _
                     & "NomEmp.NomEmp_CmbImg, NomEmp.NomEmp_Imss, NomEmp.NomEmp_Curp, NomCla.NomCla_Des, NomDep.NomDep_Des, " _
                     & "NomPue.NomPue_Des, NomEmp.NomEmp_Gpo, NomGpo.NomGpo_Des, NomNom.NomNom_Sta, NomEmp.NomEmp_FecIng, " _
                     & "NomPue.NomPue_Sue, NomEmp.NomEmp_SueInt, NomEmp.NomEmp_DiasTrab, NomEmp.NomEmp_IngAnual, " _
                     & "NomEmp.NomEmp_IsptFavor, NomEmp.NomEmp_IsptSaldo, NomEmp.NomEmp_StaBaj " _
                     & "HAVING NomNom.NomNom_Sta = '1'"
            ' aSueDia comes from NomPue_Sue for the Pue recorded in NomNom, while aFecIng and
            ' aSueInt come from NomEmp. Because NomNom_Pue is a grouping column, an employee whose
            ' NomNom rows carry two different Pue values gives two rows.
            Actualiza_BDNom()
            Mid(strVector, 13, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 14 creates vwEmpNomAcum, which groups NomNom by employee and status and returns
        ' mostly constant columns.
        If Mid(strVector, 14, 1) = "0" Then
            ' Created without a DROP first. Only aCve and aSta come from data; every other column
            ' is a constant. The result is one row per employee that has NomNom rows with
            ' NomNom_Sta equal to the value passed as "1". ORDER BY is allowed here only because
            ' of TOP (100) PERCENT, and it does not fix the order callers see.
            strVersion = "CREATE VIEW vwEmpNomAcum AS " _
                       & "SELECT TOP (100) PERCENT " _
                       & "NomNom_Emp AS aCve, " _
                       & "'-' AS aRfc, " _
                       & "'-' AS aNomc, " _
                       & "'-' AS aImg, " _
                       & "'-' AS aIms, " _
                       & "'-' AS aCur, " _
                       & "'-' AS aCla, " _
                       & "'-' AS aNclaCon, " _
                       & "'-' AS aDep, " _
                       & "'-' AS aNde, " _
                       & "'-' AS aPue, " _
                       & "'-' AS aNpu, " _
                       & "'-' AS aGpo, " _
                       & "'-' AS aNgr, " _
                       & "NomNom_Sta AS aSta, " _
                       & "'-' AS aFecIng, " _
                       & "'-' AS aSueDia, " _
                       & "'-' AS aSueInt, " _
                       & "0.00 AS aTotIng, " _
                       & "0.00 AS aTotDed, " _
                       & "0.00 AS aOrdSep, " _
                       & "0.00 AS aIngGra, " _
                       & "0.00 AS aIngExe, " _
                       & "0.00 AS aSubEmp, " _
                       & "0.00 AS aIspt, " _
                       & "0.00 AS aImss, " _
                       & "0.00 AS aDiaTra, " _
                       & "0.00 AS aIngAnu, " _
                       & "0.00 AS aPtuDia, " _
                       & "0.00 AS aPtuIng, " _
                       & "0.00 AS aPtuSub, " _
                       & "0.00 AS aPtuCom, " _
                       & "0.00 AS aPtuIspt, " _
                       & "0.00 AS aPtuTot, " _
                       & "0.00 AS aIsptFav, " _
                       & "0.00 AS aIsptSal, " _
                       & "0.00 AS aIsptAnual, " _
                       & "0.00 AS aIsptRet, " _
                       & "0.00 AS aNeto, " _
                       & "0.00 AS aIngNetBim, " _
                       & "0.00 AS aIngVarBim, " _
                       & "0.00 AS aSueVarBim, " _
                       & "0.00 AS aSueIntBim, " _
                       & "0.00 AS aAntig, " _
                       & "0 AS aMesTot, " _
                       & "0 AS aAnos, " _
                       & "0 AS aMeses, " _
                       & "0 AS aDias, " _
                       & "'-' AS aStaBaj " _
                       & "FROM NomNom GROUP BY NomNom_Emp, NomNom_Sta " _
                       & "HAVING NomNom_Sta = " & PreparaStr("1") _
                       & "ORDER BY aCve"
            ' The value in the HAVING clause comes from PreparaStr("1") concatenated into the SQL
            ' text. It is therefore fixed when the view is created and is not a parameter chosen
            ' at query time.
            Actualiza_BDNom()
            ' Marks position 13 as well as 14 and writes the whole vector after each change, so
            ' both positions end as "1" when this block finishes.
            Mid(strVector, 13, 1) = "1"
            ' This write after position 13 comes before the write for position 14. If the routine
            ' stops between the two writes, the stored vector shows 13 as done and 14 still
            ' pending.
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
            Mid(strVector, 14, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        If Mid(strVector, 15, 1) = "0" Then
            ' Step 15 runs no schema statement at all. It only marks positions 13, 14 and 15 as
            ' done and writes the vector after each change.
            Mid(strVector, 13, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
            Mid(strVector, 14, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
            Mid(strVector, 15, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 16 rebuilds vwNomina as a constant row that reads no table.
        If Mid(strVector, 16, 1) = "0" Then
            strVersion = "DROP VIEW vwNomina"
            Actualiza_BDNom()
            ' The SELECT has no FROM, so the view always returns exactly one row of constants. It
            ' only fixes the column names and types.
            strVersion = "CREATE VIEW vwNomina AS SELECT '-' AS aCve, '-' AS aNom, '-' AS aRfc, '-' AS aDom, '-' AS aCol, " _
                     & "'-' AS aCiu, '-' AS aTel, '-' AS aCurp, '-' AS aDep, '-' AS aNdep, '-' AS aPue, '-' AS aNpue, " _
                     & "'-' AS aCla, '-' AS aNcla, '-' AS aGpo, '-' AS aNgpo, '-' AS aIms, '-' AS aIngCve, '-' AS aIngNom, " _
                     & "0.00 AS aIngCan, '-' AS aIngUnid, 0.00 AS aIngUnit, 0.00 AS aIngExt, '-' AS aEgrCve, '-' AS aEgrNom, " _
                     & "0.00 AS aEgrCan, '-' AS aEgrUnid, 0.00 AS aEgrUnit, 0.00 AS aEgrExt, '-' AS aFecIng, 0.00 AS aSalDia, " _
                     & "0.00 AS aSalInt, 0.00 AS aSub, 0.00 AS aSaldo, '-' AS aFecBaj, 0.00 AS aIngExe, '-' AS aDepNom, " _
                     & "'-' AS aNdepNom, '-' AS aFil"
            ' Because the view has no FROM and reads no table, this CREATE cannot fail on a
            ' missing table or column. It depends only on the DROP above having removed the old
            ' vwNomina.
            Actualiza_BDNom()
            Mid(strVector, 16, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 17 gives NomCd2 a Pos column, then rebuilds vwCd2 and the view built on it,
        ' vwCd2Sum, in that order.
        If Mid(strVector, 17, 1) = "0" Then
            ' Existing NomCd2 rows get NULL in NomCd2_Pos, and nothing in this block fills it.
            strVersion = "ALTER TABLE NomCd2 ADD NomCd2_Pos char(3)"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwCd2"
            Actualiza_BDNom()
            ' The new inner join to NomCon compares NomCd2_Pos with NomCon_Cid. An equality with
            ' NULL is never true, and the column added just above is NULL on every NomCd2 row that
            ' existed before this step. Those rows are therefore not in vwCd2 until NomCd2_Pos is
            ' filled. aPos now comes from NomCd2 and not from NomCxp, and aCid is no longer in the
            ' view.
            strVersion = "CREATE VIEW vwCd2 AS SELECT " _
                   & "NomCd2.NomCd2_Cve AS aCve, " _
                   & "NomCd2.NomCd2_Fol AS aFol, " _
                   & "NomCd2.NomCd2_Num AS aNum, " _
                   & "NomCd2.NomCd2_Emp AS aEmp, " _
                   & "'-' AS aNemp, " _
                   & "NomCd2.NomCd2_Nat AS aNat, " _
                   & "NomCd2.NomCd2_Deb AS aDeb, " _
                   & "NomCd2.NomCd2_Hab AS aHab, " _
                   & "NomCd2.NomCd2_Fec AS aFec, " _
                   & "NomCxp.NomCxp_Imp AS aImp, " _
                   & "NomCxp.NomCxp_Tca AS aTca, " _
                   & "NomCxp.NomCxp_Tip AS aTip, " _
                   & "NomCd2.NomCd2_Pos AS aPos, " _
                   & "NomCon.NomCon_Des AS aNpos, " _
                   & "NomEmp.NomEmp_ClaCon AS aCla, " _
                   & "NomEmp.NomEmp_Pue AS aPue, " _
                   & "NomEmp.NomEmp_Dep AS aDep, " _
                   & "NomEmp.NomEmp_Gpo AS aGpo, " _
                   & "NomCd2.NomCd2_Des AS aDes, " _
                   & "NomCd2.NomCd2_FolNom AS aFolNom FROM NomCd2 " _
                   & "INNER JOIN NomCxp ON NomCd2.NomCd2_Cve = NomCxp.NomCxp_Cve " _
                   & "INNER JOIN NomEmp ON NomCd2.NomCd2_Emp = NomEmp.NomEmp_Cve " _
                   & "INNER JOIN NomCon ON NomCd2.NomCd2_Pos = NomCon.NomCon_Cid"
            ' aNpos is now NomCon_Des of the matching concept instead of the '-' constant. aTip
            ' still comes from NomCxp while aPos comes from NomCd2, so within one row the two come
            ' from different tables.
            Actualiza_BDNom()
            ' vwCd2Sum selects from vwCd2, so it is rebuilt after vwCd2. A view over another view
            ' keeps the column list fixed when it was created, and recreating it binds it to the
            ' new vwCd2. The DROP assumes vwCd2Sum already exists.
            strVersion = "DROP VIEW vwCd2Sum"
            Actualiza_BDNom()
            ' aDeb and aHab are summed per combination of the other selected columns. aNat, aFec,
            ' aImp, aTca, aDes and aFolNom are not selected, so vwCd2 rows that differ only in
            ' those columns are added together.
            strVersion = "CREATE VIEW vwCd2Sum AS SELECT " _
                      & "aCve, " _
                      & "aFol, " _
                      & "aNum, " _
                      & "aEmp, " _
                      & "aNemp, " _
                      & "SUM(aDeb) AS aDeb, " _
                      & "SUM(aHab) AS aHab, " _
                      & "aPos, " _
                      & "aNpos, " _
                      & "aCla, " _
                      & "aPue, " _
                      & "aDep, " _
                      & "aGpo, " _
                      & "aTip " _
                      & "FROM vwCd2 " _
                      & "GROUP BY " _
                      & "aCve, " _
                      & "aFol, " _
                      & "aNum, " _
                      & "aEmp, " _
                      & "aNemp, " _
                      & "aNpos, " _
                      & "aCla, " _
                      & "aPue, " _
                      & "aDep, " _
                      & "aGpo, " _
                      & "aTip, " _
                      & "aPos"
            ' Worked example: two vwCd2 rows that agree on every grouped column, with aDeb 100.00
            ' and 50.00, give one vwCd2Sum row with aDeb 150.00. aHab is summed the same way.
            Actualiza_BDNom()
            Mid(strVector, 17, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 18 replaces the body of the stored procedure sp_AcumEmp3 with a two-stage query.
        If Mid(strVector, 18, 1) = "0" Then
            ' ALTER PROCEDURE works only when sp_AcumEmp3 already exists; this step never creates
            ' it. The first SELECT INTO builds #vwAcu1, a local temp table that SQL Server drops
            ' when the procedure ends. Both date bounds are inclusive, and because the first query
            ' groups by NomNom_Fec, aFec1 and aFec2 carry the same value. The HAVING tests only
            ' grouped columns, so it filters exactly as a WHERE would.
            strVersion = "ALTER PROCEDURE [dbo].[sp_AcumEmp3] " _
                       & "@FechaInicio as varchar(8), " _
                       & "@FechaFinal as varchar(8), " _
                       & "@Emp as varchar(5), @Tip as varchar(1), @Sta as varchar(1) " _
                       & "AS " _
                       & "SELECT     " _
                       & "dbo.NomNom.NomNom_FolNom AS aFolNom, " _
                       & "dbo.NomPno.NomPno_Des AS aDes, " _
                       & "dbo.NomNom.NomNom_Emp AS aEmp, " _
                       & "dbo.NomNom.NomNom_Tip AS aTip, " _
                       & "dbo.NomNom.NomNom_Pos AS aPos, " _
                       & "SUM(dbo.NomNom.NomNom_Can) AS aCan, " _
                       & "SUM(dbo.NomNom.NomNom_Ext) AS aExt, " _
                       & "dbo.NomNom.NomNom_Fec AS aFec1, " _
                       & "dbo.NomNom.NomNom_Fec AS aFec2, " _
                       & "SUM(dbo.NomNom.NomNom_Sub) AS aSub, " _
                       & "dbo.NomNom.NomNom_Uni AS aUni, " _
                       & "dbo.NomNom.NomNom_Sta AS aSta, " _
                       & "SUM(dbo.NomNom.NomNom_Exe) AS aExe " _
                       & "INTO         #vwAcu1 FROM         dbo.NomNom INNER JOIN " _
                       & "dbo.NomPno ON dbo.NomNom.NomNom_FolNom = dbo.NomPno.NomPno_Fol WHERE     " _
                       & "(dbo.NomNom.NomNom_Fec >= @FechaInicio) and (dbo.NomNom.NomNom_Fec <= @FechaFinal) GROUP BY " _
                       & "dbo.NomNom.NomNom_FolNom, " _
                       & "dbo.NomNom.NomNom_Emp, " _
                       & "dbo.NomPno.NomPno_Des, " _
                       & "dbo.NomNom.NomNom_Fec, " _
                       & "dbo.NomNom.NomNom_Tip, " _
                       & "dbo.NomNom.NomNom_Pos, " _
                       & "dbo.NomNom.NomNom_Emp, " _
                       & "dbo.NomNom.NomNom_Tip, " _
                       & "dbo.NomNom.NomNom_Uni, " _
                       & "dbo.NomNom.NomNom_Sta HAVING     " _
                       & "(dbo.NomNom.NomNom_Emp = @Emp) and (dbo.NomNom.NomNom_Tip = @Tip) and (dbo.NomNom.NomNom_Sta=@Sta) " _
                       & "SELECT     " _
                       & "#vwAcu1.aEmp AS aEmp, " _
                       & "'-' AS aDemp, " _
                       & "dbo.NomEmp.NomEmp_ClaCon AS aCla, " _
                       & "dbo.NomCla.NomCla_Des AS aDcla, " _
                       & "dbo.NomEmp.NomEmp_Pue AS aPue, " _
                       & "dbo.NomPue.NomPue_Des AS aDpue, " _
                       & "dbo.NomEmp.NomEmp_Dep AS aDep, " _
                       & "dbo.NomDep.NomDep_Des AS aDdep, " _
                       & "dbo.NomEmp.NomEmp_Gpo AS aGpo, " _
                       & "dbo.NomGpo.NomGpo_Des AS aDgpo, " _
                       & "#vwAcu1.aTip AS aTip, " _
                       & "#vwAcu1.aPos AS aPos, " _
                       & "#vwAcu1.aTip + #vwAcu1.aPos AS aTco, " _
                       & "'-' AS aDcon, " _
                       & "SUM(#vwAcu1.aCan) AS aCan, " _
                       & "SUM(#vwAcu1.aExt) AS aExt, " _
                       & "dbo.NomEmp.NomEmp_Rfc AS aRfc, " _
                       & "dbo.NomEmp.NomEmp_Imss AS aImss, " _
                       & "dbo.NomEmp.NomEmp_Curp AS aCurp,dbo.NomEmp.NomEmp_FecIng AS aFecIng, " _
                       & "dbo.NomPue.NomPue_Sue AS aSueDia, " _
                       & "dbo.NomEmp.NomEmp_SueInt AS aSueInt,SUM(#vwAcu1.aSub) AS aSub, " _
                       & "#vwAcu1.aUni AS aUni, " _
                       & "#vwAcu1.aSta AS aSta, " _
                       & "SUM(#vwAcu1.aExe) AS aExe " _
                       & "FROM         #vwAcu1 INNER JOIN " _
                       & "dbo.NomEmp ON #vwAcu1.aEmp = dbo.NomEmp.NomEmp_Cve INNER JOIN " _
                       & "dbo.NomPue ON dbo.NomEmp.NomEmp_Pue = dbo.NomPue.NomPue_Cve INNER JOIN " _
                       & "dbo.NomCla ON dbo.NomEmp.NomEmp_ClaCon = dbo.NomCla.NomCla_Cve INNER JOIN " _
                       & "dbo.NomDep ON dbo.NomEmp.NomEmp_Dep = dbo.NomDep.NomDep_Cve INNER JOIN " _
                       & "dbo.NomGpo ON dbo.NomEmp.NomEmp_Gpo = dbo.NomGpo.NomGpo_Cve GROUP BY " _
                       & "#vwAcu1.aEmp, " _
                       & "#vwAcu1.aTip, " _
                       & "#vwAcu1.aPos, " _
                       & "dbo.NomEmp.NomEmp_ClaCon, " _
                       & "dbo.NomEmp.NomEmp_Pue, " _
                       & "dbo.NomEmp.NomEmp_Dep, " _
                       & "dbo.NomEmp.NomEmp_Gpo, " _
                       & "dbo.NomEmp.NomEmp_Rfc, " _
                       & "dbo.NomEmp.NomEmp_Imss, " _
                       & "dbo.NomEmp.NomEmp_Curp, " _
                       & "dbo.NomEmp.NomEmp_FecIng, " _
                       & "dbo.NomEmp.NomEmp_SueInt, " _
                       & "dbo.NomCla.NomCla_Des, " _
                       & "dbo.NomPue.NomPue_Des, " _
                       & "dbo.NomDep.NomDep_Des, " _
                       & "dbo.NomGpo.NomGpo_Des," _
                       & "#vwAcu1.aTip + #vwAcu1.aPos, " _
                       & "dbo.NomPue.NomPue_Sue, " _
                       & "#vwAcu1.aUni, " _
                       & "#vwAcu1.aSta"
            ' The second SELECT groups #vwAcu1 again by aEmp, aTip, aPos and the joined NomEmp and
            ' catalog columns, so the per-date rows of the first query are summed across the whole
            ' date range. Because the first HAVING fixes @Emp, @Tip and @Sta, the result holds one
            ' employee for one Tip and one Sta.
            Actualiza_BDNom()
            Mid(strVector, 18, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 19 covers several tables at once: NomPno, NomEmp, NomBan, NomPat, NomCon, NomPrm
        ' and NomCiu gain columns, five new tables are created, and about a dozen views are
        ' rebuilt or created.
        If Mid(strVector, 19, 1) = "0" Then
            ' Step 19 adds the catalog tables, columns and views that everything from step 33 on
            ' relies on. It is also the longest block, so a failure inside it leaves the most
            ' statements to repeat on the next run.
            strVersion = "ALTER TABLE NomPno ADD NomPno_StaTim char(1)"
            ' NomPno_StaTim and NomPno_PerPago are read by the vwPno rebuilt later in this block
            ' as aStaTim and aPerPago, so both ALTERs must come before that CREATE.
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPno ADD NomPno_PerPago char(1)"
            Actualiza_BDNom()
            ' NomEmp_SatRegCon starts here as char(1). Step 33 widens it to char(2). vwEmp reads
            ' it as aSatRegCon.
            strVersion = "ALTER TABLE NomEmp ADD NomEmp_SatRegCon char(1)"
            Actualiza_BDNom()
            ' NomEmp_Clabe is char(18). An 18-character value fills it exactly, and vwEmp exposes
            ' it as aClabe from this step on.
            strVersion = "ALTER TABLE NomEmp ADD NomEmp_Clabe char(18)"
            Actualiza_BDNom()
            ' NomBan_SatCveBco is char(3), the same width as the NomSatBan_Cve key created below.
            ' vwBan reads it as aSatCveBco.
            strVersion = "ALTER TABLE NomBan ADD NomBan_SatCveBco char(3)"
            Actualiza_BDNom()
            ' vwPat, rebuilt further down in this block, reads this column as aSatRiePue, so the
            ' ALTER has to run first.
            strVersion = "ALTER TABLE NomPat ADD NomPat_SatRiePue char(1)"
            Actualiza_BDNom()
            ' Three characters, the same width as the NomSatPer and NomSatDed keys created below.
            ' The rebuilt vwCon reads it as aSatTipPerDed.
            strVersion = "ALTER TABLE NomCon ADD NomCon_SatTipPerDed char(3)"
            Actualiza_BDNom()
            ' NomSatBan is created before Alta_BancosSat is called and before vwNomSatBan is
            ' created over it. NomSatBan_Cve is a NOT NULL primary key of three characters, so a
            ' repeated or NULL key in any load is rejected.
            strVersion = "CREATE TABLE NomSatBan " _
                    & "(NomSatBan_Cve char(3) NOT NULL, " _
                    & "NomSatBan_Nom char(80), " _
                    & "PRIMARY KEY (NomSatBan_Cve))"
            Actualiza_BDNom()
            Alta_BancosSat()
            ' vwCon is rebuilt without TOP and ORDER BY, and it gains aSatTipPerDed from the
            ' column added above.
            strVersion = "DROP VIEW vwCon"
            ' Between this DROP and the CREATE below, vwCon does not exist.
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwCon AS " _
                & "SELECT " _
                & "NomCon_Con AS aCon, " _
                & "NomCon_Cve AS aCve, " _
                & "'-' AS aDcve, " _
                & "NomCon_Pos AS aPos, " _
                & "NomCon_Cid AS aCid, " _
                & "NomCon_Des AS aDes, " _
                & "NomCon_Uni AS aUni, " _
                & "'-' AS aDuni, " _
                & "NomCon_Sue AS aSue, " _
                & "'-' AS aDsue, " _
                & "NomCon_Hab AS aHab, " _
                & "'-' AS aDhab, " _
                & "NomCon_Fac AS aFac, " _
                & "NomCon_Vec AS aVec, " _
                & "NomCon_Tip AS aTip, " _
                & "'-' AS aDtip, " _
                & "'-' AS aSta, " _
                & "NomCon_Fol AS aFol, " _
                & "NomCon_Mod AS aMod, " _
                & "'-' AS aDmod, " _
                & "NomCon_Ptu AS aPtu, " _
                & "'-' AS aDptu, " _
                & "NomCon_Ing AS aIng, " _
                & "'-' AS aDiv, " _
                & "NomCon_Dem AS aDem, " _
                & "'-' AS aDdem, " _
                & "NomCon_Opc AS aEspOpc, " _
                & "NomCon_Sdi AS aEspSue, " _
                & "NomCon_Por AS aEspPor, " _
                & "NomCon_Fij AS aEspFij, " _
                & "NomCon_SatTipPerDed AS aSatTipPerDed " _
                & "FROM NomCon "
            ' vwCon now has 31 columns: the step 5 list in the same order, followed by
            ' aSatTipPerDed.
            Actualiza_BDNom()
            ' vwEmp is rebuilt here and again in steps 25, 29, 32 and 33. Each version repeats the
            ' whole column list.
            strVersion = "DROP VIEW vwEmp"
            Actualiza_BDNom()
            ' Inner joins to NomCiu, NomPue, NomDep, NomGpo and NomCla leave out any employee
            ' whose Ciu, Pue, Dep, Gpo or ClaCon has no matching row. CAST('' AS Image) gives
            ' every row an image-typed aJpg with an empty value. The '""' literals become one
            ' double-quote character in SQL.
            strVersion = "CREATE VIEW vwEmp AS " _
                & "SELECT " _
                & "NomEmp.NomEmp_Cve AS aCve, " _
                & "NomEmp.NomEmp_Rfc AS aRfc, " _
                & "NomEmp.NomEmp_Psw AS aPsw, " _
                & "NomEmp.NomEmp_Nom AS aNom, " _
                & "NomEmp.NomEmp_ApePat AS aPat, " _
                & "NomEmp.NomEmp_ApeMat AS aMat, " _
                & "'""' AS aNomc, " _
                & "NomEmp.NomEmp_Dom AS aDom, " _
                & "NomEmp.NomEmp_Ext AS aExt, " _
                & "NomEmp.NomEmp_Int AS aInt, " _
                & "NomEmp.NomEmp_Col AS aCol, " _
                & "NomEmp.NomEmp_Ciu AS aCiu, " _
                & "NomCiu.NomCiu_Ciu AS aNciu, " _
                & "NomCiu.NomCiu_Edo AS aNedo, " _
                & "'""' AS aCiuEdo, " _
                & "NomEmp.NomEmp_Cp AS aCp, " _
                & "NomEmp.NomEmp_CmbImg AS aImg, " _
                & "NomEmp.NomEmp_Tel AS aTel, " _
                & "NomEmp.NomEmp_Ema AS aEma, " _
                & "NomEmp.NomEmp_Imss AS aIms, " _
                & "NomEmp.NomEmp_Curp AS aCur, " _
                & "NomCla.NomCla_Des AS aClaCon, " _
                & "NomEmp.NomEmp_Pue AS aPue, " _
                & "NomPue.NomPue_Des AS aNpu, " _
                & "NomEmp.NomEmp_Dep AS aDep, " _
                & "NomDep.NomDep_Des AS aNde, " _
                & "NomEmp.NomEmp_Gpo AS aGpo, " _
                & "NomGpo.NomGpo_Des AS aNgr, " _
                & "NomEmp.NomEmp_FecNac AS aFna, " _
                & "0 AS aEda, " _
                & "NomEmp.NomEmp_CiuNac AS aCna, " _
                & "'""' AS aCiun, " _
                & "'""' AS aEdon, " _
                & "'""' AS aCiuEdoNac, " _
                & "NomEmp.NomEmp_CtaBan AS aCta, " _
                & "NomEmp.NomEmp_CmbTra AS aTra, " _
                & "'""' AS aNtra, " _
                & "NomEmp.NomEmp_CmbPla AS aPla, " _
                & "'""' AS aNpla, " _
                & "NomEmp.NomEmp_CmbTip AS aTip, " _
                & "'""' AS aNtip, " _
                & "NomEmp.NomEmp_CmbTur AS aTur, " _
                & "'""' AS aNtur, " _
                & "NomEmp.NomEmp_CmbEmp AS aEmp, " _
                & "'""' AS aNemp, " _
                & "NomEmp.NomEmp_CmbClaIms AS aCla, " _
                & "'""' AS aNcla, " _
                & "NomEmp.NomEmp_CmbSex AS aSex, " _
                & "'""' AS aNSex, " _
                & "NomEmp.NomEmp_CmbEdoCiv AS aEci, " _
                & "'""' AS aNeci, " _
                & "NomEmp.NomEmp_CmbUniBas AS aUni, " _
                & "'""' AS aNuni, " _
                & "NomEmp.NomEmp_Can AS aCan, " _
                & "NomEmp.NomEmp_CmbBasSue AS aBas, " _
                & "'""' AS aNbas, " _
                & "NomEmp.NomEmp_SuePer AS aSpe, " _
                & "NomEmp.NomEmp_SueInt AS aSin, " _
                & "NomEmp.NomEmp_FecIng AS aFin, " _
                & "0 AS aAnt, " _
                & "NomEmp.NomEmp_StaBaj AS aSta, " _
                & "NomEmp.NomEmp_FecBaj AS aFba, " _
                & "NomEmp.NomEmp_FecMod AS aFmo, " _
                & "CAST('' AS Image) AS aJpg, " _
                & "NomEmp.NomEmp_TipSan AS aTipSan, " _
                & "'-' AS aNtipSan, " _
                & "NomEmp.NomEmp_CasEme AS aCasEme, " _
                & "NomEmp.NomEmp_TelEme AS aTelEme, " _
                & "NomEmp.NomEmp_ClaCon AS aClac, " _
                & "NomEmp.NomEmp_IsptFavor AS aIsptFavor, " _
                & "NomEmp.NomEmp_IsptSaldo AS aIsptSaldo, " _
                & "NomEmp.NomEmp_DiasTrab AS aDiasTrab, " _
                & "NomEmp.NomEmp_IngAnual AS aIngAnual, " _
                & "0 AS aAntigMes, " _
                & "0 AS aAmeses, " _
                & "'-' AS aMesOno, " _
                & "'-' AS aDia, " _
                & "0.00 AS aDiaVac, " _
                & "NomPue.NomPue_Sue AS aSueDia, " _
                & "0.00 AS aImpVac, " _
                & "0.00 AS aDiaAgu, " _
                & "0.00 AS aImpAgu, " _
                & "MONTH(NomEmp.NomEmp_FecIng) AS aMin, " _
                & "'-' AS aVacPag, " _
                & "NomEmp.NomEmp_Padre AS aNomPad, " _
                & "NomEmp.NomEmp_FenPad AS aFenPad, " _
                & "NomEmp.NomEmp_Madre AS aNomMad, " _
                & "NomEmp.NomEmp_FenMad AS aFenMad, " _
                & "NomEmp.NomEmp_EntFed AS aEnFe, " _
                & "NomEmp.NomEmp_Umf AS aUmf, " _
                & "'-' AS aEntFed, " _
                & "NomEmp.NomEmp_SatRegCon AS aSatRegCon, " _
                & "NomEmp.NomEmp_Clabe AS aClabe " _
                & "FROM NomEmp " _
                & "INNER JOIN NomCiu ON NomEmp.NomEmp_Ciu = NomCiu.NomCiu_Cve " _
                & "INNER JOIN NomPue ON NomEmp.NomEmp_Pue = NomPue.NomPue_Cve " _
                & "INNER JOIN NomDep ON NomEmp.NomEmp_Dep = NomDep.NomDep_Cve " _
                & "INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve " _
                & "INNER JOIN NomCla ON NomEmp.NomEmp_ClaCon = NomCla.NomCla_Cve"
            ' aMin is MONTH of NomEmp_FecIng, a value from 1 to 12, or NULL when that date is
            ' NULL. A FecIng in March gives 3. aEda, aAnt, aAntigMes and aAmeses are the int
            ' constant 0.
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwBan"
            Actualiza_BDNom()
            ' The LEFT OUTER JOIN keeps banks whose NomBan_Mon has no NomMon row, and aMon is NULL
            ' for them. aSatCveBco reads the column added earlier in this block.
            strVersion = "CREATE VIEW vwBan AS " _
                & "SELECT " _
                & "NomBan.NomBan_Num AS aNum, " _
                & "NomBan.NomBan_Nom AS aNom, " _
                & "NomBan.NomBan_Suc AS aSuc, " _
                & "NomBan.NomBan_CtaBco AS aCtb, " _
                & "NomMon.NomMon_Des AS aMon, " _
                & "NomBan.NomBan_CtaCnt AS aCtc, " _
                & "NomBan.NomBan_CtaCom AS aCtd, " _
                & "NomBan.NomBan_Fol AS aFol, " _
                & "NomBan.NomBan_DigFol AS aDig, " _
                & "NomBan.NomBan_For AS aFor, " _
                & "NomBan.NomBan_NumCli AS aCli, " _
                & "NomBan.NomBan_NumSuc AS aNumSuc, " _
                & "NomBan.NomBan_Ban AS aBan, " _
                & "NomBan.NomBan_SatCveBco AS aSatCveBco " _
                & "FROM NomBan " _
                & "LEFT OUTER JOIN NomMon " _
                & "ON NomBan.NomBan_Mon = NomMon.NomMon_Mon"
            ' This first rebuild has 14 columns. The second rebuild later in the same block adds
            ' two more.
            Actualiza_BDNom()
            ' Created without a DROP first, so vwNomSatBan must not exist when step 19 runs. Step
            ' 36 later drops and rebuilds it.
            strVersion = "CREATE VIEW vwNomSatBan AS " _
                & "SELECT NomSatBan_Cve AS aCve, " _
                & "NomSatBan_Nom AS aNom FROM NomSatBan"
            Actualiza_BDNom()
            ' Each catalog follows the same order: table first, then its loader, then its view.
            ' NomSatPer_Nom starts as char(100) and is widened to char(250) in step 43.
            strVersion = "CREATE TABLE NomSatPer " _
                & "(NomSatPer_Cve char(3) NOT NULL, " _
                & "NomSatPer_Nom char(100), " _
                & "PRIMARY KEY (NomSatPer_Cve))"
            Actualiza_BDNom()
            Alta_PercepcionesSat()
            strVersion = "CREATE TABLE NomSatDed " _
                & "(NomSatDed_Cve char(3) NOT NULL, " _
                & "NomSatDed_Nom char(100), " _
                & "PRIMARY KEY (NomSatDed_Cve))"
            ' NomSatDed has the same shape as NomSatPer: a NOT NULL three-character primary key
            ' and a char(100) name that step 43 widens.
            Actualiza_BDNom()
            Alta_DeduccionesSat()
            strVersion = "CREATE VIEW vwNomSatPer AS " _
                & "SELECT NomSatPer_Cve AS aCve, " _
                & "NomSatPer_Nom AS aNom FROM NomSatPer"
            ' Each catalog view in this step renames the catalog's key and name columns to aCve
            ' and aNom. vwNomSatPer and vwNomSatDed are created after their tables are loaded.
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwNomSatDed AS " _
                & "SELECT NomSatDed_Cve AS aCve, " _
                & "NomSatDed_Nom AS aNom FROM NomSatDed"
            Actualiza_BDNom()
            ' vwPat is rebuilt only to add aSatRiePue. The DROP assumes vwPat exists.
            strVersion = "DROP VIEW vwPat"
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwPat AS " _
                & "SELECT " _
                & "NomPat_Cve AS aCve, " _
                & "NomPat_Suc AS aSuc, " _
                & "NomPat_Dom AS aDom, " _
                & "NomPat_Ciu AS aCiu, " _
                & "NomPat_Cp AS aCp, " _
                & "NomPat_Giro AS aGir, " _
                & "NomPat_Rfc AS aRfc, " _
                & "NomPat_Imss AS aIms, " _
                & "NomPat_Prima AS aPri, " _
                & "NomPat_Area AS aAre, " _
                & "NomPat_SatRiePue AS aSatRiePue " _
                & "FROM NomPat"
            ' vwPat has no join, so every NomPat row appears. aSatRiePue is NULL on rows that
            ' existed before the ALTER earlier in this block.
            Actualiza_BDNom()
            ' Each NomPrm ALTER from here through NomPrm_PswPac adds one nullable column. Of
            ' these, only NomPrm_Pac is given a value in this step.
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_FeSer char(20)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_FeRutSel char(100)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_FeSelPsw char(50)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_FeRutCer char(100)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_FeNumCer char(20)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_FeCadCer char(10)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_Num char(10)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_Mun char(80)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_CveCiu char(3)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_LugExp char(80)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_DomExe char(80)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_NumExe char(10)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_ColExe char(80)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_ExpEn char(3)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_CpExe char(15)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_MunExe char(80)"
            Actualiza_BDNom()
            ' NomPrm_RegFis starts as int. Step 33 changes it to char(3) and then overwrites it on
            ' every row.
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_RegFis int "
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_ForPag int "
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_MetPag int "
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_CondPag int "
            Actualiza_BDNom()
            ' NomPrm_Pac is int. The UPDATE that follows fills it on the NomPrm rows that exist
            ' now.
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_Pac int "
            Actualiza_BDNom()
            ' Gives NomPrm_Pac a value on every existing NomPrm row, since the ALTER above leaves
            ' it NULL.
            strVersion = "UPDATE NomPrm SET NomPrm_Pac = " & PreparaStr(0)
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_UsuPac char(100) "
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_PswPac char(100) "
            Actualiza_BDNom()
            ' NomCiu_Pai is char(80). It is filled by the UPDATE below and exposed as aPai by the
            ' rebuilt vwCiu.
            strVersion = "ALTER TABLE NomCiu ADD NomCiu_Pai char(80) "
            Actualiza_BDNom()
            ' Every existing NomCiu row gets the same NomCiu_Pai. Cities inserted later are not
            ' covered by this UPDATE.
            strVersion = "UPDATE NomCiu SET NomCiu_Pai = " & PreparaStr("MEXICO")
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwCiu"
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwCiu AS " _
                       & "SELECT " _
                       & "NomCiu_Cve AS aCve, " _
                       & "NomCiu_Ciu AS aCiu, " _
                       & "NomCiu_Edo AS aEdo, " _
                       & "NomCiu_Pai AS aPai " _
                       & "FROM NomCiu"
            ' This vwCiu has no joins, so every NomCiu row appears. Step 33 rebuilds it again with
            ' a LEFT OUTER JOIN.
            Actualiza_BDNom()
            ' vwPno is rebuilt to expose the two NomPno columns added at the start of this block.
            strVersion = "DROP VIEW vwPno"
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwPno AS " _
                    & "SELECT NomPno_Fol AS aFol, " _
                    & "NomPno_Fe1 AS aFe1, " _
                    & "NomPno_Fe2 AS aFe2, " _
                    & "NomPno_Tab AS aTab, " _
                    & "'-' AS aNtab, " _
                    & "NomPno_Imp AS aImp, " _
                    & "NomPno_Sta AS aSta, " _
                    & "NomPno_Des AS aDes, " _
                    & "NomPno_Fec AS aFec, " _
                    & "NomPno_Mes AS aMes, " _
                    & "NomPno_Pol AS aPol, " _
                    & "NomPno_Arch AS aArch, " _
                    & "NomPno_StaTim AS aStaTim, " _
                    & "NomPno_PerPago AS aPerPago, " _
                    & "'-' AS aNperPago " _
                    & "FROM NomPno"
            ' vwPno now has 15 columns: the 12 from step 1 plus aStaTim, aPerPago and the constant
            ' aNperPago.
            Actualiza_BDNom()
            ' NomTim_FeUuid is char(36), the width of a UUID in hyphenated text form: 32 hex
            ' digits plus 4 hyphens. NomTim_Con is an IDENTITY primary key, so the server numbers
            ' the rows.
            strVersion = "CREATE TABLE NomTim " _
                & "(NomTim_Con int PRIMARY KEY IDENTITY, " _
                & "NomTim_Fol char(8), " _
                & "NomTim_Emp char(5), " _
                & "NomTim_Fec datetime, " _
                & "NomTim_FeNumCerEmi char(20), " _
                & "NomTim_FeSelDigEmi text, " _
                & "NomTim_FeCerPemEmi text, " _
                & "NomTim_FeUuid char(36), " _
                & "NomTim_FeQrCode text, " _
                & "NomTim_FeCadOriSat text, " _
                & "NomTim_FeSelSat text, " _
                & "NomTim_FeCerSat char(20), " _
                & "NomTim_FeFecSat char(19), " _
                & "NomTim_FeCfdi text, " _
                & "NomTim_FeImp decimal(18,2), " _
                & "NomTim_FeSta char(1), " _
                & "NomTim_FeFecCanc datetime)"
            ' NomTim_FeFecSat is char(19) and not datetime, so its value is kept and compared as
            ' text of up to 19 characters. The text columns have no fixed width, and NomTim_FeImp
            ' keeps two decimals.
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwTim AS " _
                & "SELECT " _
                & "NomTim_Con AS aCon, " _
                & "NomTim_Fol AS aFol, " _
                & "NomTim_Emp AS aEmp, " _
                & "NomTim_Fec AS aFec, " _
                & "NomTim_FeNumCerEmi AS aFeNumCerEmi, " _
                & "NomTim_FeSelDigEmi AS aFeSelDigEmi, " _
                & "NomTim_FeCerPemEmi AS aFeCerPemEmi, " _
                & "NomTim_FeUuid AS aFeUuid, " _
                & "NomTim_FeQrCode AS aFeQrCode, " _
                & "NomTim_FeCadOriSat AS aFeCadOriSat, " _
                & "NomTim_FeSelSat AS aFeSelSat, " _
                & "NomTim_FeCerSat AS aFeCerSat, " _
                & "NomTim_FeFecSat AS aFeFecSat, " _
                & "NomTim_FeCfdi AS aFeCfdi, " _
                & "NomTim_FeImp AS aFeImp, " _
                & "NomTim_FeSta AS aFeSta, " _
                & "NomTim_FeFecCanc AS aFeFecCanc " _
                & "FROM NomTim"
            ' vwTim maps the 17 NomTim columns one to one, with no join and no filter.
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwNomina"
            Actualiza_BDNom()
            ' No FROM, so the view returns one row of constants. This version appends the columns
            ' from aQrCode to aTipEgrCve to the step 16 layout.
            strVersion = "CREATE VIEW vwNomina AS " _
                      & "SELECT '-' AS aCve, " _
                      & "'-' AS aNom, " _
                      & "'-' AS aRfc, " _
                      & "'-' AS aDom, " _
                      & "'-' AS aCol, " _
                      & "'-' AS aCiu, " _
                      & "'-' AS aTel, " _
                      & "'-' AS aCurp, " _
                      & "'-' AS aDep, " _
                      & "'-' AS aNdep, " _
                      & "'-' AS aPue, " _
                      & "'-' AS aNpue, " _
                      & "'-' AS aCla, " _
                      & "'-' AS aNcla, " _
                      & "'-' AS aGpo, " _
                      & "'-' AS aNgpo, " _
                      & "'-' AS aIms, " _
                      & "'-' AS aIngCve, " _
                      & "'-' AS aIngNom, " _
                      & "0.00 AS aIngCan, " _
                      & "'-' AS aIngUnid, " _
                      & "0.00 AS aIngUnit, " _
                      & "0.00 AS aIngExt, " _
                      & "'-' AS aEgrCve, " _
                      & "'-' AS aEgrNom, " _
                      & "0.00 AS aEgrCan, " _
                      & "'-' AS aEgrUnid, " _
                      & "0.00 AS aEgrUnit, " _
                      & "0.00 AS aEgrExt, " _
                      & "'-' AS aFecIng, " _
                      & "0.00 AS aSalDia, " _
                      & "0.00 AS aSalInt, " _
                      & "0.00 AS aSub, " _
                      & "0.00 AS aSaldo, " _
                      & "'-' AS aFecBaj, " _
                      & "0.00 AS aIngExe, " _
                      & "'-' AS aDepNom, " _
                      & "'-' AS aNdepNom, " _
                      & "'-' AS aFil, " _
                      & "'-' AS aQrCode, " _
                      & "CAST('' AS Image) AS aJpg, " _
                      & "'-' AS aRegFis, " _
                      & "'-' AS aTipCon, " _
                      & "'-' AS aTipJor, " _
                      & "'-' AS aAntEmp, " _
                      & "'-' AS aPerPago, " _
                      & "'-' AS aFecIni, " _
                      & "'-' AS aFecFin, " _
                      & "'-' AS aClabe, " _
                      & "'-' AS aFecPag, " _
                      & "'-' AS aTipIngCve, " _
                      & "'-' AS aTipEgrCve "
            ' aJpg is CAST('' AS Image), an image-typed empty value, the same construct vwEmp
            ' uses. Callers get the column type without any stored image.
            Actualiza_BDNom()
            ' NomBan_EmiNom and NomBan_Consec have to exist before the second vwBan rebuild below,
            ' which reads them.
            strVersion = "ALTER TABLE NomBan ADD NomBan_EmiNom char(10) "
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomBan ADD NomBan_Consec int "
            Actualiza_BDNom()
            ' Second rebuild of vwBan in this block. This definition replaces the one created
            ' earlier in the step and adds aEmiNom and aConsec.
            strVersion = "DROP VIEW vwBan"
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwBan AS " _
                      & "SELECT " _
                      & "NomBan.NomBan_Num AS aNum, " _
                      & "NomBan.NomBan_Nom AS aNom, " _
                      & "NomBan.NomBan_Suc AS aSuc, " _
                      & "NomBan.NomBan_CtaBco AS aCtb, " _
                      & "NomMon.NomMon_Des AS aMon, " _
                      & "NomBan.NomBan_CtaCnt AS aCtc, " _
                      & "NomBan.NomBan_CtaCom AS aCtd, " _
                      & "NomBan.NomBan_Fol AS aFol, " _
                      & "NomBan.NomBan_DigFol AS aDig, " _
                      & "NomBan.NomBan_For AS aFor, " _
                      & "NomBan.NomBan_NumCli AS aCli, " _
                      & "NomBan.NomBan_NumSuc AS aNumSuc, " _
                      & "NomBan.NomBan_Ban AS aBan, " _
                      & "NomBan.NomBan_SatCveBco AS aSatCveBco, " _
                      & "NomBan.NomBan_EmiNom AS aEmiNom, " _
                      & "NomBan.NomBan_Consec AS aConsec " _
                      & "FROM NomBan " _
                      & "LEFT OUTER JOIN NomMon ON NomBan.NomBan_Mon = NomMon.NomMon_Mon"
            ' vwBan now has 16 columns: the 14 from earlier in this block plus aEmiNom and
            ' aConsec.
            Actualiza_BDNom()
            ' Created without a DROP first. It has no FROM, so it returns one row of '-'
            ' constants.
            strVersion = "CREATE VIEW vwTarTiem2 AS " _
                      & "SELECT '-' AS aEmp1, " _
                      & "'-' AS aNomEmp1, " _
                      & "'-' AS aPue1, " _
                      & "'-' AS aNomPue1, " _
                      & "'-' AS aDep1, " _
                      & "'-' AS aNomDep1, " _
                      & "'-' AS aEmp2, " _
                      & "'-' AS aNomEmp2, " _
                      & "'-' AS aPue2, " _
                      & "'-' AS aNomPue2, " _
                      & "'-' AS aDep2, " _
                      & "'-' AS aNomDep2"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwEmpCat"
            Actualiza_BDNom()
            ' The inner joins leave out employees without a matching NomCla, NomDep, NomPue,
            ' NomGpo or NomCiu row.
            strVersion = "CREATE VIEW vwEmpCat AS " _
                       & "SELECT " _
                       & "NomEmp.NomEmp_Cve AS aEmp, " _
                       & "NomEmp.NomEmp_Rfc AS aRfc, " _
                       & "'-' AS aNemp, " _
                       & "NomEmp.NomEmp_FecNac AS aFecNac, " _
                       & "NomEmp.NomEmp_FecIng AS aFecIng, " _
                       & "NomEmp.NomEmp_ClaCon AS aCla, " _
                       & "NomCla.NomCla_Des AS aDcla, " _
                       & "NomEmp.NomEmp_Dep AS aDep, " _
                       & "NomDep.NomDep_Des AS aDdep, " _
                       & "NomEmp.NomEmp_Pue AS aPue, " _
                       & "NomPue.NomPue_Des AS aDpue, " _
                       & "NomEmp.NomEmp_Gpo AS aGpo, " _
                       & "NomGpo.NomGpo_Des AS aDgpo, " _
                       & "NomEmp.NomEmp_Dom AS aDom, " _
                       & "NomEmp.NomEmp_Col AS aCol, " _
                       & "NomEmp.NomEmp_Ciu AS aCiu, " _
                       & "NomCiu.NomCiu_Ciu AS aDciu, " _
                       & "NomCiu.NomCiu_Edo AS aDedo, " _
                       & "NomEmp.NomEmp_Cp AS aCp, " _
                       & "NomEmp.NomEmp_CmbImg AS aImg, " _
                       & "NomEmp.NomEmp_Tel AS aTel, " _
                       & "NomEmp.NomEmp_Imss AS aImss, " _
                       & "NomEmp.NomEmp_Curp AS aCurp, " _
                       & "NomPue.NomPue_Sue AS aSueDia, " _
                       & "NomEmp.NomEmp_SueInt AS aSueInt, " _
                       & "NomEmp.NomEmp_TipSan AS aTipSan, " _
                       & "'-' AS aDtipSan, " _
                       & "NomEmp.NomEmp_CasEme AS aCasEme, " _
                       & "NomEmp.NomEmp_TelEme AS aTelEme, " _
                       & "CAST('' AS Image) AS aJpg, " _
                       & "NomEmp.NomEmp_StaBaj AS aBaj " _
                       & "FROM NomEmp " _
                       & "INNER JOIN NomCla ON NomEmp.NomEmp_ClaCon = NomCla.NomCla_Cve " _
                       & "INNER JOIN NomDep ON NomEmp.NomEmp_Dep = NomDep.NomDep_Cve " _
                       & "INNER JOIN NomPue ON NomEmp.NomEmp_Pue = NomPue.NomPue_Cve " _
                       & "INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve " _
                       & "INNER JOIN NomCiu ON NomEmp.NomEmp_Ciu = NomCiu.NomCiu_Cve"
            ' vwEmpCat has 31 columns. aSueDia comes from NomPue_Sue for the employee's Pue, and
            ' aNemp and aDtipSan are '-' constants.
            Actualiza_BDNom()
            ' This is the only flag write in step 19. It runs after every statement and loader
            ' call above, so if any one of them stops the block, the whole step is pending on the
            ' next run.
            Mid(strVector, 19, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 20 rebuilds vwNomCdx once more to add a single constant column.
        If Mid(strVector, 20, 1) = "0" Then
            strVersion = "DROP VIEW vwNomCdx"
            Actualiza_BDNom()
            ' Same joins and grouping as step 12. This version adds the constant column aSel.
            strVersion = "CREATE VIEW vwNomCdx AS SELECT NomNom.NomNom_FolNom AS aFolNom, NomNom.NomNom_Fec1 AS aFec1, " _
                     & "NomNom.NomNom_Fec2 AS aFec2, NomNom.NomNom_Emp AS aCve, NomEmp.NomEmp_Rfc AS aRfc, " _
                     & "'-' AS aNomc, NomEmp.NomEmp_CmbImg AS aImg, NomEmp.NomEmp_Imss AS aIms, NomEmp.NomEmp_Curp AS aCur, NomNom.NomNom_Cla AS aCla, " _
                     & "NomCla.NomCla_Des AS aNclaCon, NomNom.NomNom_Dep AS aDep, NomDep.NomDep_Des AS aNde, NomNom.NomNom_Pue AS aPue, " _
                     & "NomPue.NomPue_Des AS aNpu, NomEmp.NomEmp_Gpo AS aGpo, NomGpo.NomGpo_Des AS aNgr, NomNom.NomNom_Sta AS aSta, '-' AS aCta, " _
                     & "0.00 AS aImp, NomEmp.NomEmp_CtaBan AS aCtaBan, 0 AS a1000, 0 AS a500, 0 AS a200, 0 AS a100, 0 AS a50, 0 AS a20, 0 AS a10, " _
                     & "0 AS a5, 0 AS a2, 0 AS a1, 0 AS ap50, 0 AS ap20, 0 AS ap10, 0 AS ap5, 0 AS ap1, NomPno.NomPno_Mes AS aMes, " _
                     & "NomPno.NomPno_Tab AS aTab, NomEmp.NomEmp_Nom AS aNom, NomEmp.NomEmp_ApePat AS aApp, NomEmp.NomEmp_ApeMat AS aApm, " _
                     & "NomEmp.NomEmp_Ema AS aEma, SUM(NomNom.NomNom_Sub) AS aSub, SUM(NomNom.NomNom_Fij) AS aFij, '-' AS aSel FROM NomNom " _
                     & "INNER JOIN NomEmp ON NomNom.NomNom_Emp = NomEmp.NomEmp_Cve INNER JOIN NomCla ON NomNom.NomNom_Cla = NomCla.NomCla_Cve " _
                     & "INNER JOIN NomDep ON NomNom.NomNom_Dep = NomDep.NomDep_Cve INNER JOIN NomPue ON NomNom.NomNom_Pue = NomPue.NomPue_Cve " _
                     & "INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve INNER JOIN NomPno ON NomNom.NomNom_FolNom = NomPno.NomPno_Fol " _
                     & "GROUP BY NomNom.NomNom_Emp, NomNom.NomNom_FolNom, NomNom.NomNom_Fec1, NomNom.NomNom_Fec2, NomNom.NomNom_Cla, NomNom.NomNom_Dep, " _
                     & "NomNom.NomNom_Pue, NomEmp.NomEmp_Rfc, NomEmp.NomEmp_CmbImg, NomEmp.NomEmp_Imss, NomEmp.NomEmp_Curp, NomCla.NomCla_Des, " _
                     & "NomDep.NomDep_Des, NomPue.NomPue_Des, NomEmp.NomEmp_Gpo, NomGpo.NomGpo_Des, NomNom.NomNom_Sta, NomEmp.NomEmp_CtaBan, " _
                     & "NomEmp.NomEmp_CtaBan, NomPno.NomPno_Mes, NomPno.NomPno_Tab, NomEmp.NomEmp_Nom, NomEmp.NomEmp_ApePat, NomEmp.NomEmp_ApeMat, " _
                     & "NomEmp.NomEmp_Ema"
            ' aSel is a one-character '-' constant. Constants do not need to appear in GROUP BY,
            ' so the grouping text is the same as in step 12.
            Actualiza_BDNom()
            Mid(strVector, 20, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        If Mid(strVector, 21, 1) = "0" Then
            ' Same as the step 19 definition plus the constant column aFil.
            strVersion = "DROP VIEW vwEmpCat"
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwEmpCat AS " _
                       & "SELECT " _
                       & "NomEmp.NomEmp_Cve AS aEmp, " _
                       & "NomEmp.NomEmp_Rfc AS aRfc, " _
                       & "'-' AS aNemp, " _
                       & "NomEmp.NomEmp_FecNac AS aFecNac, " _
                       & "NomEmp.NomEmp_FecIng AS aFecIng, " _
                       & "NomEmp.NomEmp_ClaCon AS aCla, " _
                       & "NomCla.NomCla_Des AS aDcla, " _
                       & "NomEmp.NomEmp_Dep AS aDep, " _
                       & "NomDep.NomDep_Des AS aDdep, " _
                       & "NomEmp.NomEmp_Pue AS aPue, " _
                       & "NomPue.NomPue_Des AS aDpue, " _
                       & "NomEmp.NomEmp_Gpo AS aGpo, " _
                       & "NomGpo.NomGpo_Des AS aDgpo, " _
                       & "NomEmp.NomEmp_Dom AS aDom, " _
                       & "NomEmp.NomEmp_Col AS aCol, " _
                       & "NomEmp.NomEmp_Ciu AS aCiu, " _
                       & "NomCiu.NomCiu_Ciu AS aDciu, " _
                       & "NomCiu.NomCiu_Edo AS aDedo, " _
                       & "NomEmp.NomEmp_Cp AS aCp, " _
                       & "NomEmp.NomEmp_CmbImg AS aImg, " _
                       & "NomEmp.NomEmp_Tel AS aTel, " _
                       & "NomEmp.NomEmp_Imss AS aImss, " _
                       & "NomEmp.NomEmp_Curp AS aCurp, " _
                       & "NomPue.NomPue_Sue AS aSueDia, " _
                       & "NomEmp.NomEmp_SueInt AS aSueInt, " _
                       & "NomEmp.NomEmp_TipSan AS aTipSan, " _
                       & "'-' AS aDtipSan, " _
                       & "NomEmp.NomEmp_CasEme AS aCasEme, " _
                       & "NomEmp.NomEmp_TelEme AS aTelEme, " _
                       & "CAST('' AS Image) AS aJpg, " _
                       & "NomEmp.NomEmp_StaBaj AS aBaj, " _
                       & "'-' AS aFil " _
                       & "FROM NomEmp " _
                       & "INNER JOIN NomCla ON NomEmp.NomEmp_ClaCon = NomCla.NomCla_Cve " _
                       & "INNER JOIN NomDep ON NomEmp.NomEmp_Dep = NomDep.NomDep_Cve " _
                       & "INNER JOIN NomPue ON NomEmp.NomEmp_Pue = NomPue.NomPue_Cve " _
                       & "INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve " _
                       & "INNER JOIN NomCiu ON NomEmp.NomEmp_Ciu = NomCiu.NomCiu_Cve"
            ' aFil is appended last, so a caller that reads columns by position sees the step 19
            ' order unchanged.
            Actualiza_BDNom()
            ' Six decimal(18,2) parameters. They start NULL on existing NomPrm rows because no
            ' UPDATE follows them.
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_BasPunt decimal(18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_BasDesp1 decimal(18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_BasDesp2 decimal(18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_PorcDesp2 decimal(18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_FacFondAho decimal(18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_PorcFondAho decimal(18,2)"
            Actualiza_BDNom()
            Mid(strVector, 21, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 22 adds NomCxc_StaFij and rebuilds vwCxc to expose it.
        If Mid(strVector, 22, 1) = "0" Then
            strVersion = "ALTER TABLE NomCxc ADD NomCxc_StaFij char(1) "
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwCxc"
            Actualiza_BDNom()
            ' aCid follows the same Tip + Pos rule as in vwCdx. aStaFij reads the column added
            ' just above, which is NULL on existing rows.
            strVersion = "CREATE VIEW vwCxc AS SELECT NomCxc_Cve AS aCve, " _
                       & "NomCxc_Fol AS aFol, NomCxc_Num AS aNum, NomCxc_Emp AS aEmp, '-' AS aNemp, " _
                       & "NomCxc_Imp AS aImp, NomCxc_Pag AS aPag, NomCxc_Fec AS aFec, NomCxc_Tca AS aTca, " _
                       & "NomCxc_Tip AS aTip, NomCxc_Pos AS aPos, '-' AS aNpos, NomCxc_Des AS aDes, " _
                       & "NomCxc_Tip + NomCxc_Pos AS aCid, NomCxc_StaFij AS aStaFij FROM NomCxc"
            ' vwCxc reads NomCxc alone, with no join, so every NomCxc row appears. Under the same
            ' text rule as vwCdx, Tip "0" with Pos "91" gives aCid "091".
            Actualiza_BDNom()
            Mid(strVector, 22, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 23 adds one NomPrm decimal column, NULL on existing rows.
        If Mid(strVector, 23, 1) = "0" Then
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_PorcValeDesp decimal(18,2)"
            Actualiza_BDNom()
            Mid(strVector, 23, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 24 adds three NomEmp decimals and then builds or rebuilds the three views that
        ' expose them.
        If Mid(strVector, 24, 1) = "0" Then
            ' These three decimal(18,2) columns appear in vwEmpNomPtu, vwEmpNom and vwEmpNomPtuRep
            ' below, and in vwEmp from step 32 on.
            strVersion = "ALTER TABLE NomEmp ADD NomEmp_ImpPtuDia decimal(18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomEmp ADD NomEmp_ImpPtuPer decimal(18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomEmp ADD NomEmp_ImpPtuTot decimal(18,2)"
            Actualiza_BDNom()
            ' Created without a DROP first. The inner join leaves out employees with no NomNom
            ' rows. The HAVING keeps only groups whose NomNom_Sta is '1'; it tests a grouped
            ' column, so it removes the same rows a WHERE would.
            strVersion = "CREATE VIEW vwEmpNomPtu AS SELECT " _
                       & "NomNom.NomNom_Emp AS aCve, " _
                       & "NomEmp.NomEmp_Rfc AS aRfc, " _
                       & "'-' AS aNomc, " _
                       & "NomEmp.NomEmp_CmbImg AS aImg, " _
                       & "NomEmp.NomEmp_Imss AS aIms, " _
                       & "NomEmp.NomEmp_Curp AS aCur, " _
                       & "'-' AS aCla, " _
                       & "'-' AS aNclaCon, " _
                       & "'-' AS aDep, " _
                       & "'-' AS aNdep, " _
                       & "'-' AS aPue, " _
                       & "'-' AS aNpue, " _
                       & "'-' AS aGpo, " _
                       & "'-' AS aNgr, " _
                       & "NomEmp.NomEmp_FecIng AS aFecIng, " _
                       & "0.00 AS aSueDia, " _
                       & "NomEmp.NomEmp_SueInt AS aSueInt, " _
                       & "0.00 AS aTotIng, " _
                       & "0.00 AS aTotDed, " _
                       & "0.00 AS aOrdSep, " _
                       & "0.00 AS aIngGra, " _
                       & "0.00 AS aIngExe, " _
                       & "0.00 AS aSubEmp, " _
                       & "0.00 AS aIspt, " _
                       & "0.00 AS aImss, " _
                       & "NomEmp.NomEmp_DiasTrab AS aDiaTra, " _
                       & "NomEmp.NomEmp_IngAnual AS aIngAnu, " _
                       & "0.00 AS aPtuDia, " _
                       & "0.00 AS aPtuIng, " _
                       & "0.00 AS aPtuSub, " _
                       & "0.00 AS aPtuCom, " _
                       & "0.00 AS aPtuIspt, " _
                       & "0.00 AS aPtuTot, " _
                       & "NomEmp.NomEmp_IsptFavor AS aIsptFav, " _
                       & "NomEmp.NomEmp_IsptSaldo AS aIsptSal, " _
                       & "0.00 AS aIsptAnual, " _
                       & "0.00 AS aIsptRet, " _
                       & "0.00 AS aNeto, " _
                       & "0.00 AS aIngNetBim, " _
                       & "0.00 AS aIngVarBim, " _
                       & "0.00 AS aSueVarBim, " _
                       & "0.00 AS aSueIntBim, " _
                       & "0.00 AS aAntig, " _
                       & "0 AS aMesTot, " _
                       & "0 AS aAnos, " _
                       & "0 AS aMeses, " _
                       & "0 AS aDias, " _
                       & "NomEmp.NomEmp_StaBaj AS aStaBaj, " _
                       & "NomNom.NomNom_Sta AS aSta, " _
                       & "NomEmp.NomEmp_ImpPtuDia AS aImpDiasPtu, " _
                       & "NomEmp.NomEmp_ImpPtuPer AS aImpPerPtu, " _
                       & "NomEmp.NomEmp_ImpPtuTot AS aTotPtu " _
                       & "FROM  NomEmp " _
                       & "INNER JOIN NomNom ON NomEmp.NomEmp_Cve = NomNom.NomNom_Emp " _
                       & "GROUP BY NomNom.NomNom_Emp, NomEmp.NomEmp_Rfc, NomEmp.NomEmp_CmbImg, " _
                       & "NomEmp.NomEmp_Imss, NomEmp.NomEmp_Curp, NomEmp.NomEmp_FecIng, NomEmp.NomEmp_SueInt, " _
                       & "NomEmp.NomEmp_DiasTrab, NomEmp.NomEmp_IngAnual, NomEmp.NomEmp_IsptFavor, " _
                       & "NomEmp.NomEmp_IsptSaldo, NomEmp.NomEmp_StaBaj, NomNom.NomNom_Sta, " _
                       & "NomEmp.NomEmp_ImpPtuDia, NomEmp.NomEmp_ImpPtuPer, NomEmp.NomEmp_ImpPtuTot " _
                       & "HAVING NomNom.NomNom_Sta = '1'"
            ' Here aCla through aNgr are '-' constants. The view therefore does not depend on
            ' NomCla, NomDep, NomPue or NomGpo, and keeps employees that those joins would drop in
            ' vwEmpNom.
            Actualiza_BDNom()
            'agregamos columna al reporte de det analitico
            strVersion = "DROP VIEW vwEmpNom"
            Actualiza_BDNom()
            ' Same nested join and HAVING as step 13, plus the three NomEmp columns added in this
            ' step.
            strVersion = "CREATE VIEW vwEmpNom AS " _
                       & "SELECT " _
                       & "NomNom.NomNom_Emp AS aCve, " _
                       & "NomEmp.NomEmp_Rfc AS aRfc, " _
                       & "'-' AS aNomc, " _
                       & "NomEmp.NomEmp_CmbImg AS aImg, " _
                       & "NomEmp.NomEmp_Imss AS aIms, " _
                       & "NomEmp.NomEmp_Curp AS aCur, " _
                       & "NomNom.NomNom_Cla AS aCla, " _
                       & "NomCla.NomCla_Des AS aNclaCon, " _
                       & "NomNom.NomNom_Dep AS aDep, " _
                       & "NomDep.NomDep_Des AS aNde, " _
                       & "NomNom.NomNom_Pue AS aPue, " _
                       & "NomPue.NomPue_Des AS aNpu, " _
                       & "NomEmp.NomEmp_Gpo AS aGpo, " _
                       & "NomGpo.NomGpo_Des AS aNgr, " _
                       & "NomNom.NomNom_Sta AS aSta, " _
                       & "NomEmp.NomEmp_FecIng AS aFecIng, " _
                       & "NomPue.NomPue_Sue AS aSueDia, " _
                       & "NomEmp.NomEmp_SueInt AS aSueInt, " _
                       & "0.00 AS aTotIng, " _
                       & "0.00 AS aTotDed, " _
                       & "0.00 AS aOrdSep, " _
                       & "0.00 AS aIngGra, " _
                       & "0.00 AS aIngExe, " _
                       & "0.00 AS aSubEmp, " _
                       & "0.00 AS aIspt, " _
                       & "0.00 AS aImss, " _
                       & "NomEmp.NomEmp_DiasTrab AS aDiaTra, " _
                       & "NomEmp.NomEmp_IngAnual AS aIngAnu, " _
                       & "0.00 AS aPtuDia, " _
                       & "0.00 AS aPtuIng, " _
                       & "0.00 AS aPtuSub, " _
                       & "0.00 AS aPtuCom, " _
                       & "0.00 AS aPtuIspt, " _
                       & "0.00 AS aPtuTot, " _
                       & "NomEmp.NomEmp_IsptFavor AS aIsptFav, " _
                       & "NomEmp.NomEmp_IsptSaldo AS aIsptSal, " _
                       & "0.00 AS aIsptAnual, " _
                       & "0.00 AS aIsptRet, " _
                       & "0.00 AS aNeto, " _
                       & "0.00 AS aIngNetBim, " _
                       & "0.00 AS aIngVarBim, " _
                       & "0.00 AS aSueVarBim, " _
                       & "0.00 AS aSueIntBim, " _
                       & "0.00 AS aAntig, " _
                       & "0 AS aMesTot, " _
                       & "0 AS aAnos, " _
                       & "0 AS aMeses, " _
                       & "0 AS aDias, " _
                       & "NomEmp.NomEmp_StaBaj AS aStaBaj, " _
                       & "NomEmp.NomEmp_ImpPtuDia AS aImpDiasPtu, " _
                       & "NomEmp.NomEmp_ImpPtuPer AS aImpPerPtu, " _
                       & "NomEmp.NomEmp_ImpPtuTot AS aTotPtu " _
                       & "FROM  NomGpo INNER JOIN NomEmp ON NomGpo.NomGpo_Cve = NomEmp.NomEmp_Gpo " _
                       & "INNER JOIN NomNom " _
                       & "INNER JOIN NomCla ON NomNom.NomNom_Cla = NomCla.NomCla_Cve " _
                       & "INNER JOIN NomDep ON NomNom.NomNom_Dep = NomDep.NomDep_Cve " _
                       & "INNER JOIN NomPue ON NomNom.NomNom_Pue = NomPue.NomPue_Cve " _
                       & "ON NomEmp.NomEmp_Cve = NomNom.NomNom_Emp " _
                       & "GROUP BY NomNom.NomNom_Emp, NomNom.NomNom_Cla, NomNom.NomNom_Dep, NomNom.NomNom_Pue, " _
                       & "NomEmp.NomEmp_Rfc, NomEmp.NomEmp_CmbImg, NomEmp.NomEmp_Imss, NomEmp.NomEmp_Curp, " _
                       & "NomCla.NomCla_Des, NomDep.NomDep_Des, NomPue.NomPue_Des, NomEmp.NomEmp_Gpo, " _
                       & "NomGpo.NomGpo_Des, NomNom.NomNom_Sta, NomEmp.NomEmp_FecIng, NomPue.NomPue_Sue, " _
                       & "NomEmp.NomEmp_SueInt, NomEmp.NomEmp_DiasTrab, NomEmp.NomEmp_IngAnual, " _
                       & "NomEmp.NomEmp_IsptFavor, NomEmp.NomEmp_IsptSaldo, NomEmp.NomEmp_StaBaj, " _
                       & "NomEmp.NomEmp_ImpPtuDia, NomEmp.NomEmp_ImpPtuPer, NomEmp.NomEmp_ImpPtuTot HAVING " _
                       & "NomNom.NomNom_Sta = '1'"
            ' The three PTU columns also had to be added to GROUP BY, because every non-aggregated
            ' column in the select list must be grouped.
            Actualiza_BDNom()
            ' A plain select over NomEmp, so every employee appears once whether or not it has
            ' NomNom rows.
            strVersion = "CREATE VIEW vwEmpNomPtuRep AS SELECT NomEmp_Cve AS aCve, NomEmp_Rfc AS aRfc, '-' AS aNomc, " _
                       & "NomEmp_DiasTrab AS aDiaTra, NomEmp_IngAnual AS aIngAnu, NomEmp_ImpPtuDia AS aImpDiasPtu, " _
                       & "NomEmp_ImpPtuPer AS aImpPerPtu, NomEmp_ImpPtuTot AS aTotPtu FROM NomEmp"
            ' Created without a DROP first, so vwEmpNomPtuRep must not exist when step 24 runs.
            ' Step 28 drops and rebuilds it.
            Actualiza_BDNom()
            Mid(strVector, 24, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 25 rebuilds vwEmp to add four columns taken from NomPue.
        If Mid(strVector, 25, 1) = "0" Then
            strVersion = "DROP VIEW vwEmp"
            Actualiza_BDNom()
            ' Same joins as the step 19 version. The '""' constants become '-', and four NomPue
            ' columns are added at the end.
            strVersion = "CREATE VIEW vwEmp AS " _
                       & "SELECT " _
                       & "NomEmp.NomEmp_Cve AS aCve, " _
                       & "NomEmp.NomEmp_Rfc AS aRfc, " _
                       & "NomEmp.NomEmp_Psw AS aPsw, " _
                       & "NomEmp.NomEmp_Nom AS aNom, " _
                       & "NomEmp.NomEmp_ApePat AS aPat, " _
                       & "NomEmp.NomEmp_ApeMat AS aMat, " _
                       & "'-' AS aNomc, " _
                       & "NomEmp.NomEmp_Dom AS aDom, " _
                       & "NomEmp.NomEmp_Ext AS aExt, " _
                       & "NomEmp.NomEmp_Int AS aInt, " _
                       & "NomEmp.NomEmp_Col AS aCol, " _
                       & "NomEmp.NomEmp_Ciu AS aCiu, " _
                       & "NomCiu.NomCiu_Ciu AS aNciu, " _
                       & "NomCiu.NomCiu_Edo AS aNedo, " _
                       & "'-' AS aCiuEdo, " _
                       & "NomEmp.NomEmp_Cp AS aCp, " _
                       & "NomEmp.NomEmp_CmbImg AS aImg, " _
                       & "NomEmp.NomEmp_Tel AS aTel, " _
                       & "NomEmp.NomEmp_Ema AS aEma, " _
                       & "NomEmp.NomEmp_Imss AS aIms, " _
                       & "NomEmp.NomEmp_Curp AS aCur, " _
                       & "NomCla.NomCla_Des AS aClaCon, " _
                       & "NomEmp.NomEmp_Pue AS aPue, " _
                       & "NomPue.NomPue_Des AS aNpu, " _
                       & "NomEmp.NomEmp_Dep AS aDep, " _
                       & "NomDep.NomDep_Des AS aNde, " _
                       & "NomEmp.NomEmp_Gpo AS aGpo, " _
                       & "NomGpo.NomGpo_Des AS aNgr, " _
                       & "NomEmp.NomEmp_FecNac AS aFna, " _
                       & "0 AS aEda, " _
                       & "NomEmp.NomEmp_CiuNac AS aCna, " _
                       & "'-' AS aCiun, " _
                       & "'-' AS aEdon, " _
                       & "'-' AS aCiuEdoNac, " _
                       & "NomEmp.NomEmp_CtaBan AS aCta, " _
                       & "NomEmp.NomEmp_CmbTra AS aTra, " _
                       & "'-' AS aNtra, " _
                       & "NomEmp.NomEmp_CmbPla AS aPla, " _
                       & "'-' AS aNpla, " _
                       & "NomEmp.NomEmp_CmbTip AS aTip, " _
                       & "'-' AS aNtip, " _
                       & "NomEmp.NomEmp_CmbTur AS aTur, " _
                       & "'-' AS aNtur, " _
                       & "NomEmp.NomEmp_CmbEmp AS aEmp, " _
                       & "'-' AS aNemp, " _
                       & "NomEmp.NomEmp_CmbClaIms AS aCla, " _
                       & "'-' AS aNcla, " _
                       & "NomEmp.NomEmp_CmbSex AS aSex, " _
                       & "'-' AS aNSex, " _
                       & "NomEmp.NomEmp_CmbEdoCiv AS aEci, " _
                       & "'-' AS aNeci, " _
                       & "NomEmp.NomEmp_CmbUniBas AS aUni, " _
                       & "'-' AS aNuni, " _
                       & "NomEmp.NomEmp_Can AS aCan, " _
                       & "NomEmp.NomEmp_CmbBasSue AS aBas, " _
                       & "'-' AS aNbas, " _
                       & "NomEmp.NomEmp_SuePer AS aSpe, " _
                       & "NomEmp.NomEmp_SueInt AS aSin, " _
                       & "NomEmp.NomEmp_FecIng AS aFin, " _
                       & "0 AS aAnt, " _
                       & "NomEmp.NomEmp_StaBaj AS aSta, " _
                       & "NomEmp.NomEmp_FecBaj AS aFba, " _
                       & "NomEmp.NomEmp_FecMod AS aFmo, " _
                       & "CAST('' AS Image) AS aJpg, " _
                       & "NomEmp.NomEmp_TipSan AS aTipSan, " _
                       & "'-' AS aNtipSan, " _
                       & "NomEmp.NomEmp_CasEme AS aCasEme, " _
                       & "NomEmp.NomEmp_TelEme AS aTelEme, " _
                       & "NomEmp.NomEmp_ClaCon AS aClac, " _
                       & "NomEmp.NomEmp_IsptFavor AS aIsptFavor, " _
                       & "NomEmp.NomEmp_IsptSaldo AS aIsptSaldo, " _
                       & "NomEmp.NomEmp_DiasTrab AS aDiasTrab, " _
                       & "NomEmp.NomEmp_IngAnual AS aIngAnual, " _
                       & "0 AS aAntigMes, " _
                       & "0 AS aAmeses, " _
                       & "'-' AS aMesOno, " _
                       & "'-' AS aDia, " _
                       & "0.00 AS aDiaVac, " _
                       & "NomPue.NomPue_Sue AS aSueDia, " _
                       & "0.00 AS aImpVac, " _
                       & "0.00 AS aDiaAgu, " _
                       & "0.00 AS aImpAgu, " _
                       & "MONTH(NomEmp.NomEmp_FecIng) AS aMin, " _
                       & "'-' AS aVacPag, " _
                       & "NomEmp.NomEmp_Padre AS aNomPad, " _
                       & "NomEmp.NomEmp_FenPad AS aFenPad, " _
                       & "NomEmp.NomEmp_Madre AS aNomMad, " _
                       & "NomEmp.NomEmp_FenMad AS aFenMad, " _
                       & "NomEmp.NomEmp_EntFed AS aEnFe, " _
                       & "NomEmp.NomEmp_Umf AS aUmf, " _
                       & "'-' AS aEntFed, " _
                       & "NomEmp.NomEmp_SatRegCon AS aSatRegCon, " _
                       & "NomEmp.NomEmp_Clabe AS aClabe, " _
                       & "NomPue.NomPue_Hrs AS aHrsDia, " _
                       & "NomPue.NomPue_Bas AS aBasSue, " _
                       & "NomPue.NomPue_SueHor AS aSueHor, " _
                       & "NomPue.NomPue_Can AS aCanPue FROM  NomEmp " _
                       & "INNER JOIN NomCiu ON NomEmp.NomEmp_Ciu = NomCiu.NomCiu_Cve " _
                       & "INNER JOIN NomPue ON NomEmp.NomEmp_Pue = NomPue.NomPue_Cve INNER JOIN NomDep ON NomEmp.NomEmp_Dep = NomDep.NomDep_Cve " _
                       & "INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve INNER JOIN NomCla ON NomEmp.NomEmp_ClaCon = NomCla.NomCla_Cve"
            ' aHrsDia, aBasSue, aSueHor and aCanPue come from the NomPue row matched by
            ' NomEmp_Pue. That is the same join that already supplies aSueDia, so no new join is
            ' needed.
            Actualiza_BDNom()
            Mid(strVector, 25, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 26 adds NomNom, NomPrm and NomAbm columns, then rebuilds vwAbm, vwNom and
        ' vwEmpNomAcum, and finally fills NomAbm_CauBaj.
        If Mid(strVector, 26, 1) = "0" Then
            ' NomNom_SalInt and NomNom_SalMinDF reach vwNom below as aSalInt and aSalMinDF.
            strVersion = "ALTER TABLE NomNom ADD NomNom_SalInt decimal(18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomNom ADD NomNom_SalMinDF decimal(18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_PorPuntImss decimal(18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_PorDespImss decimal(18,2)"
            Actualiza_BDNom()
            ' NomAbm_CauBaj is int. The UPDATE near the end of this step sets it on every existing
            ' row, after vwAbm already exposes it.
            strVersion = "ALTER TABLE NomAbm ADD NomAbm_CauBaj int"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwAbm"
            Actualiza_BDNom()
            ' The inner joins leave out NomAbm rows whose employee, position, or the employee's
            ' ClaCon, Dep or Gpo has no match. aCauBaj reads the column added above.
            strVersion = "CREATE VIEW vwAbm AS SELECT NomAbm.NomAbm_Con AS aCon, NomAbm.NomAbm_Emp AS aEmp, " _
                           & "'-' AS aNom, NomEmp.NomEmp_Rfc AS aRfc, NomAbm.NomAbm_Sta AS aSta, '-' AS aNsta, NomAbm.NomAbm_Pue AS aPue, " _
                           & "NomPue.NomPue_Des AS aNpue, NomAbm.NomAbm_FecAct AS aFecAct, NomAbm.NomAbm_FecMov AS aFecMov, " _
                           & "NomAbm.NomAbm_SueDia AS aSueDia, NomAbm.NomAbm_SueInt AS aSueInt, NomEmp.NomEmp_ClaCon AS aCla, " _
                           & "NomCla.NomCla_Des AS aNcla, NomEmp.NomEmp_Dep AS aDep, NomDep.NomDep_Des AS aNdep, NomEmp.NomEmp_Gpo AS aGpo, " _
                           & "NomGpo.NomGpo_Des AS aNgpo, NomAbm.NomAbm_CauBaj AS aCauBaj FROM NomAbm INNER JOIN NomEmp ON " _
                           & "NomAbm.NomAbm_Emp = NomEmp.NomEmp_Cve INNER JOIN NomPue ON NomAbm.NomAbm_Pue = NomPue.NomPue_Cve INNER JOIN " _
                           & "NomCla ON NomEmp.NomEmp_ClaCon = NomCla.NomCla_Cve INNER JOIN NomDep ON NomEmp.NomEmp_Dep = NomDep.NomDep_Cve " _
                           & "INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve"
            ' aCla, aDep and aGpo come from NomEmp, while aPue comes from NomAbm itself. aPue can
            ' therefore differ from the Pue currently on the NomEmp row.
            Actualiza_BDNom()

            strVersion = "DROP VIEW vwNom"
            Actualiza_BDNom()
            ' NomDep is joined to NomCec on NomDep_Cec = NomCec_Clave, so NomNom rows whose
            ' department has no NomCec row are not in this view. aTot repeats NomNom_Ext. The last
            ' two columns read the NomNom columns added above, which are NULL on existing rows.
            strVersion = "CREATE VIEW vwNom AS " _
                       & "SELECT NomNom.NomNom_Con AS aCon, NomNom.NomNom_Fec1 AS aFec1, " _
                       & "NomNom.NomNom_Fec2 AS aFec2, NomNom.NomNom_Emp AS aEmp, '-' AS aNemp, " _
                       & "NomNom.NomNom_Pag AS aPag, NomNom.NomNom_Cla AS aCla, NomCla.NomCla_Des AS aNcla, " _
                       & "NomNom.NomNom_Dep AS aDep, NomDep.NomDep_Des AS aNdep, NomDep.NomDep_Cec AS aCec, NomCec.NomCec_Nombre AS aNcec, " _
                       & "NomNom.NomNom_Pue AS aPue, NomPue.NomPue_Des AS aNpue, NomNom.NomNom_Tip AS aTip, " _
                       & "NomNom.NomNom_Pos AS aPos, NomNom.NomNom_Ncon AS aNcon, NomNom.NomNom_Can AS aCan, " _
                       & "NomNom.NomNom_Uni AS aUni, NomNom.NomNom_Unit AS aUnit, NomNom.NomNom_Ext AS aExt, " _
                       & "NomNom.NomNom_Sta AS aSta, NomNom.NomNom_Sub AS aSub, NomNom.NomNom_Fol AS aFol, " _
                       & "NomNom.NomNom_Fij AS aFij, NomNom.NomNom_Tip + NomNom.NomNom_Pos AS aCid, " _
                       & "NomNom.NomNom_FolNom AS aFolNom, NomNom.NomNom_Ext AS aTot, NomNom.NomNom_Fec AS aFec, " _
                       & "NomNom.NomNom_Exe AS aExe, NomPno.NomPno_Mes AS aMes, NomPno.NomPno_Tab AS aTab, " _
                       & "'-' AS aBim, '-' AS aTri, NomNom.NomNom_SalInt AS aSalInt, NomNom.NomNom_SalMinDF AS aSalMinDF " _
                       & "FROM  NomNom INNER JOIN NomEmp ON NomNom.NomNom_Emp = NomEmp.NomEmp_Cve " _
                       & "INNER JOIN NomDep ON NomNom.NomNom_Dep = NomDep.NomDep_Cve INNER JOIN NomCec " _
                       & "ON NomDep.NomDep_Cec = NomCec.NomCec_Clave INNER JOIN NomPue ON NomNom.NomNom_Pue = NomPue.NomPue_Cve " _
                       & "INNER JOIN NomCla ON NomNom.NomNom_Cla = NomCla.NomCla_Cve INNER JOIN NomPno ON " _
                       & "NomNom.NomNom_FolNom = NomPno.NomPno_Fol"
            ' NomGpo is not joined here, unlike in vwNomCdx, so a NomNom row is not lost for lack
            ' of a NomGpo match. It is lost if NomCec has no match.
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwEmpNomAcum"
            Actualiza_BDNom()
            ' Same shape as step 14 plus the constant columns aUniBas, aCanBas and aHrsDia.
            strVersion = "CREATE VIEW vwEmpNomAcum AS SELECT TOP (100) PERCENT NomNom_Emp AS aCve, '-' AS aRfc, " _
                       & "'-' AS aNomc, '-' AS aImg, '-' AS aIms, '-' AS aCur, '-' AS aCla, '-' AS aNclaCon, '-' AS aDep, '-' AS aNde, " _
                       & "'-' AS aPue, '-' AS aNpu, '-' AS aGpo, '-' AS aNgr, NomNom_Sta AS aSta, '-' AS aFecIng, '-' AS aSueDia, " _
                       & "'-' AS aSueInt, 0.00 AS aTotIng, 0.00 AS aTotDed, 0.00 AS aOrdSep, 0.00 AS aIngGra, 0.00 AS aIngExe, " _
                       & "0.00 AS aSubEmp, 0.00 AS aIspt, 0.00 AS aImss, 0.00 AS aDiaTra, 0.00 AS aIngAnu, 0.00 AS aPtuDia, " _
                       & "0.00 AS aPtuIng, 0.00 AS aPtuSub, 0.00 AS aPtuCom, 0.00 AS aPtuIspt, 0.00 AS aPtuTot, 0.00 AS aIsptFav, " _
                       & "0.00 AS aIsptSal, 0.00 AS aIsptAnual, 0.00 AS aIsptRet, 0.00 AS aNeto, 0.00 AS aIngNetBim, 0.00 AS aIngVarBim, " _
                       & "0.00 AS aSueVarBim, 0.00 AS aSueIntBim, 0.00 AS aAntig, 0 AS aMesTot, 0 AS aAnos, 0 AS aMeses, 0 AS aDias, " _
                       & "'-' AS aStaBaj, 0 AS aUniBas, 0.00 AS aCanBas, 0.00 AS aHrsDia FROM NomNom GROUP BY NomNom_Emp, NomNom_Sta HAVING " _
                       & "NomNom_Sta = " & PreparaStr(1) & "ORDER BY aCve"
            ' aUniBas is an int constant, while aCanBas and aHrsDia are two-decimal numerics, as
            ' set by the 0 and 0.00 literals.
            Actualiza_BDNom()
            ' Every existing NomAbm row gets CauBaj 1. The statement must follow the ALTER, and it
            ' does not touch rows inserted later.
            strVersion = "UPDATE NomAbm SET NomAbm_CauBaj = " & PreparaStr(1)
            Actualiza_BDNom()
            Mid(strVector, 26, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 27 adds NomBan_NalExt, rebuilds vwBan and fills the new column.
        If Mid(strVector, 27, 1) = "0" Then
            strVersion = "ALTER TABLE NomBan ADD NomBan_NalExt char(1)"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwBan"
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwBan AS SELECT NomBan.NomBan_Num AS aNum, " _
                       & "NomBan.NomBan_Nom AS aNom, NomBan.NomBan_Suc AS aSuc, NomBan.NomBan_CtaBco AS aCtb, " _
                       & "NomMon.NomMon_Des AS aMon, NomBan.NomBan_CtaCnt AS aCtc, NomBan.NomBan_CtaCom AS aCtd, " _
                       & "NomBan.NomBan_Fol AS aFol, NomBan.NomBan_DigFol AS aDig, NomBan.NomBan_For AS aFor, " _
                       & "NomBan.NomBan_NumCli AS aCli, NomBan.NomBan_NumSuc AS aNumSuc, NomBan.NomBan_Ban AS aBan, " _
                       & "NomBan.NomBan_SatCveBco AS aSatCveBco, NomBan.NomBan_EmiNom AS aEmiNom, NomBan.NomBan_Consec AS aConsec, " _
                       & "NomBan.NomBan_NalExt AS aNalExt FROM NomBan LEFT OUTER JOIN NomMon ON NomBan.NomBan_Mon = NomMon.NomMon_Mon"
            ' vwBan now has 17 columns. It is created before the UPDATE below, so in the meantime
            ' existing rows show NULL in aNalExt.
            Actualiza_BDNom()
            ' Every existing bank gets NomBan_NalExt "N", since the ALTER leaves it NULL.
            strVersion = "UPDATE NomBan SET NomBan_NalExt = " & PreparaStr("N")
            Actualiza_BDNom()
            Mid(strVector, 27, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 28 adds NomEmp_NoPtu, fills it, and rebuilds the two PTU views so that they filter
        ' on it.
        If Mid(strVector, 28, 1) = "0" Then
            strVersion = "ALTER TABLE NomEmp ADD NomEmp_NoPtu char(1)"
            ' The ALTER must come before the UPDATE and both views below, since all three name
            ' NomEmp_NoPtu.
            Actualiza_BDNom()
            ' Both views created below keep only employees whose NomEmp_NoPtu equals "0". Without
            ' this backfill every existing employee would hold NULL, which never equals "0", and
            ' would drop out of vwEmpNomPtu and vwEmpNomPtuRep. The UPDATE must follow the ALTER
            ' as a separate statement.
            strVersion = "UPDATE NomEmp SET NomEmp_NoPtu = " & PreparaStr("0")
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwEmpNomPtu"
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwEmpNomPtu AS SELECT NomNom.NomNom_Emp AS aCve, " _
                       & "NomEmp.NomEmp_Rfc AS aRfc, '-' AS aNomc, NomEmp.NomEmp_CmbImg AS aImg, " _
                       & "NomEmp.NomEmp_Imss AS aIms, NomEmp.NomEmp_Curp AS aCur, '-' AS aCla, " _
                       & "'-' AS aNclaCon, '-' AS aDep, '-' AS aNdep, '-' AS aPue, '-' AS aNpue, " _
                       & "'-' AS aGpo, '-' AS aNgr, NomEmp.NomEmp_FecIng AS aFecIng, 0.00 AS aSueDia, " _
                       & "NomEmp.NomEmp_SueInt AS aSueInt, 0.00 AS aTotIng, 0.00 AS aTotDed, 0.00 AS aOrdSep, " _
                       & "0.00 AS aIngGra, 0.00 AS aIngExe, 0.00 AS aSubEmp, 0.00 AS aIspt, 0.00 AS aImss, " _
                       & "NomEmp.NomEmp_DiasTrab AS aDiaTra, NomEmp.NomEmp_IngAnual AS aIngAnu, " _
                       & "0.00 AS aPtuDia, 0.00 AS aPtuIng, 0.00 AS aPtuSub, 0.00 AS aPtuCom, " _
                       & "0.00 AS aPtuIspt, 0.00 AS aPtuTot, NomEmp.NomEmp_IsptFavor AS aIsptFav, " _
                       & "NomEmp.NomEmp_IsptSaldo AS aIsptSal, 0.00 AS aIsptAnual, 0.00 AS aIsptRet, " _
                       & "0.00 AS aNeto, 0.00 AS aIngNetBim, 0.00 AS aIngVarBim, 0.00 AS aSueVarBim, " _
                       & "0.00 AS aSueIntBim, 0.00 AS aAntig, 0 AS aMesTot, 0 AS aAnos, 0 AS aMeses, " _
                       & "0 AS aDias, NomEmp.NomEmp_StaBaj AS aStaBaj, NomNom.NomNom_Sta AS aSta, " _
                       & "NomEmp.NomEmp_ImpPtuDia AS aImpDiasPtu, NomEmp.NomEmp_ImpPtuPer AS aImpPerPtu, " _
                       & "NomEmp.NomEmp_ImpPtuTot AS aTotPtu, NomEmp.NomEmp_NoPtu AS aNoPtu FROM  NomEmp " _
                       & "INNER JOIN NomNom ON NomEmp.NomEmp_Cve = NomNom.NomNom_Emp GROUP BY NomNom.NomNom_Emp, " _
                       & "NomEmp.NomEmp_Rfc, NomEmp.NomEmp_CmbImg, NomEmp.NomEmp_Imss, NomEmp.NomEmp_Curp, " _
                       & "NomEmp.NomEmp_FecIng, NomEmp.NomEmp_SueInt, NomEmp.NomEmp_DiasTrab, NomEmp.NomEmp_IngAnual, " _
                       & "NomEmp.NomEmp_IsptFavor, NomEmp.NomEmp_IsptSaldo, NomEmp.NomEmp_StaBaj, NomNom.NomNom_Sta, " _
                       & "NomEmp.NomEmp_ImpPtuDia, NomEmp.NomEmp_ImpPtuPer, NomEmp.NomEmp_ImpPtuTot, NomEmp.NomEmp_NoPtu " _
                       & "HAVING NomNom.NomNom_Sta = " & PreparaStr("1") & " AND NomEmp.NomEmp_NoPtu = " & PreparaStr("0")
            ' HAVING now tests both NomNom_Sta and NomEmp_NoPtu, and both are grouped columns. A
            ' group with Sta "1" and NoPtu "1" is left out.
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwEmpNomPtuRep"
            Actualiza_BDNom()
            ' The WHERE keeps only NomEmp_NoPtu "0", the value just backfilled. An employee later
            ' given any other value leaves this report.
            strVersion = "CREATE VIEW vwEmpNomPtuRep AS SELECT NomEmp_Cve AS aCve, NomEmp_Rfc AS aRfc, '-' AS aNomc, " _
                       & "NomEmp_DiasTrab AS aDiaTra, NomEmp_IngAnual AS aIngAnu, NomEmp_ImpPtuDia AS aImpDiasPtu, " _
                       & "NomEmp_ImpPtuPer AS aImpPerPtu, NomEmp_ImpPtuTot AS aTotPtu, NomEmp_NoPtu AS aNomPtu " _
                       & "FROM NomEmp WHERE NomEmp_NoPtu = " & PreparaStr("0")
            Actualiza_BDNom()
            Mid(strVector, 28, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 29 adds NomEmp_Comp and rebuilds vwEmp to expose it as aComp.
        If Mid(strVector, 29, 1) = "0" Then
            strVersion = "ALTER TABLE NomEmp ADD NomEmp_Comp decimal (18,2)"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwEmp"
            Actualiza_BDNom()
            ' Adds aComp. Every earlier column is repeated, so callers of vwEmp keep the columns
            ' they already read.
            strVersion = "CREATE VIEW vwEmp AS " _
                       & "SELECT NomEmp.NomEmp_Cve AS aCve, NomEmp.NomEmp_Rfc AS aRfc, NomEmp.NomEmp_Psw AS aPsw, " _
                       & "NomEmp.NomEmp_Nom AS aNom, NomEmp.NomEmp_ApePat AS aPat, NomEmp.NomEmp_ApeMat AS aMat, '-' AS aNomc, " _
                       & "NomEmp.NomEmp_Dom AS aDom, NomEmp.NomEmp_Ext AS aExt, NomEmp.NomEmp_Int AS aInt, NomEmp.NomEmp_Col AS aCol, " _
                       & "NomEmp.NomEmp_Ciu AS aCiu, NomCiu.NomCiu_Ciu AS aNciu, NomCiu.NomCiu_Edo AS aNedo, '-' AS aCiuEdo, " _
                       & "NomEmp.NomEmp_Cp AS aCp, NomEmp.NomEmp_CmbImg AS aImg, NomEmp.NomEmp_Tel AS aTel, NomEmp.NomEmp_Ema AS aEma, " _
                       & "NomEmp.NomEmp_Imss AS aIms, NomEmp.NomEmp_Curp AS aCur, NomCla.NomCla_Des AS aClaCon, NomEmp.NomEmp_Pue AS aPue, " _
                       & "NomPue.NomPue_Des AS aNpu, NomEmp.NomEmp_Dep AS aDep, NomDep.NomDep_Des AS aNde, NomEmp.NomEmp_Gpo AS aGpo, " _
                       & "NomGpo.NomGpo_Des AS aNgr, NomEmp.NomEmp_FecNac AS aFna, 0 AS aEda, NomEmp.NomEmp_CiuNac AS aCna, " _
                       & "'-' AS aCiun, '-' AS aEdon, '-' AS aCiuEdoNac, NomEmp.NomEmp_CtaBan AS aCta, NomEmp.NomEmp_CmbTra AS aTra, " _
                       & "'-' AS aNtra, NomEmp.NomEmp_CmbPla AS aPla, '-' AS aNpla, NomEmp.NomEmp_CmbTip AS aTip, '-' AS aNtip, " _
                       & "NomEmp.NomEmp_CmbTur AS aTur, '-' AS aNtur, NomEmp.NomEmp_CmbEmp AS aEmp, '-' AS aNemp, NomEmp.NomEmp_CmbClaIms AS aCla, " _
                       & "'-' AS aNcla, NomEmp.NomEmp_CmbSex AS aSex, '-' AS aNSex, NomEmp.NomEmp_CmbEdoCiv AS aEci, '-' AS aNeci, " _
                       & "NomEmp.NomEmp_CmbUniBas AS aUni, '-' AS aNuni, NomEmp.NomEmp_Can AS aCan, NomEmp.NomEmp_CmbBasSue AS aBas, " _
                       & "'-' AS aNbas, NomEmp.NomEmp_SuePer AS aSpe, NomEmp.NomEmp_SueInt AS aSin, NomEmp.NomEmp_FecIng AS aFin, 0 AS aAnt, " _
                       & "NomEmp.NomEmp_StaBaj AS aSta, NomEmp.NomEmp_FecBaj AS aFba, NomEmp.NomEmp_FecMod AS aFmo, CAST('' AS Image) AS aJpg, " _
                       & "NomEmp.NomEmp_TipSan AS aTipSan, '-' AS aNtipSan, NomEmp.NomEmp_CasEme AS aCasEme, NomEmp.NomEmp_TelEme AS aTelEme, " _
                       & "NomEmp.NomEmp_ClaCon AS aClac, NomEmp.NomEmp_IsptFavor AS aIsptFavor, NomEmp.NomEmp_IsptSaldo AS aIsptSaldo, " _
                       & "NomEmp.NomEmp_DiasTrab AS aDiasTrab, NomEmp.NomEmp_IngAnual AS aIngAnual, 0 AS aAntigMes, 0 AS aAmeses, " _
                       & "'-' AS aMesOno, '-' AS aDia, 0.00 AS aDiaVac, NomPue.NomPue_Sue AS aSueDia, 0.00 AS aImpVac, " _
                       & "0.00 AS aDiaAgu, 0.00 AS aImpAgu, MONTH(NomEmp.NomEmp_FecIng) AS aMin, '-' AS aVacPag, " _
                       & "NomEmp.NomEmp_Padre AS aNomPad, NomEmp.NomEmp_FenPad AS aFenPad, NomEmp.NomEmp_Madre AS aNomMad, " _
                       & "NomEmp.NomEmp_FenMad AS aFenMad, NomEmp.NomEmp_EntFed AS aEnFe, NomEmp.NomEmp_Umf AS aUmf, " _
                       & "'-' AS aEntFed, NomEmp.NomEmp_SatRegCon AS aSatRegCon, NomEmp.NomEmp_Clabe AS aClabe, " _
                       & "NomPue.NomPue_Hrs AS aHrsDia, NomPue.NomPue_Bas AS aBasSue, NomPue.NomPue_SueHor AS aSueHor, " _
                       & "NomPue.NomPue_Can AS aCanPue, NomEmp.NomEmp_Comp AS aComp FROM  NomEmp " _
                       & "INNER JOIN NomCiu ON NomEmp.NomEmp_Ciu = NomCiu.NomCiu_Cve " _
                       & "INNER JOIN NomPue ON NomEmp.NomEmp_Pue = NomPue.NomPue_Cve " _
                       & "INNER JOIN NomDep ON NomEmp.NomEmp_Dep = NomDep.NomDep_Cve " _
                       & "INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve " _
                       & "INNER JOIN NomCla ON NomEmp.NomEmp_ClaCon = NomCla.NomCla_Cve"
            Actualiza_BDNom()
            Mid(strVector, 29, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 30 adds NomPrm_PorAsist and NomPrm_PorPunt, both decimal(18,2) and NULL on existing
        ' rows.
        If Mid(strVector, 30, 1) = "0" Then
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_PorAsist decimal (18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_PorPunt decimal (18,2)"
            Actualiza_BDNom()
            Mid(strVector, 30, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        If Mid(strVector, 31, 1) = "0" Then
            ' Five concept and amount pairs, Con5 to Con9 as char(2) and Can5 to Can9 as
            ' decimal(18,2). All start NULL on existing NomPro rows.
            strVersion = "ALTER TABLE NomPro ADD NomPro_Con5 char(2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPro ADD NomPro_Can5 decimal (18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPro ADD NomPro_Con6 char(2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPro ADD NomPro_Can6 decimal (18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPro ADD NomPro_Con7 char(2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPro ADD NomPro_Can7 decimal (18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPro ADD NomPro_Con8 char(2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPro ADD NomPro_Can8 decimal (18,2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPro ADD NomPro_Con9 char(2)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPro ADD NomPro_Can9 decimal (18,2)"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwPro2"
            Actualiza_BDNom()
            ' vwPro2 and vwPro receive the same definition. Both DROPs assume the views exist.
            strVersion = "CREATE VIEW vwPro2 AS SELECT NomPro.NomPro_Con AS aCon, NomPro.NomPro_Cve AS aCve, " _
                       & "NomPro.NomPro_Emp AS aEmp, '-' AS aNemp, NomPro.NomPro_Cla AS aCla, NomPro.NomPro_Dep AS aDep, " _
                       & "NomPro.NomPro_Pue AS aPue, NomPro.NomPro_Gpo AS aGpo, NomPro.NomPro_Con0 AS aCon0, NomPro.NomPro_Con1 AS aCon1, " _
                       & "NomPro.NomPro_Con2 AS aCon2, NomPro.NomPro_Con3 AS aCon3, NomPro.NomPro_Con4 AS aCon4, NomPro.NomPro_Can0 AS aCan0, " _
                       & "NomPro.NomPro_Can1 AS aCan1, NomPro.NomPro_Can2 AS aCan2, NomPro.NomPro_Can3 AS aCan3, NomPro.NomPro_Can4 AS aCan4, " _
                       & "NomPrc.NomPrc_Tab AS aTab, NomPrc.NomPrc_Des AS aDes, '-' AS aDesTab, NomPro.NomPro_Con5 AS aCon5, " _
                       & "NomPro.NomPro_Con6 AS aCon6, NomPro.NomPro_Con7 AS aCon7, NomPro.NomPro_Con8 AS aCon8, NomPro.NomPro_Con9 AS aCon9, " _
                       & "NomPro.NomPro_Can5 AS aCan5, NomPro.NomPro_Can6 AS aCan6, NomPro.NomPro_Can7 AS aCan7, NomPro.NomPro_Can8 AS aCan8, " _
                       & "NomPro.NomPro_Can9 AS aCan9 FROM  NomPro INNER JOIN NomPrc ON NomPro.NomPro_Cve = NomPrc.NomPrc_Cve"
            ' The five new pairs come after aDesTab, so the first 21 columns keep the step 9 order
            ' and the view ends with 31.
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwPro"
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwPro AS SELECT NomPro.NomPro_Con AS aCon, NomPro.NomPro_Cve AS aCve, " _
                       & "NomPro.NomPro_Emp AS aEmp, '-' AS aNemp, NomPro.NomPro_Cla AS aCla, NomPro.NomPro_Dep AS aDep, " _
                       & "NomPro.NomPro_Pue AS aPue, NomPro.NomPro_Gpo AS aGpo, NomPro.NomPro_Con0 AS aCon0, NomPro.NomPro_Con1 AS aCon1, " _
                       & "NomPro.NomPro_Con2 AS aCon2, NomPro.NomPro_Con3 AS aCon3, NomPro.NomPro_Con4 AS aCon4, NomPro.NomPro_Can0 AS aCan0, " _
                       & "NomPro.NomPro_Can1 AS aCan1, NomPro.NomPro_Can2 AS aCan2, NomPro.NomPro_Can3 AS aCan3, NomPro.NomPro_Can4 AS aCan4, " _
                       & "NomPrc.NomPrc_Tab AS aTab, NomPrc.NomPrc_Des AS aDes, '-' AS aDesTab, NomPro.NomPro_Con5 AS aCon5, " _
                       & "NomPro.NomPro_Con6 AS aCon6, NomPro.NomPro_Con7 AS aCon7, NomPro.NomPro_Con8 AS aCon8, NomPro.NomPro_Con9 AS aCon9, " _
                       & "NomPro.NomPro_Can5 AS aCan5, NomPro.NomPro_Can6 AS aCan6, NomPro.NomPro_Can7 AS aCan7, NomPro.NomPro_Can8 AS aCan8, " _
                       & "NomPro.NomPro_Can9 AS aCan9 FROM  NomPro INNER JOIN NomPrc ON NomPro.NomPro_Cve = NomPrc.NomPrc_Cve"
            ' vwPro uses the same text as vwPro2. A change to one definition needs the same change
            ' in the other to keep the two views alike.
            Actualiza_BDNom()
            Mid(strVector, 31, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 32 adds NomEmp_CtaBcoDesp and rebuilds vwEmp with it and with the PTU columns from
        ' steps 24 and 28.
        If Mid(strVector, 32, 1) = "0" Then
            strVersion = "ALTER TABLE NomEmp ADD NomEmp_CtaBcoDesp char(20)"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwEmp"
            Actualiza_BDNom()
            ' Same as step 29 plus the PTU fields, aNoPtu and aCtaBcoDesp.
            strVersion = "CREATE VIEW vwEmp AS " _
                       & "SELECT NomEmp.NomEmp_Cve AS aCve, NomEmp.NomEmp_Rfc AS aRfc, NomEmp.NomEmp_Psw AS aPsw, " _
                       & "NomEmp.NomEmp_Nom AS aNom, NomEmp.NomEmp_ApePat AS aPat, NomEmp.NomEmp_ApeMat AS aMat, '-' AS aNomc, " _
                       & "NomEmp.NomEmp_Dom AS aDom, NomEmp.NomEmp_Ext AS aExt, NomEmp.NomEmp_Int AS aInt, NomEmp.NomEmp_Col AS aCol, " _
                       & "NomEmp.NomEmp_Ciu AS aCiu, NomCiu.NomCiu_Ciu AS aNciu, NomCiu.NomCiu_Edo AS aNedo, '-' AS aCiuEdo, " _
                       & "NomEmp.NomEmp_Cp AS aCp, NomEmp.NomEmp_CmbImg AS aImg, NomEmp.NomEmp_Tel AS aTel, NomEmp.NomEmp_Ema AS aEma, " _
                       & "NomEmp.NomEmp_Imss AS aIms, NomEmp.NomEmp_Curp AS aCur, NomCla.NomCla_Des AS aClaCon, NomEmp.NomEmp_Pue AS aPue, " _
                       & "NomPue.NomPue_Des AS aNpu, NomEmp.NomEmp_Dep AS aDep, NomDep.NomDep_Des AS aNde, NomEmp.NomEmp_Gpo AS aGpo, " _
                       & "NomGpo.NomGpo_Des AS aNgr, NomEmp.NomEmp_FecNac AS aFna, 0 AS aEda, NomEmp.NomEmp_CiuNac AS aCna, " _
                       & "'-' AS aCiun, '-' AS aEdon, '-' AS aCiuEdoNac, NomEmp.NomEmp_CtaBan AS aCta, NomEmp.NomEmp_CmbTra AS aTra, " _
                       & "'-' AS aNtra, NomEmp.NomEmp_CmbPla AS aPla, '-' AS aNpla, NomEmp.NomEmp_CmbTip AS aTip, '-' AS aNtip, " _
                       & "NomEmp.NomEmp_CmbTur AS aTur, '-' AS aNtur, NomEmp.NomEmp_CmbEmp AS aEmp, '-' AS aNemp, NomEmp.NomEmp_CmbClaIms AS aCla, " _
                       & "'-' AS aNcla, NomEmp.NomEmp_CmbSex AS aSex, '-' AS aNSex, NomEmp.NomEmp_CmbEdoCiv AS aEci, '-' AS aNeci, " _
                       & "NomEmp.NomEmp_CmbUniBas AS aUni, '-' AS aNuni, NomEmp.NomEmp_Can AS aCan, NomEmp.NomEmp_CmbBasSue AS aBas, " _
                       & "'-' AS aNbas, NomEmp.NomEmp_SuePer AS aSpe, NomEmp.NomEmp_SueInt AS aSin, NomEmp.NomEmp_FecIng AS aFin, 0 AS aAnt, " _
                       & "NomEmp.NomEmp_StaBaj AS aSta, NomEmp.NomEmp_FecBaj AS aFba, NomEmp.NomEmp_FecMod AS aFmo, CAST('' AS Image) AS aJpg, " _
                       & "NomEmp.NomEmp_TipSan AS aTipSan, '-' AS aNtipSan, NomEmp.NomEmp_CasEme AS aCasEme, NomEmp.NomEmp_TelEme AS aTelEme, " _
                       & "NomEmp.NomEmp_ClaCon AS aClac, NomEmp.NomEmp_IsptFavor AS aIsptFavor, NomEmp.NomEmp_IsptSaldo AS aIsptSaldo, " _
                       & "NomEmp.NomEmp_DiasTrab AS aDiasTrab, NomEmp.NomEmp_IngAnual AS aIngAnual, 0 AS aAntigMes, 0 AS aAmeses, " _
                       & "'-' AS aMesOno, '-' AS aDia, 0.00 AS aDiaVac, NomPue.NomPue_Sue AS aSueDia, 0.00 AS aImpVac, " _
                       & "0.00 AS aDiaAgu, 0.00 AS aImpAgu, MONTH(NomEmp.NomEmp_FecIng) AS aMin, '-' AS aVacPag, " _
                       & "NomEmp.NomEmp_Padre AS aNomPad, NomEmp.NomEmp_FenPad AS aFenPad, NomEmp.NomEmp_Madre AS aNomMad, " _
                       & "NomEmp.NomEmp_FenMad AS aFenMad, NomEmp.NomEmp_EntFed AS aEnFe, NomEmp.NomEmp_Umf AS aUmf, " _
                       & "'-' AS aEntFed, NomEmp.NomEmp_SatRegCon AS aSatRegCon, NomEmp.NomEmp_Clabe AS aClabe, " _
                       & "NomPue.NomPue_Hrs AS aHrsDia, NomPue.NomPue_Bas AS aBasSue, NomPue.NomPue_SueHor AS aSueHor, " _
                       & "NomPue.NomPue_Can AS aCanPue, NomEmp.NomEmp_Comp AS aComp, NomEmp.NomEmp_ImpPtuDia AS aImpPtuDia, " _
                       & "NomEmp.NomEmp_ImpPtuPer AS aImpPtuPer, NomEmp.NomEmp_ImpPtuTot AS aImpPtuTot, NomEmp.NomEmp_NoPtu AS aNoPtu, " _
                       & "NomEmp.NomEmp_CtaBcoDesp AS aCtaBcoDesp FROM  NomEmp INNER JOIN NomCiu ON NomEmp.NomEmp_Ciu = NomCiu.NomCiu_Cve " _
                       & "INNER JOIN NomPue ON NomEmp.NomEmp_Pue = NomPue.NomPue_Cve INNER JOIN NomDep ON NomEmp.NomEmp_Dep = NomDep.NomDep_Cve " _
                       & "INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve INNER JOIN NomCla ON NomEmp.NomEmp_ClaCon = NomCla.NomCla_Cve"
            Actualiza_BDNom()
            Mid(strVector, 32, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 33 widens NomEmp_SatRegCon, creates and loads three catalogs, changes NomPrm_RegFis
        ' to char(3), rebuilds vwCiu, vwPno and vwEmp, and reloads NomSatPer and NomSatDed.
        If Mid(strVector, 33, 1) = "0" Then
            ' Widening a char column pads the existing values with a space, so "1" becomes "1 ".
            ' SQL Server ignores trailing spaces in = comparisons, so such a value still equals
            ' "1". The column must be widened before two-character keys from NomSatTipReg can be
            ' stored in it.
            strVersion = "ALTER TABLE NomEmp ALTER COLUMN NomEmp_SatRegCon char(2)"
            Actualiza_BDNom()
            ' Table, view and load run in this order. NomSatTipReg_Cve is a two-character primary
            ' key, matching the widened NomEmp_SatRegCon.
            strVersion = "CREATE TABLE NomSatTipReg (NomSatTipReg_Cve char(2) NOT NULL, " _
                       & "NomSatTipReg_Des char(80), PRIMARY KEY (NomSatTipReg_Cve))"
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwNomSatTipReg AS SELECT " _
                       & "NomSatTipReg_Cve AS aCve, NomSatTipReg_Des AS aDes " _
                       & "FROM NomSatTipReg"
            Actualiza_BDNom()
            ' intSel is set immediately before each Alta_Tabla call. Throughout this routine each
            ' value goes with the catalog created or emptied just before it: 1 with NomSatTipReg,
            ' 2 with NomSatEntFed, 3 with NomSatRegFis, 4 with NomSatTipCto, 5 with NomSatPer, 6
            ' with NomSatDed and 7 with NomSatBan. A new call needs the same pairing.
            intSel = 1
            Alta_Tabla()
            ' Runs after NomSatTipReg has been loaded and after NomEmp_SatRegCon has been widened
            ' to char(2).
            Actualizar_Empleados()
            strVersion = "CREATE TABLE NomSatEntFed (NomSatEntFed_Cve char(3) NOT NULL, NomSatEntFed_Des char(80), " _
                       & "NomSatEntFed_Pai char(3), NomSatEntFed_Ord char(1), PRIMARY KEY (NomSatEntFed_Cve))"
            ' NomSatEntFed_Cve is three characters, the width of NomEmp_SatEntFed added later in
            ' this step and of the value the backfill writes there.
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwNomSatEntFed AS SELECT " _
                       & "NomSatEntFed_Cve AS aCve, " _
                       & "NomSatEntFed_Des AS aDes, " _
                       & "NomSatEntFed_Pai AS aPai, " _
                       & "NomSatEntFed_Ord AS aOrd " _
                       & "FROM NomSatEntFed"
            Actualiza_BDNom()
            intSel = 2
            Alta_Tabla()
            strVersion = "DROP VIEW vwCiu"
            Actualiza_BDNom()
            ' The LEFT OUTER JOIN keeps every city. aNomEdo is NULL when NomCiu_Edo matches no
            ' NomSatEntFed key.
            strVersion = "CREATE VIEW vwCiu AS SELECT " _
                       & "NomCiu.NomCiu_Cve AS aCve, " _
                       & "NomCiu.NomCiu_Ciu AS aCiu, " _
                       & "NomCiu.NomCiu_Edo AS aEdo, " _
                       & "NomCiu.NomCiu_Pai AS aPai, " _
                       & "NomSatEntFed.NomSatEntFed_Des AS aNomEdo " _
                       & "FROM NomCiu LEFT OUTER JOIN NomSatEntFed ON NomCiu.NomCiu_Edo = NomSatEntFed.NomSatEntFed_Cve"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_Curp char(20)"
            ' NomPrm_Curp is char(20), NULL on existing rows, and filled by nothing in this step.
            Actualiza_BDNom()
            ' ALTER COLUMN from int to char(3) converts the stored numbers to text. The UPDATE
            ' below then overwrites every row anyway.
            strVersion = "ALTER TABLE NomPrm ALTER COLUMN NomPrm_RegFis char(3)"
            Actualiza_BDNom()
            strVersion = "CREATE TABLE NomSatRegFis (NomSatRegFis_Cve char(3) NOT NULL, " _
                       & "NomSatRegFis_Des char(80), " _
                       & "NomSatRegFis_Pf char(2), " _
                       & "NomSatRegFis_Pm char(2), " _
                       & "PRIMARY KEY (NomSatRegFis_Cve))"
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwNomSatRegFis AS SELECT " _
                       & "NomSatRegFis_Cve AS aCve, " _
                       & "NomSatRegFis_Des AS aDes, " _
                       & "NomSatRegFis_Pf AS aPf, " _
                       & "NomSatRegFis_Pm AS aPm " _
                       & "FROM NomSatRegFis"
            Actualiza_BDNom()
            intSel = 3
            Alta_Tabla()
            ' Overwrites NomPrm_RegFis on every NomPrm row, so whatever the column held before
            ' this step is replaced.
            strVersion = "UPDATE NomPrm SET NomPrm_RegFis = " & PreparaStr("601")
            Actualiza_BDNom()
            Mid(strVector, 32, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
            ' NomPno_TipNom must exist before vwPno is rebuilt just below.
            strVersion = "ALTER TABLE NomPno ADD NomPno_TipNom char(1)"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwPno"
            Actualiza_BDNom()
            ' Adds aTipNom from the column added above and the constant aNtipNom.
            strVersion = "CREATE VIEW vwPno AS SELECT NomPno_Fol AS aFol, " _
                       & "NomPno_Fe1 AS aFe1, NomPno_Fe2 AS aFe2, " _
                       & "NomPno_Tab AS aTab, '-' AS aNtab, " _
                       & "NomPno_Imp AS aImp, NomPno_Sta AS aSta, " _
                       & "NomPno_Des AS aDes, NomPno_Fec AS aFec, " _
                       & "NomPno_Mes AS aMes, NomPno_Pol AS aPol, " _
                       & "NomPno_Arch AS aArch, NomPno_StaTim AS aStaTim, " _
                       & "NomPno_PerPago AS aPerPago, '-' AS aNperPago, " _
                       & "NomPno_TipNom AS aTipNom, '-' AS aNtipNom " _
                       & "FROM NomPno"
            ' vwPno now has 17 columns: the 15 from step 19 plus aTipNom and the constant
            ' aNtipNom.
            Actualiza_BDNom()
            ' NomEmp_TipCto is char(2), the same width as NomSatTipCto_Cve created next and as the
            ' two-character value the backfill writes.
            strVersion = "ALTER TABLE NomEmp ADD NomEmp_TipCto char(2)"
            Actualiza_BDNom()
            strVersion = "CREATE TABLE NomSatTipCto (NomSatTipCto_Cve char(2) NOT NULL, " _
                       & "NomSatTipCto_Des char(80), " _
                       & "PRIMARY KEY (NomSatTipCto_Cve))"
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwNomSatTipCto AS " _
                       & "SELECT NomSatTipCto_Cve AS aCve, " _
                       & "NomSatTipCto_Des AS aDes FROM NomSatTipCto"
            Actualiza_BDNom()
            ' Every existing employee gets NomEmp_TipCto "01". The statement must follow the ALTER
            ' as a separate statement.
            strVersion = "UPDATE NomEmp SET NomEmp_TipCto = " & PreparaStr("01")
            Actualiza_BDNom()
            intSel = 4
            Alta_Tabla()
            ' NomEmp_SatEntFed is char(3), matching the NomSatEntFed_Cve key.
            strVersion = "ALTER TABLE NomEmp ADD NomEmp_SatEntFed char(3)"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwEmp"
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwEmp AS " _
                       & "SELECT NomEmp.NomEmp_Cve AS aCve, " _
                       & "NomEmp.NomEmp_Rfc AS aRfc, " _
                       & "NomEmp.NomEmp_Psw AS aPsw, " _
                       & "NomEmp.NomEmp_Nom AS aNom, " _
                       & "NomEmp.NomEmp_ApePat AS aPat, " _
                       & "NomEmp.NomEmp_ApeMat AS aMat, " _
                       & "'-' AS aNomc, " _
                       & "NomEmp.NomEmp_Dom AS aDom, " _
                       & "NomEmp.NomEmp_Ext AS aExt, " _
                       & "NomEmp.NomEmp_Int AS aInt, " _
                       & "NomEmp.NomEmp_Col AS aCol, " _
                       & "NomEmp.NomEmp_Ciu AS aCiu, " _
                       & "NomCiu.NomCiu_Ciu AS aNciu, " _
                       & "NomCiu.NomCiu_Edo AS aNedo, " _
                       & "'-' AS aCiuEdo, " _
                       & "NomEmp.NomEmp_Cp AS aCp, " _
                       & "NomEmp.NomEmp_CmbImg AS aImg, " _
                       & "NomEmp.NomEmp_Tel AS aTel, " _
                       & "NomEmp.NomEmp_Ema AS aEma, " _
                       & "NomEmp.NomEmp_Imss AS aIms, " _
                       & "NomEmp.NomEmp_Curp AS aCur, " _
                       & "NomCla.NomCla_Des AS aClaCon, " _
                       & "NomEmp.NomEmp_Pue AS aPue, " _
                       & "NomPue.NomPue_Des AS aNpu, " _
                       & "NomEmp.NomEmp_Dep AS aDep, " _
                       & "NomDep.NomDep_Des AS aNde, " _
                       & "NomEmp.NomEmp_Gpo AS aGpo, " _
                       & "NomGpo.NomGpo_Des AS aNgr, " _
                       & "NomEmp.NomEmp_FecNac AS aFna, " _
                       & "0 AS aEda, " _
                       & "NomEmp.NomEmp_CiuNac AS aCna, " _
                       & "'-' AS aCiun, " _
                       & "'-' AS aEdon, " _
                       & "'-' AS aCiuEdoNac, " _
                       & "NomEmp.NomEmp_CtaBan AS aCta, " _
                       & "NomEmp.NomEmp_CmbTra AS aTra, " _
                       & "'-' AS aNtra, " _
                       & "NomEmp.NomEmp_CmbPla AS aPla, " _
                       & "'-' AS aNpla, " _
                       & "NomEmp.NomEmp_CmbTip AS aTip, " _
                       & "'-' AS aNtip, " _
                       & "NomEmp.NomEmp_CmbTur AS aTur, " _
                       & "'-' AS aNtur, " _
                       & "NomEmp.NomEmp_CmbEmp AS aEmp, " _
                       & "'-' AS aNemp, " _
                       & "NomEmp.NomEmp_CmbClaIms AS aCla, " _
                       & "'-' AS aNcla, " _
                       & "NomEmp.NomEmp_CmbSex AS aSex, " _
                       & "'-' AS aNSex, " _
                       & "NomEmp.NomEmp_CmbEdoCiv AS aEci, " _
                       & "'-' AS aNeci, " _
                       & "NomEmp.NomEmp_CmbUniBas AS aUni, " _
                       & "'-' AS aNuni, " _
                       & "NomEmp.NomEmp_Can AS aCan, " _
                       & "NomEmp.NomEmp_CmbBasSue AS aBas, " _
                       & "'-' AS aNbas, " _
                       & "NomEmp.NomEmp_SuePer AS aSpe, " _
                       & "NomEmp.NomEmp_SueInt AS aSin, " _
                       & "NomEmp.NomEmp_FecIng AS aFin, " _
                       & "0 AS aAnt, " _
                       & "NomEmp.NomEmp_StaBaj AS aSta, " _
                       & "NomEmp.NomEmp_FecBaj AS aFba, " _
                       & "NomEmp.NomEmp_FecMod AS aFmo, " _
                       & "CAST('' AS Image) AS aJpg, " _
                       & "NomEmp.NomEmp_TipSan AS aTipSan, " _
                       & "'-' AS aNtipSan, " _
                       & "NomEmp.NomEmp_CasEme AS aCasEme, " _
                       & "NomEmp.NomEmp_TelEme AS aTelEme, " _
                       & "NomEmp.NomEmp_ClaCon AS aClac, " _
                       & "NomEmp.NomEmp_IsptFavor AS aIsptFavor, " _
                       & "NomEmp.NomEmp_IsptSaldo AS aIsptSaldo, " _
                       & "NomEmp.NomEmp_DiasTrab AS aDiasTrab, " _
                       & "NomEmp.NomEmp_IngAnual AS aIngAnual, " _
                       & "0 AS aAntigMes, " _
                       & "0 AS aAmeses, " _
                       & "'-' AS aMesOno, " _
                       & "'-' AS aDia, " _
                       & "0.00 AS aDiaVac, " _
                       & "NomPue.NomPue_Sue AS aSueDia, " _
                       & "0.00 AS aImpVac, " _
                       & "0.00 AS aDiaAgu, " _
                       & "0.00 AS aImpAgu, " _
                       & "MONTH(NomEmp.NomEmp_FecIng) AS aMin, " _
                       & "'-' AS aVacPag, " _
                       & "NomEmp.NomEmp_Padre AS aNomPad, " _
                       & "NomEmp.NomEmp_FenPad AS aFenPad, " _
                       & "NomEmp.NomEmp_Madre AS aNomMad, " _
                       & "NomEmp.NomEmp_FenMad AS aFenMad, " _
                       & "NomEmp.NomEmp_EntFed AS aEnFe, " _
                       & "NomEmp.NomEmp_Umf AS aUmf, " _
                       & "'-' AS aEntFed, " _
                       & "NomEmp.NomEmp_SatRegCon AS aSatRegCon, " _
                       & "NomEmp.NomEmp_Clabe AS aClabe, " _
                       & "NomPue.NomPue_Hrs AS aHrsDia, " _
                       & "NomPue.NomPue_Bas AS aBasSue, " _
                       & "NomPue.NomPue_SueHor AS aSueHor, " _
                       & "NomPue.NomPue_Can AS aCanPue, " _
                       & "NomEmp.NomEmp_Comp AS aComp, " _
                       & "NomEmp.NomEmp_ImpPtuDia AS aImpPtuDia, " _
                       & "NomEmp.NomEmp_ImpPtuPer AS aImpPtuPer, " _
                       & "NomEmp.NomEmp_ImpPtuTot AS aImpPtuTot, " _
                       & "NomEmp.NomEmp_NoPtu AS aNoPtu, " _
                       & "NomEmp.NomEmp_CtaBcoDesp AS aCtaBcoDesp, " _
                       & "NomEmp.NomEmp_TipCto AS aTipCto, " _
                       & "NomEmp.NomEmp_SatEntFed AS aSatEntFed FROM  NomEmp " _
                       & "INNER JOIN NomCiu ON NomEmp.NomEmp_Ciu = NomCiu.NomCiu_Cve " _
                       & "INNER JOIN NomPue ON NomEmp.NomEmp_Pue = NomPue.NomPue_Cve " _
                       & "INNER JOIN NomDep ON NomEmp.NomEmp_Dep = NomDep.NomDep_Cve " _
                       & "INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve " _
                       & "INNER JOIN NomCla ON NomEmp.NomEmp_ClaCon = NomCla.NomCla_Cve"
            ' aTipCto and aSatEntFed are appended to the step 32 list. aSatEntFed reads NULL on
            ' every row until the UPDATE just below runs.
            Actualiza_BDNom()
            ' Every existing employee gets the same three-character value, the width of
            ' NomSatEntFed_Cve.
            strVersion = "UPDATE NomEmp SET NomEmp_SatEntFed = " & PreparaStr("BCN")
            Actualiza_BDNom()
            ' Each of these catalogs has a primary key on its Cve column. If a load inserts keys
            ' that are already present, the key rejects them, so the table is emptied first.
            ' TRUNCATE removes every row, including any added by hand.
            strVersion = "TRUNCATE TABLE NomSatPer"
            Actualiza_BDNom()
            intSel = 5
            Alta_Tabla()
            strVersion = "TRUNCATE TABLE NomSatDed"
            Actualiza_BDNom()
            intSel = 6
            Alta_Tabla()
            ' Position 33 is marked only after both catalog reloads above.
            Mid(strVector, 33, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 34 adds NomPrm_RegFis2 and NomPrm_UsoCfdi as int columns, NULL on existing rows.
        If Mid(strVector, 34, 1) = "0" Then
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_RegFis2 int"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_UsoCfdi int"
            Actualiza_BDNom()
            Mid(strVector, 34, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        If Mid(strVector, 35, 1) = "0" Then
            ' Steps 35, 36 and 43 empty and reload catalogs with the same intSel values used when
            ' they were first filled.
            strVersion = "TRUNCATE TABLE NomSatTipReg"
            Actualiza_BDNom()
            intSel = 1
            Alta_Tabla()
            strVersion = "TRUNCATE TABLE NomSatPer"
            Actualiza_BDNom()
            intSel = 5
            Alta_Tabla()
            strVersion = "TRUNCATE TABLE NomSatDed"
            Actualiza_BDNom()
            intSel = 6
            Alta_Tabla()
            strVersion = "TRUNCATE TABLE NomSatBan"
            Actualiza_BDNom()
            intSel = 7
            Alta_Tabla()
            Mid(strVector, 35, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        If Mid(strVector, 36, 1) = "0" Then
            ' The catalog is emptied and reloaded after this column exists. Rows loaded before the
            ' ALTER would hold NULL in NomSatBan_Des.
            strVersion = "ALTER TABLE NomSatBan ADD NomSatBan_Des char(150)"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwNomSatBan"
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwNomSatBan AS " _
                       & "SELECT NomSatBan_Cve AS aCve, " _
                       & "NomSatBan_Nom AS aNom, NomSatBan_Des AS aDes " _
                       & "FROM NomSatBan"
            ' vwNomSatBan now has three columns, aCve, aNom and aDes.
            Actualiza_BDNom()
            strVersion = "TRUNCATE TABLE NomSatBan"
            Actualiza_BDNom()
            intSel = 7
            Alta_Tabla()
            Mid(strVector, 36, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        If Mid(strVector, 37, 1) = "0" Then
            ' This view has the same shape as vwNomCdx but does not join NomCla, NomDep or NomPue.
            ' Those columns are '-' constants here, so NomNom rows whose Cla, Dep or Pue have no
            ' match still appear in vwNomCdx2 while vwNomCdx leaves them out. The GROUP BY also
            ' drops Cla, Dep and Pue, so rows that differ only in those are summed into one row.
            strVersion = "CREATE VIEW vwNomCdx2 AS SELECT NomNom.NomNom_FolNom AS aFolNom, " _
                         & "NomNom.NomNom_Fec1 AS aFec1, NomNom.NomNom_Fec2 AS aFec2, " _
                         & "NomNom.NomNom_Emp AS aCve, NomEmp.NomEmp_Rfc AS aRfc, '-' AS aNomc, NomEmp.NomEmp_CmbImg AS aImg, " _
                         & "NomEmp.NomEmp_Imss AS aIms, NomEmp.NomEmp_Curp AS aCur, NomEmp.NomEmp_Gpo AS aGpo, NomGpo.NomGpo_Des AS aNgr, " _
                         & "NomNom.NomNom_Sta AS aSta, '-' AS aCta, 0.00 AS aImp, NomEmp.NomEmp_CtaBan AS aCtaBan, 0 AS a1000, " _
                         & "0 AS a500, 0 AS a200, 0 AS a100, 0 AS a50, 0 AS a20, 0 AS a10, 0 AS a5, 0 AS a2, 0 AS a1, 0 AS ap50, 0 " _
                         & "AS ap20, 0 AS ap10, 0 AS ap5, 0 AS ap1, NomPno.NomPno_Mes AS aMes, NomPno.NomPno_Tab AS aTab, " _
                         & "NomEmp.NomEmp_Nom AS aNom, NomEmp.NomEmp_ApePat AS aApp, NomEmp.NomEmp_ApeMat AS aApm, NomEmp.NomEmp_Ema AS aEma, " _
                         & "SUM(NomNom.NomNom_Sub) AS aSub, SUM(NomNom.NomNom_Fij) AS aFij, '-' AS aSel, '-' AS aPue, '-' AS aNpu, " _
                         & "'-' AS aDep, '-' AS aNde, '-' AS aCla, '-' AS aNdaCon FROM  NomNom INNER JOIN NomEmp ON NomNom.NomNom_Emp = " _
                         & "NomEmp.NomEmp_Cve INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve INNER JOIN NomPno ON " _
                         & "NomNom.NomNom_FolNom = NomPno.NomPno_Fol GROUP BY NomNom.NomNom_Emp, NomNom.NomNom_FolNom, NomNom.NomNom_Fec1, " _
                         & "NomNom.NomNom_Fec2, NomEmp.NomEmp_Rfc, NomEmp.NomEmp_CmbImg, NomEmp.NomEmp_Imss, NomEmp.NomEmp_Curp, " _
                         & "NomEmp.NomEmp_Gpo, NomGpo.NomGpo_Des, NomNom.NomNom_Sta, NomEmp.NomEmp_CtaBan, NomEmp.NomEmp_CtaBan, " _
                         & "NomPno.NomPno_Mes, NomPno.NomPno_Tab, NomEmp.NomEmp_Nom, NomEmp.NomEmp_ApePat, NomEmp.NomEmp_ApeMat, " _
                         & "NomEmp.NomEmp_Ema"
            ' Created without a DROP first, so vwNomCdx2 must not exist when step 37 runs. Step 40
            ' drops and rebuilds it.
            Actualiza_BDNom()
            Mid(strVector, 37, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 38 rebuilds vwEmpCat to add the entry month.
        If Mid(strVector, 38, 1) = "0" Then
            strVersion = "DROP VIEW vwEmpCat"
            Actualiza_BDNom()
            ' Same as step 21 plus aMes. MONTH gives 1 to 12, or NULL when NomEmp_FecIng is NULL.
            strVersion = "CREATE VIEW vwEmpCat AS " _
                     & "SELECT NomEmp.NomEmp_Cve AS aEmp, NomEmp.NomEmp_Rfc AS aRfc, '-' AS aNemp, " _
                     & "NomEmp.NomEmp_FecNac AS aFecNac, NomEmp.NomEmp_FecIng AS aFecIng, NomEmp.NomEmp_ClaCon AS aCla, " _
                     & "NomCla.NomCla_Des AS aDcla, NomEmp.NomEmp_Dep AS aDep, NomDep.NomDep_Des AS aDdep, " _
                     & "NomEmp.NomEmp_Pue AS aPue, NomPue.NomPue_Des AS aDpue, NomEmp.NomEmp_Gpo AS aGpo, " _
                     & "NomGpo.NomGpo_Des AS aDgpo, NomEmp.NomEmp_Dom AS aDom, NomEmp.NomEmp_Col AS aCol, " _
                     & "NomEmp.NomEmp_Ciu AS aCiu, NomCiu.NomCiu_Ciu AS aDciu, NomCiu.NomCiu_Edo AS aDedo, " _
                     & "NomEmp.NomEmp_Cp AS aCp, NomEmp.NomEmp_CmbImg AS aImg, NomEmp.NomEmp_Tel AS aTel, " _
                     & "NomEmp.NomEmp_Imss AS aImss, NomEmp.NomEmp_Curp AS aCurp, NomPue.NomPue_Sue AS aSueDia, " _
                     & "NomEmp.NomEmp_SueInt AS aSueInt, NomEmp.NomEmp_TipSan AS aTipSan, '-' AS aDtipSan, " _
                     & "NomEmp.NomEmp_CasEme AS aCasEme, NomEmp.NomEmp_TelEme AS aTelEme, CAST('' AS Image) " _
                     & "AS aJpg, NomEmp.NomEmp_StaBaj AS aBaj, '-' AS aFil, " _
                     & "MONTH(NomEmp.NomEmp_FecIng) AS aMes FROM  NomEmp " _
                     & "INNER JOIN NomCla ON NomEmp.NomEmp_ClaCon = NomCla.NomCla_Cve " _
                     & "INNER JOIN NomDep ON NomEmp.NomEmp_Dep = NomDep.NomDep_Cve " _
                     & "INNER JOIN NomPue ON NomEmp.NomEmp_Pue = NomPue.NomPue_Cve " _
                     & "INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve " _
                     & "INNER JOIN NomCiu ON NomEmp.NomEmp_Ciu = NomCiu.NomCiu_Cve"
            Actualiza_BDNom()
            Mid(strVector, 38, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        If Mid(strVector, 39, 1) = "0" Then
            ' Created without a DROP first. It has no FROM, so it returns one row of constants.
            strVersion = "CREATE VIEW vwAfs AS " _
                        & "SELECT '-' AS aFol, " _
                        & "'-' AS aSer, " _
                        & "'-' AS aRfcRec, " _
                        & "'-' AS aNomRec, " _
                        & "'-' AS aFecEmi, " _
                        & "'-' AS aFecTim, " _
                        & "0.00 AS aTot, " _
                        & "'-' AS aUuid, " _
                        & "'-' AS aSta, " _
                        & "'-' AS aEmp"
            ' Every column here is a literal, so the types are one-character strings for the '-'
            ' columns and a two-decimal numeric for aTot.
            Actualiza_BDNom()
            Mid(strVector, 39, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 40 adds two constant columns to both vwNomCdx and vwNomCdx2, then adds two NomPrm
        ' decimals.
        If Mid(strVector, 40, 1) = "0" Then
            strVersion = "DROP VIEW vwNomCdx"
            Actualiza_BDNom()
            ' Same joins and grouping as step 20, plus the constant columns aUuid and aFecUuid.
            strVersion = "CREATE VIEW vwNomCdx AS SELECT NomNom.NomNom_FolNom AS aFolNom, NomNom.NomNom_Fec1 AS aFec1, " _
                    & "NomNom.NomNom_Fec2 AS aFec2, NomNom.NomNom_Emp AS aCve, NomEmp.NomEmp_Rfc AS aRfc, " _
                    & "'-' AS aNomc, NomEmp.NomEmp_CmbImg AS aImg, NomEmp.NomEmp_Imss AS aIms, NomEmp.NomEmp_Curp AS aCur, " _
                    & "NomNom.NomNom_Cla AS aCla, NomCla.NomCla_Des AS aNclaCon, NomNom.NomNom_Dep AS aDep, " _
                    & "NomDep.NomDep_Des AS aNde, NomNom.NomNom_Pue AS aPue, NomPue.NomPue_Des AS aNpu, " _
                    & "NomEmp.NomEmp_Gpo AS aGpo, NomGpo.NomGpo_Des AS aNgr, NomNom.NomNom_Sta AS aSta, '-' AS aCta, " _
                    & "0.00 AS aImp, NomEmp.NomEmp_CtaBan AS aCtaBan, 0 AS a1000, 0 AS a500, 0 AS a200, 0 AS a100, 0 AS a50, 0 AS a20, " _
                    & "0 AS a10, 0 AS a5, 0 AS a2, 0 AS a1, 0 AS ap50, 0 AS ap20, 0 AS ap10, 0 AS ap5, 0 AS ap1, NomPno.NomPno_Mes AS aMes, " _
                    & "NomPno.NomPno_Tab AS aTab, NomEmp.NomEmp_Nom AS aNom, NomEmp.NomEmp_ApePat AS aApp, NomEmp.NomEmp_ApeMat AS aApm, " _
                    & "NomEmp.NomEmp_Ema AS aEma, SUM(NomNom.NomNom_Sub) AS aSub, SUM(NomNom.NomNom_Fij) AS aFij, '-' AS aSel, " _
                    & "'-' AS aUuid, '-' AS aFecUuid FROM  NomNom INNER JOIN NomEmp ON NomNom.NomNom_Emp = NomEmp.NomEmp_Cve " _
                    & "INNER JOIN NomCla ON NomNom.NomNom_Cla = NomCla.NomCla_Cve INNER JOIN NomDep ON NomNom.NomNom_Dep = NomDep.NomDep_Cve " _
                    & "INNER JOIN NomPue ON NomNom.NomNom_Pue = NomPue.NomPue_Cve INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve " _
                    & "INNER JOIN NomPno ON NomNom.NomNom_FolNom = NomPno.NomPno_Fol " _
                    & "GROUP BY NomNom.NomNom_Emp, NomNom.NomNom_FolNom, NomNom.NomNom_Fec1, NomNom.NomNom_Fec2, NomNom.NomNom_Cla, " _
                    & "NomNom.NomNom_Dep, NomNom.NomNom_Pue, NomEmp.NomEmp_Rfc, NomEmp.NomEmp_CmbImg, NomEmp.NomEmp_Imss, " _
                    & "NomEmp.NomEmp_Curp, NomCla.NomCla_Des, NomDep.NomDep_Des, NomPue.NomPue_Des, NomEmp.NomEmp_Gpo, NomGpo.NomGpo_Des, " _
                    & "NomNom.NomNom_Sta, NomEmp.NomEmp_CtaBan, NomEmp.NomEmp_CtaBan, NomPno.NomPno_Mes, NomPno.NomPno_Tab, " _
                    & "NomEmp.NomEmp_Nom, NomEmp.NomEmp_ApePat, NomEmp.NomEmp_ApeMat, NomEmp.NomEmp_Ema"
            Actualiza_BDNom()
            strVersion = "DROP VIEW vwNomCdx2 "
            Actualiza_BDNom()
            ' vwNomCdx2 gets the same two constant columns, so the two views keep matching column
            ' lists apart from the joined descriptions.
            strVersion = "CREATE VIEW vwNomCdx2 AS SELECT NomNom.NomNom_FolNom AS aFolNom, NomNom.NomNom_Fec1 AS aFec1, " _
                         & "NomNom.NomNom_Fec2 AS aFec2, NomNom.NomNom_Emp AS aCve, NomEmp.NomEmp_Rfc AS aRfc, '-' AS aNomc, " _
                         & "NomEmp.NomEmp_CmbImg AS aImg, NomEmp.NomEmp_Imss AS aIms, NomEmp.NomEmp_Curp AS aCur, NomEmp.NomEmp_Gpo AS aGpo, " _
                         & "NomGpo.NomGpo_Des AS aNgr, NomNom.NomNom_Sta AS aSta, '-' AS aCta, 0.00 AS aImp, NomEmp.NomEmp_CtaBan AS aCtaBan, " _
                         & "0 AS a1000, 0 AS a500, 0 AS a200, 0 AS a100, 0 AS a50, 0 AS a20, 0 AS a10, 0 AS a5, 0 AS a2, 0 AS a1, 0 AS ap50, " _
                         & "0 AS ap20, 0 AS ap10, 0 AS ap5, 0 AS ap1, NomPno.NomPno_Mes AS aMes, NomPno.NomPno_Tab AS aTab, NomEmp.NomEmp_Nom AS aNom, " _
                         & "NomEmp.NomEmp_ApePat AS aApp, NomEmp.NomEmp_ApeMat AS aApm, NomEmp.NomEmp_Ema AS aEma, SUM(NomNom.NomNom_Sub) AS aSub, " _
                         & "SUM(NomNom.NomNom_Fij) AS aFij, '-' AS aSel, '-' AS aPue, '-' AS aNpu, '-' AS aDep, '-' AS aNde, '-' AS aCla, " _
                         & "'-' AS aNdaCon, '-' AS aUuid, '-' AS aFecUuid FROM  NomNom INNER JOIN NomEmp ON NomNom.NomNom_Emp = NomEmp.NomEmp_Cve " _
                         & "INNER JOIN NomGpo ON NomEmp.NomEmp_Gpo = NomGpo.NomGpo_Cve INNER JOIN NomPno ON NomNom.NomNom_FolNom = NomPno.NomPno_Fol " _
                         & "GROUP BY NomNom.NomNom_Emp, NomNom.NomNom_FolNom, NomNom.NomNom_Fec1, NomNom.NomNom_Fec2, NomEmp.NomEmp_Rfc, " _
                         & "NomEmp.NomEmp_CmbImg, NomEmp.NomEmp_Imss, NomEmp.NomEmp_Curp, NomEmp.NomEmp_Gpo, NomGpo.NomGpo_Des, NomNom.NomNom_Sta, " _
                         & "NomEmp.NomEmp_CtaBan, NomEmp.NomEmp_CtaBan, NomPno.NomPno_Mes, NomPno.NomPno_Tab, NomEmp.NomEmp_Nom, NomEmp.NomEmp_ApePat, " _
                         & "NomEmp.NomEmp_ApeMat, NomEmp.NomEmp_Ema"
            Actualiza_BDNom()
            ' decimal(18,4) keeps four decimals and up to 14 digits before the point.
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_PorImpEdo decimal (18, 4)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_PorImpEdu decimal (18, 4)"
            ' NomPrm_PorImpEdu uses the same decimal(18,4) as NomPrm_PorImpEdo, four decimals and
            ' NULL on existing rows.
            Actualiza_BDNom()
            Mid(strVector, 40, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 41 rebuilds vwEmpNomAcum to append the constant aTipReg.
        If Mid(strVector, 41, 1) = "0" Then
            strVersion = "DROP VIEW vwEmpNomAcum"
            Actualiza_BDNom()
            ' Same as step 26 plus the constant column aTipReg.
            strVersion = "CREATE VIEW vwEmpNomAcum AS SELECT TOP (100) PERCENT " _
                       & "NomNom_Emp AS aCve, '-' AS aRfc, '-' AS aNomc, '-' AS aImg, " _
                       & "'-' AS aIms, '-' AS aCur, '-' AS aCla, " _
                       & "'-' AS aNclaCon, '-' AS aDep, '-' AS aNde, '-' AS aPue, '-' AS aNpu, '-' AS aGpo, '-' AS aNgr, " _
                       & "NomNom_Sta AS aSta, '-' AS aFecIng, '-' AS aSueDia, '-' AS aSueInt, 0.00 AS aTotIng, 0.00 AS aTotDed, " _
                       & "0.00 AS aOrdSep, 0.00 AS aIngGra, 0.00 AS aIngExe, 0.00 AS aSubEmp, 0.00 AS aIspt, 0.00 AS aImss, " _
                       & "0.00 AS aDiaTra, 0.00 AS aIngAnu, 0.00 AS aPtuDia, 0.00 AS aPtuIng, 0.00 AS aPtuSub, 0.00 AS aPtuCom, " _
                       & "0.00 AS aPtuIspt, 0.00 AS aPtuTot, 0.00 AS aIsptFav, 0.00 AS aIsptSal, 0.00 AS aIsptAnual, 0.00 AS aIsptRet, " _
                       & "0.00 AS aNeto, 0.00 AS aIngNetBim, 0.00 AS aIngVarBim, 0.00 AS aSueVarBim, 0.00 AS aSueIntBim, 0.00 AS aAntig, " _
                       & "0 AS aMesTot, 0 AS aAnos, 0 AS aMeses, 0 AS aDias, '-' AS aStaBaj, 0 AS aUniBas, 0.00 AS aCanBas, " _
                       & "0.00 AS aHrsDia, '-' AS aTipReg FROM NomNom GROUP BY NomNom_Emp, NomNom_Sta HAVING NomNom_Sta = " & PreparaStr(1) _
                       & "ORDER BY aCve"
            Actualiza_BDNom()
            Mid(strVector, 41, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        If Mid(strVector, 42, 1) = "0" Then
            ' Step 42 adds NomPrm_Umi as decimal(18,4). A value like 1.23456 is stored rounded to
            ' 1.2346.
            strVersion = "ALTER TABLE NomPrm ADD NomPrm_Umi decimal (18, 4)"
            Actualiza_BDNom()
            Mid(strVector, 42, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        If Mid(strVector, 43, 1) = "0" Then
            ' Widening char(100) to char(250) pads the existing names with spaces. Both catalogs
            ' are then emptied and reloaded.
            strVersion = "ALTER TABLE NomSatPer ALTER COLUMN NomSatPer_Nom char(250)"
            Actualiza_BDNom()
            strVersion = "ALTER TABLE NomSatDed ALTER COLUMN NomSatDed_Nom char(250)"
            Actualiza_BDNom()
            strVersion = "TRUNCATE TABLE NomSatTipReg"
            Actualiza_BDNom()
            intSel = 1
            Alta_Tabla()
            strVersion = "TRUNCATE TABLE NomSatPer"
            Actualiza_BDNom()
            intSel = 5
            Alta_Tabla()
            strVersion = "TRUNCATE TABLE NomSatDed"
            Actualiza_BDNom()
            intSel = 6
            Alta_Tabla()
            Mid(strVector, 43, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        ' Step 44 adds NomEmp_VecEmp and fills it on every existing row.
        If Mid(strVector, 44, 1) = "0" Then
            strVersion = "ALTER TABLE NomEmp ADD NomEmp_VecEmp char(10)"
            Actualiza_BDNom()
            ' Ten zeros, exactly the width of NomEmp_VecEmp, written to every existing employee.
            strVersion = "UPDATE NomEmp SET NomEmp_VecEmp = " & PreparaStr("0000000000")
            Actualiza_BDNom()
            Mid(strVector, 44, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        If Mid(strVector, 45, 1) = "0" Then
            ' strCve and strDes are assigned right before each call, so no call reuses the pair
            ' left by the call before it.
            strCve = "007"
            strDes = "ISR Ajustado por subsidio"
            ' Alta_PercepcionesSat2 and Alta_DeduccionesSat2 are each called twice. A fresh strCve
            ' and strDes pair is set before every call.
            Alta_PercepcionesSat2()
            strCve = "008"
            strDes = "Subsidio efectivamente entregado que no correspondía"
            Alta_PercepcionesSat2()
            strCve = "107"
            strDes = "Ajuste al subsidio causado"
            Alta_DeduccionesSat2()
            strCve = "071"
            strDes = "Ajuste en Subsidio para el empleo (efectivamente entregado al trabajador) "
            Alta_DeduccionesSat2()
            ' Each Grabar_Concepto call sets strTip, strPos, strDes and strCve. The Tip and Pos
            ' pairs are all distinct: "0" with "91" and "92", then "1" with "91" and "92", which
            ' join to "091", "092", "191" and "192". Each concept carries the Cve of a catalog
            ' entry, and for "007", "008", "107" and "071" that entry is added earlier in this
            ' block.
            strTip = "0"
            strPos = "91"
            strDes = "ISR Ajustado por subsidio"
            strCve = "007"
            ' All four of strTip, strPos, strDes and strCve are assigned before each
            ' Grabar_Concepto call. Their order of assignment does not matter, only that none is
            ' left over from the previous call.
            Grabar_Concepto()
            strTip = "0"
            strPos = "92"
            strDes = "Subsidio efectivamente entregado que no correspondía"
            strCve = "008"
            Grabar_Concepto()
            strTip = "1"
            strPos = "91"
            strDes = "Ajuste al subsidio causado"
            strCve = "107"
            Grabar_Concepto()
            strTip = "1"
            strPos = "92"
            strDes = "Ajuste en Subsidio para el empleo (efectivamente entregado al trabajador)"
            strCve = "071"
            Grabar_Concepto()
            Mid(strVector, 45, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        If Mid(strVector, 46, 1) = "0" Then
            ' NomFgr has no primary key and NomFgr_Cve allows NULL, so nothing stops two rows from
            ' sharing a Cve.
            strVersion = "CREATE TABLE NomFgr (NomFgr_Cve int, NomFgr_f1 image, NomFgr_f2 image, " _
                       & "NomFgr_f3 image, NomFgr_f4 image, NomFgr_f5 image, NomFgr_f6 image, " _
                       & "NomFgr_f7 image, NomFgr_f8 image, NomFgr_f9 image, NomFgr_f10 image)"
            Actualiza_BDNom()
            strVersion = "CREATE VIEW vwFgr AS SELECT " _
                       & "NomFgr_Cve AS aCve, " _
                       & "NomFgr_f1 AS af1, " _
                       & "NomFgr_f2 AS af2, " _
                       & "NomFgr_f3 AS af3, " _
                       & "NomFgr_f4 AS af4, " _
                       & "NomFgr_f5 AS af5, " _
                       & "NomFgr_f6 AS af6, " _
                       & "NomFgr_f7 AS af7, " _
                       & "NomFgr_f8 AS af8, " _
                       & "NomFgr_f9 AS af9, " _
                       & "NomFgr_f10 AS af10 FROM NomFgr"
            ' vwFgr maps the eleven NomFgr columns one to one, with no join and no filter.
            Actualiza_BDNom()
            Mid(strVector, 46, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDNom()
        End If
        Leer_TablaVersion()
        If Mid(strVector, 47, 1) = "0" Then
            ' Position "93" is new for both Tip "0" and Tip "1", giving "093" and "193".
            strTip = "0"
            strPos = "93"
            strDes = "Reintegro de ISR pagado en exceso"
            strCve = "001"
            Grabar_Concepto()
            strTip = "1"
            strPos = "93"
            strDes = "ISR por ajuste mensual"
            strCve = "002"
            Grabar_Concepto()
            strCve = "999"
            strDes = "Pagos distintos a los listados y que no deben considerarse como ingreso por sueldos, salarios o ingresos asimilados."
            ' Runs after both Grabar_Concepto calls. Unlike step 45, this block adds no entry
            ' through Alta_DeduccionesSat2.
            Alta_PercepcionesSat2()
            Mid(strVector, 47, 1) = "1"
            strVersion = "UPDATE NomVersion " _
                       & "SET NomVersion_Vector = " & PreparaStr(strVector)
            ' This is the last vector write in the routine. After it, control goes straight to
            ' Validar_Version.
            Actualiza_BDNom()
        End If
        ' Runs once after every step has been tested, including when none was pending.
        Validar_Version()
    End Sub

End Class
