' Loads one bimester's variable-income payroll lines per employee and recalculates positions 26
' and 28 as the amount above an exempt limit. Leer_IngVar runs first and fills dasIngVar and
' davIngVar for the bimester picked in cmbBim. Carga_Nombres then walks those rows, writes each
' composed name into aNomc and, for positions 26 and 28, replaces aExt with the result of
' Calcular_IngresoVariable2. That method depends on strClave, strPos and strBim set by
' Carga_Nombres, with strBim by then rewritten as a SQL condition, and on cnnBDNom being open. It
' returns its total through decIngTem.
Imports System.data.SqlClient
Imports System.Math

Partial Public Class frmNom_ConsultarIngresosYdeducciones
    Inherits System.Windows.Forms.Form

#Region "Variables Generales"
    'Para Ingresos Variables
    'Para la Carga de Nombres

#End Region

#Region "Metodos"
    ''' <summary>
    ''' Must run before Carga_Nombres, which reads the rows and view this method fills.
    ''' </summary>
    Private Sub Leer_IngVar()
        '======================================================================
        ' Agregar Nombres a Archivo Variables
        '======================================================================
        Try
            '---Leer Ingresos Variables
            dasIngVar.Clear()
            cnnBDNomIngVar.ConnectionString = modstrcnnBDNom
            cnnBDNomIngVar.Open()
            ' The combo index is zero-based, so the first entry becomes bimester 1. The next line
            ' pads it to two digits, so index 4 gives "5" and then "05".
            strBim = cmbBim.SelectedIndex + 1
            strBim = StrDup(2 - Len(strBim.Trim), "0") + strBim.Trim

            ' Adds up NomNom_Ext for each employee, position and status combination. HAVING keeps
            ' only type "0", concepts flagged as income ("1"), the chosen bimester and status "1".
            ' aNomc is only a "-" placeholder that Carga_Nombres overwrites.
            strIngVar = "SELECT NomNom.NomNom_Emp AS aEmp, NomEmp.NomEmp_Nom AS aNom, NomEmp.NomEmp_ApePat AS aPat, " _
                & "NomEmp.NomEmp_ApeMat AS aMat, '-' AS aNomc, NomNom.NomNom_Cla AS aCla, NomNom.NomNom_Dep AS aDep, " _
                & "NomNom.NomNom_Pue AS aPue, NomNom.NomNom_Tip AS aTip, NomNom.NomNom_Pos AS aPos, " _
                & "NomNom.NomNom_Ncon AS aNcon, SUM(NomNom.NomNom_Ext) AS aExt, NomNom.NomNom_Bim AS aBim, " _
                & "NomCon.NomCon_Ing AS aIngVar, NomEmp.NomEmp_StaBaj AS aStaBaj, NomNom.NomNom_Sta AS aSta " _
                & "FROM   NomNom INNER JOIN NomEmp ON NomNom.NomNom_Emp = NomEmp.NomEmp_Cve INNER JOIN NomCon " _
                & "ON NomNom.NomNom_Pos = NomCon.NomCon_Pos GROUP BY NomNom.NomNom_Emp, NomEmp.NomEmp_Nom, " _
                & "NomEmp.NomEmp_ApePat, NomEmp.NomEmp_ApeMat, NomNom.NomNom_Cla, NomNom.NomNom_Dep, " _
                & "NomNom.NomNom_Pue, NomNom.NomNom_Tip, NomNom.NomNom_Pos, NomNom.NomNom_Ncon, " _
                & "NomNom.NomNom_Bim, NomCon.NomCon_Ing, NomEmp.NomEmp_StaBaj, NomNom.NomNom_Sta " _
                & "HAVING NomNom.NomNom_Tip = " & PreparaStr("0") & " AND NomCon.NomCon_Ing = " & PreparaStr("1") & " " _
                & "AND NomNom.NomNom_Bim = " & PreparaStr(strBim) & " AND NomNom.NomNom_Sta = " & PreparaStr("1") _
                & "ORDER BY aEmp"

            dapIngVar.SelectCommand = New SqlCommand(strIngVar, cnnBDNomIngVar)
            dasIngVar = New DataSet
            dapIngVar.Fill(dasIngVar, "tabIngVar")
            datIngVar = dasIngVar.Tables("tabIngVar")
            ' davIngVar is set only when the fill leaves a dataset, and Carga_Nombres takes its
            ' row count from this view.
            If Not dasIngVar Is Nothing Then
                davIngVar = New DataView
                davIngVar = dasIngVar.Tables("tabIngVar").DefaultView
            End If
        Catch ex As Exception
            ' Any failure in opening, querying or filling is shown to the user and goes no
            ' further, so the caller keeps running.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' These run whether or not the query succeeded, so the connection never stays open
            ' after this method.
            dapIngVar.Dispose()
            dasIngVar.Dispose()
            cnnBDNomIngVar.Close()
            cnnBDNomIngVar.Dispose()
        End Try
    End Sub

    Private Sub Carga_Nombres()
        '====================================================
        ' Para el Catálogo de Ingresos y Deducciones
        '====================================================
        '-Abrir Conexiones
        cnnBDNomNom.ConnectionString = modstrcnnBDNom
        ' All four connections use the same connection string. Later calls depend on them staying
        ' open until the loop ends, cnnBDNom above all, which Calcular_IngresoVariable2 uses.
        cnnBDNomNom.Open()

        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()

        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()

        cnnBDNomPue.ConnectionString = modstrcnnBDNom
        cnnBDNomPue.Open()

        ' intMax is set to the row count before the progress bar is set up, so the bar can take
        ' one step per row.
        intMax = davIngVar.Count
        Parametros_ProgressBar()
        For intI = 0 To davIngVar.Count - 1
            PBar1.PerformStep()
            Try
                dr1 = dasIngVar.Tables("tabIngVar").Rows(intI)
                Try
                    ' A null or missing column throws on Trim. Each field read like this one falls
                    ' back to an empty string, so one bad value does not lose the row.
                    strNomEmp = dr1("aNom").trim
                Catch ex As Exception
                    strNomEmp = ""
                End Try
                Try
                    strPat = dr1("aPat").trim
                Catch ex As Exception
                    strPat = ""
                End Try
                Try
                    strMat = dr1("aMat").trim
                Catch ex As Exception
                    strMat = ""
                End Try
                Try
                    ' The first character of modVecNom sets the order. With "1" and parts Ana,
                    ' Ruiz, Paz, the result is "Ruiz Paz Ana", and otherwise "Ana Ruiz Paz".
                    If Mid(modVecNom, 1, 1) = "1" Then
                        strNomCom = strPat & " " & strMat & " " & strNomEmp
                    Else
                        strNomCom = strNomEmp & " " & strPat & " " & strMat
                    End If
                Catch ex As Exception
                    strNomCom = ""
                End Try
                dr1("aNomc") = strNomCom
                Try
                    strClave = dr1("aEmp")
                Catch ex As Exception
                    strClave = ""
                End Try
                ' Runs for every row once strClave holds the current employee key, before any
                ' recalculation below.
                Calcular_VariablesBase()
                Try
                    strPos = dr1("aPos")
                Catch ex As Exception
                    strPos = ""
                End Try
                Try
                    strBim = dr1("aBim")
                Catch ex As Exception
                    strBim = ""
                End Try
                ' From here on strBim holds a SQL fragment such as (NomNom_Bim = '03'), not the
                ' bare code. Calcular_IngresoVariable2 splices it into its WHERE clauses.
                strBim = "(NomNom_Bim = " & PreparaStr(strBim) & ")"
                ' Rows of any other position keep the grouped sum from Leer_IngVar.
                Select Case strPos
                    Case "26" 'Puntualidad
                        Calcular_IngresoVariable2()
                        dr1("aExt") = decIngTem
                    ' Position 28 takes the same path as 26. The two differ only inside
                    ' Calcular_IngresoVariable2.
                    Case "28"
                        Calcular_IngresoVariable2()
                        dr1("aExt") = decIngTem
                End Select
            Catch ex As Exception
            End Try
        Next
        '-Cerrar Conexión nomemp
        cnnBDNom.Close()
        cnnBDNom.Dispose()
        '-Cerrar Conexión 
        cnnBDNomNom.Close()
        cnnBDNomNom.Dispose()
        '-Cerrar Conexión 
        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()
        '-Cerrar Conexión 
        cnnBDNomPue.Close()
        cnnBDNomPue.Dispose()
        ' The bar is hidden only after every row has been processed and the connections are
        ' closed.
        PBar1.Visible = False
    End Sub


    ''' <summary>
    ''' Runs once for each distinct payroll folio of the employee, position and bimester. It keeps
    ''' only the part of each folio's amount above its exempt limit and adds these parts up.
    ''' </summary>
    Private Sub Calcular_IngresoVariable2()
        '====================================================================
        ' Bono de Puntualidad ó Despensa
        '====================================================================
        '-Buscar Nominas
        strNomNom = "SELECT NomNom_FolNom AS aFolNom FROM NomNom " _
                        & "WHERE NomNom_Emp = " & PreparaStr(strClave) & " " _
                        & "AND NomNom_Tip = " & PreparaStr("0") & " " _
                        & "AND NomNom_Pos = " & PreparaStr(strPos) & " " _
                        & "AND NomNom_Sta = " & PreparaStr("1") & " " _
                        & "AND " & strBim & " GROUP BY NomNom_FolNom"
        ' The loop below counts davNomNom and reads dasNomNom's tabNomNom, so Cargar_Nominas has
        ' to fill those from strNomNom.
        Cargar_Nominas()
        ' Reset for each call, so totals from one employee or position never carry over to the
        ' next.
        decIngPunDes = 0
        For intN = 0 To davNomNom.Count - 1
            Try
                dr4 = dasNomNom.Tables("tabNomNom").Rows(intN)
            Catch ex As Exception
            End Try
            '-Extraer el folio
            Try
                strFolNom = dr4("aFolNom")
            Catch ex As Exception
                strFolNom = ""
            End Try
            '-Extraer Ingreso
            strSum = "SELECT SUM(NomNom_Ext) FROM NomNom " _
                        & "WHERE NomNom_Emp = " & PreparaStr(strClave) & " " _
                        & "AND NomNom_Tip = " & PreparaStr("0") & " " _
                        & "AND NomNom_Pos = " & PreparaStr(strPos) & " " _
                        & "AND NomNom_Sta = " & PreparaStr("1") & " " _
                        & "AND " & strBim & " AND NomNom_FolNom = " & PreparaStr(strFolNom)
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            Try
                ' A failed query or a null sum sets the folio's paid amount to 0.
                decIngTemNom = cmdSum.ExecuteScalar
            Catch ex As Exception
                decIngTemNom = 0
            End Try
            '-Extraer la cantidad del puntualidad  ( y el sueldo diario integrado por si se cambio entre nominas)
            strSum = "SELECT NomNom_SalInt FROM NomNom " _
                        & "WHERE NomNom_Emp = " & PreparaStr(strClave) & " " _
                        & "AND NomNom_Tip = " & PreparaStr("0") & " " _
                        & "AND NomNom_Pos = " & PreparaStr(strPos) & " " _
                        & "AND NomNom_Sta = " & PreparaStr("1") & " " _
                        & "AND " & strBim & " AND NomNom_FolNom = " & PreparaStr(strFolNom)
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            Try
                decSueIntCdx = cmdSum.ExecuteScalar
            Catch ex As Exception
                decSueIntCdx = 0
            End Try
            ' A zero or missing integrated salary on the folio falls back to decSueInt.
            If decSueIntCdx = 0 Then decSueIntCdx = decSueInt
            '-Extraer el salario minimo 
            strSum = "SELECT NomNom_SalMinDF FROM NomNom " _
                        & "WHERE NomNom_Emp = " & PreparaStr(strClave) & " " _
                        & "AND NomNom_Tip = " & PreparaStr("0") & " " _
                        & "AND NomNom_Pos = " & PreparaStr(strPos) & " " _
                        & "AND NomNom_Sta = " & PreparaStr("1") & " " _
                        & "AND " & strBim & " AND NomNom_FolNom = " & PreparaStr(strFolNom)
            cmdSum = New SqlCommand(strSum, cnnBDNom)
            Try
                decSalMinDFCdx = cmdSum.ExecuteScalar
            Catch ex As Exception
                decSalMinDFCdx = 0
            End Try
            ' Likewise, a zero minimum wage falls back to mdecSalMin.
            If decSalMinDFCdx = 0 Then decSalMinDFCdx = mdecSalMin

            Select Case strPos
                Case "26" 'Puntualidad Bono
                    '-Calcular Dias de Puntualidad
                    Calcular_decDiasPunt()
                    ' The exempt limit is a percentage of the integrated salary times punctuality
                    ' days. With 10, 500 and 15 it is 0.10 × 500 × 15 = 750, so a payment of 1000
                    ' leaves 250 and a payment of 700 leaves 0.
                    decIngTem2 = (mPorPuntImss / 100) * decSueIntCdx * DecDiasPunt 'a pagar del imss
                    If decIngTemNom <= decIngTem2 Then ' si imss es mayor o = entonces cero
                        decIngTem2 = 0
                    Else
                        decIngTem2 = decIngTemNom - decIngTem2 'extraer del infonavit
                    End If
                Case "28" 'Despensa
                    '-Calcular Dias de Despensa
                    Calcular_DiasDespensa()
                    ' Here the limit is a percentage of the folio's minimum wage times pantry
                    ' days. With 40, 100 and 15 it is 600.
                    decIngTem2 = (mPorDespImss / 100) * decSalMinDFCdx * decDiasDesp ' a pagar imss
                    '-Descontar Imss de ingreso
                    If decIngTemNom <= decIngTem2 Then ' si imss es mayor o = entonces cero
                        decIngTem2 = 0
                    Else
                        decIngTem2 = decIngTemNom - decIngTem2 'extraer del infonavit
                    End If
            End Select
            ' Adds up the remainders of all folios. decIngTem then carries the total back to
            ' Carga_Nombres, which writes it into aExt.
            decIngPunDes += decIngTem2
        Next
        decIngTem = decIngPunDes
    End Sub
#End Region

End Class
