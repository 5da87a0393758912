' Builds a payroll listing that pairs income concept totals with deduction concept totals side by
' side. It also counts employee hires, terminations and changes within a date range, loads
' employee photos into a dataset, and runs single update statements. Cargar_Nomina2 drives the
' main path: it prepares the target view and fills both total lists with sp_AcumTot2. It then
' swaps in each concept's description, walks the longer list and appends one grid row per index.
' Methods share state through form-level fields (dr1, strFec1/strFec2, strCveTip/strCvePos,
' dataset/view pairs), so each helper depends on those fields being set before it is called.
Imports System.IO
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmNom_ConsultarAbm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whatever SQL text strDatos holds as a non-query on a freshly configured cnnBDNom.
    ''' Failures are reported with Err.Number and Err.Description and are not rethrown. The command
    ''' and connection are released in Finally whether or not the statement succeeded.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number() & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Walks davEmp.Count rows but reads each one by index from dasEmp's tabEmp table, so this
    ''' relies on the view and the table listing rows in the same order. Each row's aImg file name
    ''' is handed to Cargar_Imagen through strNomImg and dr1. Errors on one row are swallowed so the
    ''' loop continues.
    ''' </summary>
    Private Sub Cargar_Imagenes()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        For intI = 0 To davEmp.Count - 1
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                strNomImg = dr1("aImg")
                Cargar_Imagen()
            Catch ex As System.Exception
            End Try
        Next
        cnnBDNom.Close()
        cnnBDNom.Dispose()

    End Sub
    ''' <summary>
    ''' Writes the bytes of the employee's image file into the aJpg column of whichever row dr1
    ''' currently points to. If the file is not under modPathEmpleados, a fixed placeholder image is
    ''' read instead. Any failure leaves aJpg as it was.
    ''' </summary>
    Private Sub Cargar_Imagen()
        Try
            If File.Exists(modPathEmpleados & strNomImg) Then
                '--fotitografia del empleado
                fs = New FileStream(modPathEmpleados & strNomImg, FileMode.Open, FileAccess.Read)
            Else
                fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open, FileAccess.Read)
            End If
            br = New BinaryReader(fs)
            ' This array is replaced on the next statement by the one ReadBytes returns, whose
            ' length equals the bytes actually read.
            Dim imgImagen(fs.Length) As Byte

            ' Convert.ToInt32 throws for files over Int32.MaxValue bytes; the Catch then leaves
            ' the row without an image.
            imgImagen = br.ReadBytes(Convert.ToInt32(fs.Length))
            dr1("aJpg") = imgImagen
        Catch ex As Exception
        Finally
            br.Close()
            fs.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Resets the text filters and their error marks, then pins both date pickers to the year in
    ''' modAno. It also stores the chosen range as text for the stored-procedure calls.
    ''' </summary>
    Private Sub Inicializar_filtros()
        bolExisteFolNom = False
        txtNombre.Text = ""
        txtCla.Text = ""
        txtDep.Text = ""
        txtPue.Text = ""
        txtGpo.Text = ""
        ErrorProv.SetError(txtCla, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtGpo, "")
        Verificar_Folio()

        ' MinDate is set only on the start picker and MaxDate only on the end picker, so both
        ' remain inside modAno.
        dtpFechaIni.MinDate = New Date(modAno, 1, 1)
        dtpFechaFin.MaxDate = New Date(modAno, 12, 31)

        dtpFechaIni.Value = DateSerial(modAno, 1, 1)
        ' If modAno is a past year, the range ends on the last day of that year. For the current
        ' year it ends today, so no future days are queried.
        If modAno <> Date.Today.Year.ToString Then
            dtpFechaFin.Value = DateSerial(modAno, 12, 31)
        Else
            '-- Si el año seleccionado es el actual
            dtpFechaFin.Value = Date.Today.Date
        End If

        ' strFec1 and strFec2 are captured once here in yyyyMMdd form and feed every sp_AcumTot2
        ' and sp_TotCon call. Calcular_Abm instead reads the pickers directly at the moment it
        ' runs.
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        cmbSta.SelectedIndex = 3
    End Sub

    ''' <summary>
    ''' Returns SQL literal text rather than a value. A blank or whitespace-only input becomes the
    ''' bare word NULL. Anything else has its single quotes doubled and is trimmed and wrapped in
    ''' quotes, e.g. "ab'c " becomes 'ab''c'. Numbers passed in are converted implicitly, so
    ''' PreparaStr(0) yields '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            '-- Se agraga una comilla sencilla para que los datos string
            '-- a enviar al procedimiento almacenado puedan contener 
            '-- comillas sencillas.
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' The three report checkboxes act as a mutually exclusive group. Checking one clears the other
    ''' two, but unchecking does nothing, so all three may end up off. Clearing a box raises its own
    ''' CheckedChanged, but that handler's If is false, so nothing cascades.
    ''' </summary>
    Private Sub chkRepCom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRepCom.CheckedChanged
        If chkRepCom.Checked = True Then
            chkRepImg.Checked = False
            chkRepCla.Checked = False
        End If
    End Sub

    Private Sub chkRepImg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRepImg.CheckedChanged
        If chkRepImg.Checked = True Then
            chkRepCom.Checked = False
            chkRepCla.Checked = False
        End If
    End Sub

    Private Sub chkRepCla_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRepCla.CheckedChanged
        If chkRepCla.Checked = True Then
            chkRepImg.Checked = False
            chkRepCom.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' intMax must already hold the number of steps; each PerformStep then advances the bar by one.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        '-- Specify the minimum value of the progress bar
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        '-- Pos it at the beginning of the progress bar
        PBar1.Value = 0
        '-- Every "tick" or move, increment by 1.
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Counts vwAbm rows by status within the picker range, storing the counts in modAltEmp,
    ''' modBajEmp and modModEmp. aFecMov is compared against yyyyMMdd text, so the bounds are
    ''' inclusive string comparisons.
    ''' </summary>
    Private Sub Calcular_Abm()
        '-- Calcula altas de empleados
        strFilFecha = "(aFecMov >= " & PreparaStr(Format(dtpFechaIni.Value.Date, "yyyyMMdd")) _
            & " AND aFecMov <= " & PreparaStr(Format(dtpFechaFin.Value.Date, "yyyyMMdd")) & ")"
        ' One connection is opened here and shared by all three Calcula_Abm calls, so it must stay
        ' open until the last count is taken.
        cnnBDAbm.ConnectionString = modstrcnnBDNom
        cnnBDAbm.Open()
        ' Status '0', '1' and '2' are queried in turn. After each query the row count is copied
        ' out before davAbm is replaced by the next query.
        strAbm = "SELECT * FROM vwAbm WHERE aSta = " & PreparaStr(0) & " AND " & strFilFecha
        Calcula_Abm()
        modAltEmp = davAbm.Count

        '-- Calcula bajas de empleados
        strAbm = "SELECT * FROM vwAbm WHERE aSta = " & PreparaStr(1) & " AND " & strFilFecha
        Calcula_Abm()
        modBajEmp = davAbm.Count

        '-- Calcula modificaciones a empleados
        strAbm = "SELECT * FROM vwAbm WHERE aSta = " & PreparaStr(2) & " AND " & strFilFecha
        Calcula_Abm()
        modModEmp = davAbm.Count
        cnnBDAbm.Close()
        cnnBDAbm.Dispose()
    End Sub
    ''' <summary>
    ''' Fills dasAbm from strAbm on cnnBDAbm and exposes the table through davAbm. On failure davAbm
    ''' becomes a view over an empty table, so the caller's count for that status reads 0.
    ''' </summary>
    Private Sub Calcula_Abm()
        Try
            dapAbm.SelectCommand = New SqlCommand(strAbm, cnnBDAbm)
            dasAbm = New DataSet()
            dapAbm.Fill(dasAbm, "tabAbm")
            datAbm = dasAbm.Tables("tabAbm")
            If dasAbm IsNot Nothing Then
                davAbm = New DataView()
                davAbm = dasAbm.Tables("tabAbm").DefaultView()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            davAbm = New DataView(New DataTable())
        Finally
            dapAbm.Dispose()
            dasAbm.Dispose()
        End Try
    End Sub

    '----- Rutinas para cargar la nueva nómina(solo la que trae conceptos de egresos) --
    Private Sub Cargar_Nomina2()
        ' davNom must exist before any row is appended, because Registrar_EnGrid2 adds rows to it.
        Crear_davNom2()
        ' Four connections stay open through the whole loop because Calcular_Numero runs a query
        ' for every concept on cnnBDNomNume. Meanwhile, the income and deduction fills and
        ' description lookups use their own connections.
        cnnBDNomIngr.ConnectionString = modstrcnnBDNom
        cnnBDNomIngr.Open()
        cnnBDNomEgre.ConnectionString = modstrcnnBDNom
        cnnBDNomEgre.Open()
        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()
        cnnBDNomNume.ConnectionString = modstrcnnBDNom
        cnnBDNomNume.Open()
        Try
            Carga_davIngr2()
            Carga_ConIngr2()
            Carga_davEgre2()
            Carga_ConEgre2()
            '-- Cuando el número de ingresos es mayor que el de egresos
            If davIngr.Count > davEgre.Count Then
                ' Row i of the income list is paired with row i of the deduction list; the shorter
                ' side is blanked past its end. With 5 income rows and 3 deduction rows, grid rows
                ' 3 and 4 get empty deduction columns and zeros. Equal counts take the Else
                ' branch.
                For intIngr = 0 To davIngr.Count - 1
                    Try
                        dr1 = dasIngr.Tables("tabIngr").Rows(intIngr)
                        Try
                            strConI = dr1("aPos")
                            strNconI = dr1("aDcon")
                            decCanI = dr1("aCan")
                            strUnidI = "DIAS"
                            ' Unit value is aExt divided by aCan; with aCan 15 and aExt 3000 it is
                            ' 200. A zero quantity avoids division by zero by using the extension
                            ' itself as the unit value.
                            If decCanI = 0 Then
                                decUniI = dr1("aExt")
                            Else
                                decUniI = dr1("aExt") / decCanI
                            End If
                            decExtI = dr1("aExt")
                            ' Calcular_Numero reads strCveTip and strCvePos as its parameters, so
                            ' both must be set just before the call: "0" for income, "1" for
                            ' deductions.
                            strCveTip = "0"
                            strCvePos = strConI
                            Calcular_Numero()
                            Try
                                ' Only the first result row's aNum is used. An empty result throws
                                ' here and the count falls back to 0.
                                dr3 = dasNume.Tables("tabNume").Rows(0)
                                decNumI = dr3("aNum")
                            Catch ex As System.Exception
                                decNumI = 0
                            End Try

                            ' Past the last deduction row, every deduction field, including
                            ' decSub, is cleared so the previous iteration's values are not
                            ' carried into this grid row.
                            If intIngr > davEgre.Count - 1 Then
                                strConE = ""
                                strNconE = ""
                                decCanE = 0
                                strUnidE = ""
                                decUniE = 0
                                decExtE = 0
                                decSub = 0
                                decNumE = 0
                            Else
                                '-- Lee de la tabla de egresos
                                dr2 = dasEgre.Tables("tabEgre").Rows(intIngr)
                                strConE = dr2("aPos")
                                strNconE = dr2("aDcon")
                                decCanE = dr2("aCan")
                                strUnidE = "DIAS"
                                If decCanE = 0 Then
                                    decUniE = dr2("aExt")
                                Else
                                    decUniE = dr2("aExt") / decCanE
                                End If
                                decExtE = dr2("aExt")
                                ' decSub is taken from aSub only when the deduction concept equals
                                ' modCveIspt; every other concept records 0.
                                If modCveIspt = strConE Then
                                    decSub = dr2("aSub")
                                Else
                                    decSub = 0
                                End If
                                strCveTip = "1"
                                strCvePos = strConE
                                Calcular_Numero()
                                Try
                                    dr3 = dasNume.Tables("tabNume").Rows(0)
                                    decNumE = dr3("aNum")
                                Catch ex As System.Exception
                                    decNumE = 0
                                End Try
                            End If
                            ' Appends one grid row built from whatever the shared income and
                            ' deduction fields now hold.
                            Registrar_EnGrid2()
                        Catch ex As System.Exception
                            MessageBox.Show(ex.Message)
                        End Try

                    Catch ex As System.Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Next
            Else
                '-- Cuando el de egresos es mayor o iguales
                For intEgre = 0 To davEgre.Count - 1
                    Try
                        dr1 = dasEgre.Tables("tabEgre").Rows(intEgre)
                        Try
                            strConE = dr1("aPos")
                            strNconE = dr1("aDcon")
                            decCanE = dr1("aCan")
                            strUnidE = "DIAS"
                            If decCanE = 0 Then
                                decUniE = dr1("aExt")
                            Else
                                decUniE = dr1("aExt") / decCanE
                            End If
                            decExtE = dr1("aExt")
                            strCveTip = "1"
                            strCvePos = strConE
                            Calcular_Numero()
                            Try
                                dr3 = dasNume.Tables("tabNume").Rows(0)
                                decNumE = dr3("aNum")
                            Catch ex As System.Exception
                                decNumE = 0
                            End Try
                            If modCveIspt = strConE Then
                                decSub = dr1("aSub")
                            Else
                                decSub = 0
                            End If
                            ' Past the last income row, the income fields are cleared. decSub is
                            ' not touched, since it belongs to the deduction side.
                            If intEgre > davIngr.Count - 1 Then
                                strConI = ""
                                strNconI = ""
                                decCanI = 0
                                strUnidI = ""
                                decUniI = 0
                                decExtI = 0
                                decNumI = 0
                            Else
                                dr2 = dasIngr.Tables("tabIngr").Rows(intEgre)
                                strConI = dr2("aPos")
                                strNconI = dr2("aDcon")
                                decCanI = dr2("aCan")
                                strUnidI = "DIAS"
                                If decCanI = 0 Then
                                    decUniI = dr2("aExt")
                                Else
                                    decUniI = dr2("aExt") / decCanI
                                End If
                                decExtI = dr2("aExt")
                                strCveTip = "0"
                                strCvePos = strConI
                                Calcular_Numero()
                                Try
                                    dr3 = dasNume.Tables("tabNume").Rows(0)
                                    decNumI = dr3("aNum")
                                Catch ex As System.Exception
                                    decNumI = 0
                                End Try
                            End If
                            ' The inner and outer Try blocks report errors per row, so a failing
                            ' row is skipped and the loop goes on.
                            Registrar_EnGrid2()
                        Catch ex As System.Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    Catch ex As System.Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Next
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
        ' Reached even after an error in the loading steps, because the outer Catch only reports
        ' it. All four connections are closed before the progress bar is hidden.
        cnnBDNomIngr.Close()
        cnnBDNomIngr.Dispose()
        cnnBDNomEgre.Close()
        cnnBDNomEgre.Dispose()
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
        cnnBDNomNume.Close()
        cnnBDNomNume.Dispose()
        PBar1.Visible = False
        ' When the grid has a current row, the selection moves to the first row.
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.CurrentRowIndex = 0
            grdEmp.Select(0)
        End If
    End Sub
    ''' <summary>
    ''' Loads vwNomina2 into dasNom and exposes it as davNom, the view that Registrar_EnGrid2 later
    ''' appends the paired rows to. Errors are reported and the connection is always closed.
    ''' </summary>
    Private Sub Crear_davNom2()
        strClave = "00000"
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strNom = "SELECT * FROM vwNomina2 "
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            dasNom = New DataSet()
            dapNom.Fill(dasNom, "tabNom")
            datNom = dasNom.Tables("tabNom")
            If dasNom IsNot Nothing Then
                davNom = New DataView()
                davNom = dasNom.Tables("tabNom").DefaultView()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNom.Dispose()
            dasNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fetches income totals with sp_AcumTot2 for the strFec1 to strFec2 range, with '0' as the
    ''' third argument. It runs on cnnBDNomIngr, so it works only while Cargar_Nomina2 holds that
    ''' connection open.
    ''' </summary>
    Private Sub Carga_davIngr2()
        Try
            Try
                strIngr = "EXEC sp_AcumTot2 " & PreparaStr(strFec1) & ", " _
                    & PreparaStr(strFec2) & ", " & PreparaStr("0") _
                    & ", " & PreparaStr("1")
                dapIngr.SelectCommand = New SqlCommand(strIngr, cnnBDNomIngr)
                dasIngr = New DataSet()
                dapIngr.Fill(dasIngr, "tabIngr")
                datIngr = dasIngr.Tables("tabIngr")
                If dasIngr IsNot Nothing Then
                    davIngr = New DataView()
                    davIngr = dasIngr.Tables("tabIngr").DefaultView()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            dapIngr.Dispose()
            dasIngr.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same call as Carga_davIngr2 with '1' as the third argument, giving the deduction totals on
    ''' cnnBDNomEgre.
    ''' </summary>
    Private Sub Carga_davEgre2()
        Try
            Try
                strEgre = "EXEC sp_AcumTot2 " & PreparaStr(strFec1) & ", " _
                    & PreparaStr(strFec2) & ", " & PreparaStr("1") _
                    & ", " & PreparaStr("1")
                dapEgre.SelectCommand = New SqlCommand(strEgre, cnnBDNomEgre)
                dasEgre = New DataSet()
                dapEgre.Fill(dasEgre, "tabEgre")
                datEgre = dasEgre.Tables("tabEgre")
                If dasEgre IsNot Nothing Then
                    davEgre = New DataView()
                    davEgre = dasEgre.Tables("tabEgre").DefaultView()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            dapEgre.Dispose()
            dasEgre.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs sp_TotCon for one concept, using the shared range, strCveTip and strCvePos. The result
    ''' lands in dasNume's tabNume table, whose first row's aNum the caller reads right after the
    ''' call returns.
    ''' </summary>
    Private Sub Calcular_Numero()
        Try
            Try
                strNume = "EXEC sp_TotCon " & PreparaStr(strFec1) & ", " _
                    & PreparaStr(strFec2) & ", " & PreparaStr(strCveTip) _
                    & ", " & PreparaStr(strCvePos) & ", " & PreparaStr("1")
                dapNume.SelectCommand = New SqlCommand(strNume, cnnBDNomNume)
                dasNume = New DataSet()
                dapNume.Fill(dasNume, "tabNume")
                datNume = dasNume.Tables("tabNume")
                If dasNume IsNot Nothing Then
                    davNume = New DataView()
                    davNume = dasNume.Tables("tabNume").DefaultView()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            dapNume.Dispose()
            dasNume.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' AddNew followed by EndEdit commits a new row to davNom's table. String fields are trimmed,
    ''' so a blank side is stored as empty strings with zero amounts.
    ''' </summary>
    Private Sub Registrar_EnGrid2()
        Try
            Dim drv As DataRowView
            drv = davNom.AddNew
            drv.BeginEdit()
            drv("aIngCve") = strConI.Trim
            drv("aIngNom") = strNconI.Trim
            drv("aIngCan") = decCanI
            drv("aIngUnid") = strUnidI
            drv("aIngUnit") = decUniI
            ' The extension is copied from aExt, not recomputed as quantity times unit value, so a
            ' zero quantity still writes the full amount.
            drv("aIngExt") = decExtI
            drv("aEgrCve") = strConE.Trim
            drv("aEgrNom") = strNconE.Trim
            drv("aEgrCan") = decCanE
            drv("aEgrUnid") = strUnidE
            drv("aEgrUnit") = decUniE
            drv("aEgrExt") = decExtE
            drv("aSub") = decSub
            drv("aNumI") = decNumI
            drv("aNumE") = decNumE
            drv.EndEdit()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces each income row's aDCon with the description returned by Leer_Con. Cargar_Nomina2
    ''' later reads that same column as aDcon. The concept is passed through strConI, with strCveCon
    ''' set to "0" first.
    ''' </summary>
    Private Sub Carga_ConIngr2()
        strCveCon = "0"
        For intJ = 0 To davIngr.Count - 1
            Try
                dr1 = dasIngr.Tables("tabIngr").Rows(intJ)
                Try
                    strConI = dr1("aPos")
                    Leer_Con()
                    dr1("aDCon") = strDesCon.Trim
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message)
                End Try

            Catch ex As System.Exception
                MessageBox.Show(ex.Message)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Deduction counterpart with strCveCon "1". It also passes the position through strConI,
    ''' overwriting it, but Cargar_Nomina2 sets strConI again for each row afterwards.
    ''' </summary>
    Private Sub Carga_ConEgre2()
        strCveCon = "1"
        For intJ = 0 To davEgre.Count - 1
            Try
                dr1 = dasEgre.Tables("tabEgre").Rows(intJ)
                Try
                    strConI = dr1("aPos")
                    Leer_Con()
                    dr1("aDCon") = strDesCon.Trim
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message)
                End Try
            Catch ex As System.Exception
                MessageBox.Show(ex.Message)
            End Try
        Next
    End Sub

End Class
