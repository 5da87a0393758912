' Reads one employee row by key into form-level fields, derives an upper-case company name with
' punctuation and one trailing company-type suffix removed, writes the suffix list file, and runs
' a schema change on the payroll database. The methods share no parameters: callers set fields
' such as strClave, strLinea, strTxt and strVersion first, and read results such as bolExisteEmp,
' strNomEmpXml and bolError afterwards. File number 1 must be opened by Crear_SocMerc before
' Asignar_Linea writes to it.
Imports ServiceReferenceActualizaSieVar

Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports dllInstServSierra.ServiceInstalador

Partial Public Class frmNom_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Structure CARPETA
        ''' <summary>
        ''' VBFixedString fixes Linea at two characters only when the structure goes through VB file
        ''' functions such as FilePut or FileGet.
        ''' </summary>
        <VBFixedString(2)> Public Linea As String
    End Structure

    Private Sub Leer_Emp2()
        Try
            ' Reset first so a missing row or a failure leaves the flag False.
            bolExisteEmp = False

            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"

            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            ' A Nothing key is sent as an empty string, so the query simply matches no row.
            cmdEmp.Parameters.AddWithValue("@Cve", If(strClave, ""))
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand.Parameters.AddWithValue("@Cve", If(strClave, ""))

            ' cnnBDNomEmp is not opened here, so it must already be open.
            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        ' The first character of modVecNom picks the order of columns 4, 5 and 3:
                        ' "1" gives 4-5-3, anything else 3-4-5.
                        If Mid(modVecNom, 1, 1) = "1" Then
                            strNomCom = darEmp.GetString(4).Trim + " " + darEmp.GetString(5).Trim + " " + darEmp.GetString(3).Trim
                        Else
                            strNomCom = darEmp.GetString(3).Trim + " " + darEmp.GetString(4).Trim + " " + darEmp.GetString(5).Trim
                        End If
                    Catch ex As Exception
                        ' A DBNull in any of the three columns makes GetString throw, so the whole
                        ' name becomes empty.
                        strNomCom = ""
                    End Try
                    Try
                        datFecIng = darEmp.GetDateTime(36) '36 FecIng
                    Catch ex As Exception
                        ' Each field below falls back on its own: today for missing dates, "0" for
                        ' status.
                        datFecIng = Today.Date
                    End Try
                    Try
                        strStaBaj = darEmp.GetString(37).Trim '37 Estatus
                    Catch ex As Exception
                        strStaBaj = "0"
                    End Try
                    Try
                        datFecBaj = darEmp.GetDateTime(38) ' fecha BAJA
                    Catch ex As Exception
                        datFecBaj = Today.Date
                    End Try
                    bolExisteEmp = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub

    Private Sub Asignar_NomEmpXml()
        strNombreEmpresa = strNombreEmpresa.ToUpper
        strNomEmpXml = Replace(strNombreEmpresa, ".", "")
        strNomEmpXml = Replace(strNomEmpXml, ",", "")
        ' The trailing space lets a suffix such as " SA " match at the very end of the name.
        If strNomEmpXml.EndsWith(" ") = False Then
            strNomEmpXml = strNomEmpXml & " "
        End If
        Try
            strNomEmpA = strNomEmpXml
        Catch ex As Exception
            strNomEmpA = ""
        End Try
        Dim listEmpresas As List(Of String) = New List(Of String)
        ' Without the list file the name is only upper-cased and trimmed, keeping its dots and
        ' commas.
        If File.Exists(Mid$(CurDir, 1, 2) + "\" + "SierraDocs\SocMerc.txt") <> True Then
            strNomEmpXml = strNombreEmpresa.Trim
        Else
            Dim Lineas() As String = File.ReadAllLines(Mid$(CurDir, 1, 2) + "\" + "SierraDocs\SocMerc.txt")
            listEmpresas.AddRange(Lineas)
            ' Swapped parameters sort longest first, so " SA DE CV" is tried before " SA".
            listEmpresas.Sort(Function(b, a) (a.Length.CompareTo(b.Length)))
            For Each linea As String In listEmpresas
                ' Padding each entry with spaces on both sides makes it match whole words only.
                strLinea = linea.ToUpper.TrimEnd()
                If strLinea.EndsWith(" ") = False Then
                    strLinea = strLinea & " "
                End If
                If strLinea.StartsWith(" ") = False Then
                    strLinea = " " & strLinea
                End If
                ' Example: "ACME, S.A. DE C.V." becomes "ACME SA DE CV ", " SA DE CV " is found at
                ' 4, and removing it leaves "ACME".
                Dim intPos As Integer = strNomEmpXml.LastIndexOf(strLinea)
                If intPos <> -1 Then
                    strNomEmpXml = strNomEmpXml.Remove(intPos, strLinea.Length).Insert(intPos, "")
                End If
                ' Stops after the first removal, so at most one suffix is stripped.
                If strNomEmpXml <> strNomEmpA Then
                    Exit For
                End If
            Next
            strNomEmpXml = strNomEmpXml.Trim
        End If
    End Sub
    Private Sub Crear_SocMerc()
        ' OpenMode.Output replaces any existing strTxt.
        FileOpen(1, strTxt, OpenMode.Output)
        ' Each entry starts with a space, which the matching above relies on.
        strLinea = " S EN C POR A"
        Asignar_Linea()
        strLinea = " SA DE CV"
        Asignar_Linea()
        strLinea = " SC DE RL"
        Asignar_Linea()
        strLinea = " S EN NC"
        Asignar_Linea()
        strLinea = " SAPI DE CV"
        Asignar_Linea()
        strLinea = " S EN CS"
        Asignar_Linea()
        strLinea = " S DE RL"
        Asignar_Linea()
        strLinea = " S EN C"
        Asignar_Linea()
        strLinea = " SAS"
        Asignar_Linea()
        strLinea = " SAPI"
        Asignar_Linea()
        strLinea = " SA"
        Asignar_Linea()
        strLinea = " SC"
        Asignar_Linea()
        strLinea = " AC"
        Asignar_Linea()
        FileClose(1)
    End Sub
    Private Sub Asignar_Linea()
        Try
            Print(1, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' Print writes the text without a line end; PrintLine ends the line, one entry per line.
        PrintLine(1)
    End Sub

    Private Sub Verifica_Version()
        ' If the column already exists the statement fails and bolError becomes True.
        strVersion = "ALTER TABLE NomPrm ADD NomPrm_DiaGra int"
        Actualiza_BDNom()
    End Sub
    Private Sub Actualiza_BDNom()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            cmdVersion = New SqlCommand(strVersion, cnnBDNom)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDNom)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
            ' Errors are only flagged, never shown.
            bolError = True
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDNom.Close()
            ' The connection is closed and disposed after each statement.
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        ' Lists the three database names, each paired with the same server, separated by blank
        ' lines.
        MessageBox.Show(modstrBDOpe & "  -  " & modSvrSql & Chr(13) & Chr(13) & modstrBDNom & "  -  " & modSvrSql & Chr(13) & Chr(13) & modstrBDCnt & "  -  " & modSvrSql, "Conexiones. BD e Instancia")
    End Sub
End Class
