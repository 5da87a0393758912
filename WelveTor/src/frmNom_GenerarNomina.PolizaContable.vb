' Records payroll loan and savings movements, reads folio and accounts-payable data, and builds an
' accounting voucher in the second grid. Registrar_Prestamo and Registrar_Ahorro take the combined
' key from strFol and split it into a two-character series and a folio. They build INSERT text
' that Actualiza_datos2 runs through strDatos, and Registrar_Ahorro first calls Leer_Cxp to decide
' whether an NomCxp row is also needed. Crear_PolizaContab walks the rows loaded by Carga_AplCon,
' resolves each account through Leer_CuentaContab and Leer_CtaContab, and appends lines with
' Registra_EnGrid2. All of these methods pass values through form-level fields, so the order in
' which they are called matters.
Imports System
Imports System.Data
Imports System.Text
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Drawing.Color

Partial Public Class frmNom_GenerarNomina
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Inserts one NomCdx movement for the current employee when the extracted amount decExtE is
   ''' positive. The INSERT has no column list, so the order of values must match the table's column
   ''' order.
   ''' </summary>
   Private Sub Registrar_Prestamo()

      ' strFol comes in holding the full key and is overwritten below with only its series, so
      ' after this method strFol holds two characters.
      strCveFol = strFol.Trim
      If strCveFol = "" Then
         Exit Sub
      End If

      ' For example, key "0100001234" splits into series "01" and folio "00001234". Mid returns
      ' fewer characters if the key is shorter.
      strFol = Mid(strCveFol, 1, 2)
      strFolio = Mid(strCveFol, 3, 8)
      decImp = decExtE

      ' The date is stored as an eight-digit yyyyMMdd string, the same form used by the other
      ' inserts here.
      strFechaG = Format(dtpFec.Value, "yyyyMMdd")
      strDes = lblDescNom.Text.Trim

      If decImp > 0 Then
         Try
            strCdx = "INSERT INTO NomCdx VALUES (" + PreparaStr(strCveFol) + "," + _
                                                PreparaStr(strFol) + "," + _
                                                PreparaStr(strFolio) + "," + _
                                                PreparaStr(strCveEmp) + "," + _
                                                PreparaStr("1") + "," + _
                                                PreparaStr(0) + "," + _
                                                PreparaStr(decImp) + "," + _
                                                PreparaStr(strFechaG) + "," + _
                                                PreparaStr(strDes) + "," + _
                                                PreparaStr(txtCve.Text.Trim) + ")"

            dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)
            strDatos = strCdx
            Actualiza_datos2()

         Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
         Finally
            ' The adapter is disposed whether or not the insert succeeded.
            dapCdx.Dispose()
         End Try

      End If

   End Sub

   ''' <summary>
   ''' Records a savings movement. It inserts a NomCxp row only when Leer_Cxp finds no row with this
   ''' key, and it always inserts a NomCd2 movement when the amount is positive.
   ''' </summary>
   Private Sub Registrar_Ahorro()

      strCveFol = strFol.Trim
      If strCveFol = "" Then
         Exit Sub
      End If

      strFol = Mid(strCveFol, 1, 2)
      strFolio = Mid(strCveFol, 3, 8)
      decImp = decExtE

      strFechaG = Format(dtpFec.Value, "yyyyMMdd")
      strDes = lblDescNom.Text.Trim

      ' Runs before the amount check and needs cnnBDNomCxp already open, because Leer_Cxp does not
      ' open it.
      Leer_Cxp()
      If decImp > 0 Then
         If bolExisteCxp = False Then 'No existe cxp, insetar en depositos
            Try
               ' This gives the same yyyyMMdd text as above; the time part is dropped before
               ' formatting.
               strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd")
               strDep = "INSERT INTO NomCxp VALUES (" + PreparaStr(strCveFol) + "," + _
                                                        PreparaStr(strFol) + "," + _
                                                        PreparaStr(strFolio) + "," + _
                                                        PreparaStr(strCveEmp) + "," + _
                                                        PreparaStr(decImp) + "," + _
                                                        PreparaStr(strFechaG) + "," + _
                                                        PreparaStr(modTca) + "," + _
                                                        PreparaStr("1") + "," + _
                                                        PreparaStr(strConE) + "," + _
                                                        PreparaStr(strDesCon) + ")"

               dapDep.InsertCommand = New SqlClient.SqlCommand(strDep, cnnBDNom)
               strDatos = strDep
               Actualiza_datos2()

            Catch ex As Exception
               MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
               dapDep.Dispose()
            End Try
         End If

         ' The NomCd2 insert has one more value than the NomCdx insert in Registrar_Prestamo: the
         ' concept strConE prefixed with "1".
         Try
            strCdx = "INSERT INTO NomCd2 VALUES (" + PreparaStr(strCveFol) + "," + _
                                                     PreparaStr(strFol) + "," + _
                                                     PreparaStr(strFolio) + "," + _
                                                     PreparaStr(strCveEmp) + "," + _
                                                     PreparaStr("1") + "," + _
                                                     PreparaStr(0) + "," + _
                                                     PreparaStr(decImp) + "," + _
                                                     PreparaStr(strFechaG) + "," + _
                                                     PreparaStr(strDes) + "," + _
                                                     PreparaStr(txtCve.Text.Trim) + "," + _
                                                     PreparaStr("1" + strConE) + ")"

            dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)
            strDatos = strCdx
            Actualiza_datos2()

         Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
         Finally
            dapCdx.Dispose()
         End Try
      End If

   End Sub

   ''' <summary>
   ''' Reads the NomFol row with key "0001" on its own connection and sets intFolio to the stored
   ''' counter plus one. If there is no row, intFolio stays 0 and bolExisteFol stays False.
   ''' </summary>
   Private Sub Leer_Folio()

      intFolio = 0
      
      Try
         bolExisteCon = False
         bolExisteFol = False
         cnnBDNomFol.ConnectionString = modstrcnnBDNom
         cnnBDNomFol.Open()
         strFol = "SELECT * FROM NomFol WHERE NomFol_Cve = " + PreparaStr("0001")
         cmdFol = New SqlCommand(strFol, cnnBDNomFol)
         dapFol.SelectCommand = New SqlClient.SqlCommand(strFol, cnnBDNomFol)
         darFol = cmdFol.ExecuteReader

         If darFol.HasRows Then
            If darFol.Read Then
               Try
                  ' If the column at intCveFol cannot be read as an integer, the folio falls back
                  ' to 1 but still counts as existing.
                  intFolio = darFol.GetInt32(intCveFol) + 1
               Catch ex As Exception
                  intFolio = 1
               End Try
               bolExisteFol = True
            End If
         End If

      Catch ex As Exception
         MessageBox.Show(ex.Message)
      Finally
         cmdFol.Dispose()
         dapFol.Dispose()
         ' The reader is closed only if ExecuteReader got as far as creating it.
         If Not darFol Is Nothing Then darFol.Close()
         cnnBDNomFol.Close()
         cnnBDNomFol.Dispose()
      End Try

   End Sub

   ''' <summary>
   ''' Checks whether NomCxp already holds a row whose key equals strCveFol and sets bolExisteCxp.
   ''' It uses cnnBDNomCxp as given and never opens or closes it.
   ''' </summary>
   Private Sub Leer_Cxp()

      strCveCxp = strCveFol
      bolExisteCxp = False

      Try
         strCxp = "SELECT * FROM NomCxp WHERE NomCxp_Cve = " + PreparaStr(strCveCxp)
         cmdCxp = New SqlCommand(strCxp, cnnBDNomCxp)
         ' The second assignment replaces the first command, so only one command is executed.
         cmdCxp = New SqlCommand(strCxp, cnnBDNomCxp)
         dapCxp.SelectCommand = New SqlClient.SqlCommand(strCxp, cnnBDNomCxp)
         darCxp = cmdCxp.ExecuteReader

         If darCxp.HasRows Then
            If darCxp.Read Then
               bolExisteCxp = True
            End If
         End If

      Catch ex As Exception
         MessageBox.Show(ex.Message)
      Finally
         cmdCxp.Dispose()
         dapCxp.Dispose()
         darCxp.Close()
      End Try

   End Sub

   ''' <summary>
   ''' Looks up NomCxp by employee and concept instead of by key. When a row is found, its key is
   ''' copied into strCveFol with the series forced to strFolioCon.
   ''' </summary>
   Private Sub Leer_Cxp2()

      bolExisteCxp = False
      Try
         strCxp = "SELECT * FROM NomCxp WHERE NomCxp_Emp = " + PreparaStr(strCveEmp) + _
                                     " AND NomCxp_Pos = " + PreparaStr(strConE)

         cmdCxp = New SqlCommand(strCxp, cnnBDNomCxp)
         dapCxp.SelectCommand = New SqlClient.SqlCommand(strCxp, cnnBDNomCxp)
         darCxp = cmdCxp.ExecuteReader

         If darCxp.HasRows Then
            If darCxp.Read Then
               Try
                  strCveFol = darCxp.GetString(0)
                  ' For example, stored key "0300000045" with strFolioCon "05" becomes
                  ' "0500000045", keeping the eight folio characters.
                  If Mid(strCveFol, 1, 2) <> strFolioCon Then
                     strCveFol = strFolioCon + Mid(strCveFol, 3, 8)
                  End If
                  ' If reading column 0 fails, the empty Catch leaves bolExisteCxp False and
                  ' strCveFol unchanged by that read.
                  bolExisteCxp = True
               Catch ex As Exception

               End Try
            End If
         End If

      Catch ex As Exception
         MessageBox.Show(ex.Message)
      Finally
         cmdCxp.Dispose()
         dapCxp.Dispose()
         darCxp.Close()
      End Try

   End Sub

   ''' <summary>
   ''' Loads every vwNom row for the employee and folio, ordered by aTip then aPos, into datCxp and
   ''' the view davCxp. It does not set bolExisteCxp to True.
   ''' </summary>
   Private Sub Leer_FolEnPrenomina()

      strCveCxp = strCveFol

      Try
         bolExisteCxp = False
         strCxp = "SELECT * FROM vwNom WHERE aEmp = " + PreparaStr(strCveEmp) + _
                                    " AND aFol = " + PreparaStr(strFolio) + _
                                    " ORDER BY aTip, aPos"
         dapCxp.SelectCommand = New SqlClient.SqlCommand(strCxp, cnnBDNomCxp)

         dasCxp = New DataSet
         dapCxp.Fill(dasCxp, "tabCxp")
         datCxp = dasCxp.Tables("tabCxp")
         If Not dasCxp Is Nothing Then
            davCxp = New DataView
            davCxp = dasCxp.Tables("tabCxp").DefaultView
         End If

      Catch ex As Exception
         MessageBox.Show(ex.Message)
      Finally
         cmdCxp.Dispose()
         dapCxp.Dispose()
         darCxp.Close()
      End Try

   End Sub

   ''' <summary>
   ''' Maps the two-character series in strFol to the stored procedure call that Genera_folio
   ''' executes. A series outside "01" to "25" leaves strIncFolio with whatever value it held
   ''' before.
   ''' </summary>
   Private Sub Seleccionar_Folio()

      Select Case strFol.Trim
         Case "01"
            strIncFolio = "EXEC dbo.sp_Folio01 "
         Case "02"
            strIncFolio = "EXEC dbo.sp_Folio02 "
         Case "03"
            strIncFolio = "EXEC dbo.sp_Folio03 "
         Case "04"
            strIncFolio = "EXEC dbo.sp_Folio04 "
         Case "05"
            strIncFolio = "EXEC dbo.sp_Folio05 "
         Case "06"
            strIncFolio = "EXEC dbo.sp_Folio06 "
         Case "07"
            strIncFolio = "EXEC dbo.sp_Folio07 "
         Case "08"
            strIncFolio = "EXEC dbo.sp_Folio08 "
         Case "09"
            strIncFolio = "EXEC dbo.sp_Folio09 "
         Case "10"
            strIncFolio = "EXEC dbo.sp_Folio10 "
         Case "11"
            strIncFolio = "EXEC dbo.sp_Folio11 "
         Case "12"
            strIncFolio = "EXEC dbo.sp_Folio12 "
         Case "13"
            strIncFolio = "EXEC dbo.sp_Folio13 "
         Case "14"
            strIncFolio = "EXEC dbo.sp_Folio14 "
         Case "15"
            strIncFolio = "EXEC dbo.sp_Folio15 "
         Case "16"
            strIncFolio = "EXEC dbo.sp_Folio16 "
         Case "17"
            strIncFolio = "EXEC dbo.sp_Folio17 "
         Case "18"
            strIncFolio = "EXEC dbo.sp_Folio18 "
         Case "19"
            strIncFolio = "EXEC dbo.sp_Folio19 "
         Case "20"
            strIncFolio = "EXEC dbo.sp_Folio20 "
         Case "21"
            strIncFolio = "EXEC dbo.sp_Folio21 "
         Case "22"
            strIncFolio = "EXEC dbo.sp_Folio22 "
         Case "23"
            strIncFolio = "EXEC dbo.sp_Folio23 "
         Case "24"
            strIncFolio = "EXEC dbo.sp_Folio24 "
         Case "25"
            strIncFolio = "EXEC dbo.sp_Folio25 "
      End Select

   End Sub

   ''' <summary>
   ''' Runs strIncFolio on a fresh connection and stores the scalar result in intFolio.
   ''' Seleccionar_Folio must run first.
   ''' </summary>
   Private Sub Genera_folio()

      Try
         cnnBDNomFolio.ConnectionString = modstrcnnBDNom
         cnnBDNomFolio.Open()
         cmdFolio = New SqlCommand(strIncFolio, cnnBDNomFolio)
         ' The object returned by ExecuteScalar is converted to an integer implicitly; a
         ' conversion failure is reported by the Catch below.
         intFolio = cmdFolio.ExecuteScalar

      Catch ex As Exception
         MessageBox.Show(ex.Message)
      Finally
         cmdFolio.Dispose()
         cnnBDNomFolio.Close()
         cnnBDNomFolio.Dispose()
      End Try

   End Sub

   ''' <summary>
   ''' Builds the voucher lines: one line per applied concept, an extra debit for the employment
   ''' subsidy, and a closing bank credit for any excess of debits. It stops early, showing the
   ''' grid, when an account is missing.
   ''' </summary>
   Private Sub Crear_PolizaContab()

      Carga_FormatoGrid2()
      Carga_AplCon()

      cnnBDCta.ConnectionString = modstrcnnBDNom
      ' cnnBDCta stays open for the whole loop because Leer_CuentaContab runs its queries on it
      ' without opening it.
      cnnBDCta.Open()
      For intI = 0 To davApc.Count - 1 Step 1
         Try

            dr1 = dasApc.Tables("tabApc").Rows(intI)
            strCla = dr1("aCla")
            strDep = dr1("aDep")
            strTip = dr1("aTip")
            strPos = dr1("aPos")
            decTot = dr1("aTot")

            ' For a deduction whose concept equals modCveIspt, the aSub amount is added first as a
            ' debit to the subsidy account. That line comes before the concept's own line.
            If strTip = "1" Then ' si es deduccion consultar si es subsidio
               If modCveIspt = strPos Then
                  decSub = dr1("aSub")
               Else
                  decSub = 0
               End If
               If decSub > 0 Then
                  If Len(modCtaSub) = 0 Then
                     MessageBox.Show("Debe asignar la cuenta contable de Subsidio para el Empleo", "No autorizado...", MessageBoxButtons.OK, _
                     MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                     ' Any missing account ends the whole routine, after it resets the filters,
                     ' redisplays the grid and closes the connection.
                     Inicializar_filtros()
                     Exhibe_grid()
                     cnnBDCta.Close()
                     cnnBDCta.Dispose()
                     Exit Sub
                  Else
                     strCta = modCtaSub.Trim
                     strNom = modNomCtaSub.Trim
                     strCon = strCon.Trim
                     decDebe = decSub
                     decHaber = 0
                     strRef = ""

                     Registra_EnGrid2()
                  End If
               End If
            End If

            Leer_CuentaContab()
            If bolExisteCta = True Then
               ' The resolved account and name are also written back into the source row of
               ' tabApc.
               dr1("aCta") = strCtaContab.Trim
               dr1("aNom") = strDCtaContab.Trim
               strCta = strCtaContab.Trim
               strNom = strDCtaContab.Trim
               strCon = strCon.Trim
               ' Type "0" is posted as a debit and type "1" as a credit, each for the row's aTot.
               Select Case strTip
                  Case "0"
                     decDebe = decTot
                     decHaber = 0
                  Case "1"
                     decDebe = 0
                     decHaber = decTot
               End Select
               strRef = ""

               Registra_EnGrid2()
            Else
               MessageBox.Show("Debe asignar la cuenta contable: " + vbCr + _
                               "   " + strCla + "  Clasificación" + vbCr + _
                               "   " + strDep + "  Departamento" + vbCr + _
                               "   " + strTip + strPos + "  Concepto", _
                               "No autorizado...", MessageBoxButtons.OK, _
                               MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
               Inicializar_filtros()
               Exhibe_grid()
               cnnBDCta.Close()
               cnnBDCta.Dispose()
               Exit Sub
            End If

         Catch ex As Exception
            ' An error on one row is shown and the loop continues with the next row.
            MessageBox.Show(ex.Message)
         End Try
      Next
      ' Totals are needed here because the balancing step reads them back from the labels.
      Calcula_total2()

      ' The labels hold text formatted as "#,##0.00" and are converted implicitly. For example,
      ' "1,500.00" minus "1,200.00" gives 300, which becomes a bank credit of 300. A zero or
      ' negative difference adds no line.
      decDif = lblDebe.Text - lblHaber.Text
      If decDif > 0 Then
         If Len(strCtaBanBanco) = 0 Then
            MessageBox.Show("Debe asignar la cuenta contable de la cuenta bancaria ", "No autorizado...", MessageBoxButtons.OK, _
            MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Inicializar_filtros()
            Exhibe_grid()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
            Exit Sub
         Else
            strCta = strCtaBanBanco.Trim
            strNom = strDesCtaBan.Trim
            strCon = strCon.Trim
            decDebe = 0
            decHaber = decDif
            strRef = ""
            Registra_EnGrid2()
         End If
      End If
      cnnBDCta.Close()
      cnnBDCta.Dispose()
      ' Recomputes the totals so the labels include the bank line.
      Calcula_total2()

   End Sub

   ''' <summary>
   ''' Sums aDeb and aHab over davCdx2 by moving the grid's current row and reading the view at that
   ''' index. It then shows the count and totals and leaves the last row selected.
   ''' </summary>
   Private Sub Calcula_total2()

      decDebe = 0
      decHaber = 0

      intReg = davCdx2.Count
      grdCdx2.CurrentRowIndex = 0
      For intI = 1 To intReg Step 1
         decDebe += davCdx2(grdCdx2.CurrentRowIndex)("aDeb")
         decHaber += davCdx2(grdCdx2.CurrentRowIndex)("aHab")
         ' Moving the current row to intI after reading row intI-1 keeps the read index one step
         ' behind the counter.
         grdCdx2.CurrentRowIndex = intI
      Next

      lblReg2.Text = davCdx2.Count.ToString
      lblDebe.Text = Format(decDebe, "#,##0.00")
      lblHaber.Text = Format(decHaber, "#,##0.00")

      grdCdx2.CurrentRowIndex = intReg - 1

   End Sub

   ''' <summary>
   ''' Appends a voucher line from the shared fields strCta, strNom, strCon, decDebe and decHaber.
   ''' Callers must set these fields before each call.
   ''' </summary>
   Private Sub Registra_EnGrid2()

      strRef = ""
      ' The flag is set to True right before the test, so each call adds a new row through AddNew.
      bolNuevoCdx = True
      If bolNuevoCdx = True Then
         Try
            Dim drwFila As DataRowView = davCdx2.AddNew()
            drwFila.BeginEdit()
            drwFila("aCta") = strCta.Trim
            drwFila("aNom") = strNom.Trim
            drwFila("aDes") = strCon.Trim
            drwFila("aDeb") = decDebe
            drwFila("aHab") = decHaber
            drwFila("aRef") = strRef.Trim
            drwFila.EndEdit()

         Catch ex As Exception
            MessageBox.Show(ex.Message)
         End Try
      Else
         Try
            davCdx2(grdCdx2.CurrentRowIndex)("aCta") = strCta.Trim
            davCdx2(grdCdx2.CurrentRowIndex)("aNom") = strNom.Trim
            davCdx2(grdCdx2.CurrentRowIndex)("aDes") = strCon.Trim
            davCdx2(grdCdx2.CurrentRowIndex)("aDeb") = decDebe
            davCdx2(grdCdx2.CurrentRowIndex)("aHab") = decHaber
            davCdx2(grdCdx2.CurrentRowIndex)("aRef") = strRef.Trim

         Catch ex As Exception
            MessageBox.Show(ex.Message)
         End Try
      End If

      bolNuevoCdx = True

   End Sub

   ''' <summary>
   ''' Finds the NomTac mapping for the current strCla, strDep, strTip and strPos on the already
   ''' open cnnBDCta. It takes the account key from column 5 and the description from the chart of
   ''' accounts.
   ''' </summary>
   Private Sub Leer_CuentaContab()

      bolExisteCta = False
      strCtaContab = ""
      strDCtaContab = ""
      Try
         ' strCta is reused for the query text here, so callers set strCta to the account only
         ' after this returns.
         strCta = "SELECT * FROM NomTac WHERE NomTac_Cla = " + PreparaStr(strCla) + _
                                       " AND NomTac_Dep = " + PreparaStr(strDep) + _
                                       " AND NomTac_Tip = " + PreparaStr(strTip) + _
                                       " AND NomTac_Pos = " + PreparaStr(strPos)

         cmdCta = New SqlCommand(strCta, cnnBDCta)
         dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
         darCta = cmdCta.ExecuteReader

         If darCta.HasRows Then
            If darCta.Read Then
               Try
                  strCtaContab = darCta.GetString(5).Trim
                  Leer_CtaContab()
               Catch ex As Exception
                  strCtaContab = ""
                  strDCtaContab = ""
               End Try
               ' A matching row marks the account as found even if reading column 5 failed and the
               ' key was left empty.
               bolExisteCta = True
            End If
         End If

      Catch ex As Exception
         MessageBox.Show(ex.Message)
      Finally
         cmdCta.Dispose()
         dapCta.Dispose()
         darCta.Close()
      End Try

   End Sub

   ''' <summary>
   ''' Reads the description in column 1 of the CntCat row whose key is strCtaContab, on a separate
   ''' connection to the accounting database. Errors are swallowed, which leaves the description
   ''' empty.
   ''' </summary>
   Private Sub Leer_CtaContab()

      strDCtaContab = ""
      Try
         bolExisteCnt = False
         cnnBDCnt.ConnectionString = modstrcnnBDCnt
         cnnBDCnt.Open()
         strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " + PreparaStr(strCtaContab)

         cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
         dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
         darCuenta = cmdCuenta.ExecuteReader

         If darCuenta.HasRows Then
            If darCuenta.Read Then
               strDCtaContab = darCuenta.GetString(1).Trim
               bolExisteCnt = True
            End If
         End If

      Catch ex As Exception

      Finally
         cmdCuenta.Dispose()
         dapCuenta.Dispose()
         ' The reader is closed here without a null check, so this step needs ExecuteReader to
         ' have returned a reader.
         darCuenta.Close()
         cnnBDCnt.Close()
         cnnBDCnt.Dispose()
      End Try
   End Sub


End Class
