' Helpers for the payroll receipt query form. They reset the filter fields, turn text into SQL
' literals and keep groups of report check boxes from being selected together. They also map a
' payment-method name to a two-digit code and read one concept row. Leer_Subsidio builds an empty
' subsidy table that Asignar_GridSub and Asignar_Grid then add rows to through davNomSub. The last
' helper fills VecRegFis with regime entries.
Option Strict Off
Option Explicit On

Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.SqlClient
Imports System.Management
Imports System
Imports System.IO.Compression
Imports System.Security.Cryptography
Imports System.Text
Imports System.Math
Imports System.ServiceModel
Imports SF_ConectorWS_TypeLib
Imports ZXing


Partial Class frmNom_ConsultarRecibosNomina
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Verificar_Cdx runs before anything is cleared, and Verificar_Folio runs last, after
    ''' bolExisteFolNom is set back to False and every filter box is empty.
    ''' </summary>
    Private Sub Inicializar_filtros()
        Verificar_Cdx()
        bolExisteFolNom = False
        Me.txtCve.Text = ""
        Me.lblDescNom.Text = ""
        Me.txtNombre.Text = ""
        Me.txtCla.Text = ""
        Me.txtDep.Text = ""
        Me.txtPue.Text = ""
        Me.txtGpo.Text = ""
        Me.txtEmp.Text = ""

        ' An empty message removes the error icon. Only these five boxes are reset this way, so
        ' txtNombre and txtEmp keep any error set elsewhere.
        ErrorProv.SetError(Me.txtCve, "")
        ErrorProv.SetError(Me.txtCla, "")
        ErrorProv.SetError(Me.txtDep, "")
        ErrorProv.SetError(Me.txtPue, "")
        ErrorProv.SetError(Me.txtGpo, "")
        Verificar_Folio()
    End Sub

    ''' <summary>
    ''' Builds a SQL literal. Blank or all-space input gives the bare word NULL. Otherwise single
    ''' quotes are doubled, then the text is trimmed and wrapped: " O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return ("NULL")
        End If
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")

    End Function

    ''' <summary>
    ''' chkRepCom, chkRepImg and chkRepCla act as an exclusive group. Clearing the others raises
    ''' their handlers, but those handlers do nothing on uncheck, so nothing loops. Leaving all
    ''' three unchecked is allowed.
    ''' </summary>
    Private Sub chkRepCom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepCom.CheckedChanged
        If chkRepCom.Checked Then
            chkRepImg.Checked = False
            chkRepCla.Checked = False
        End If

    End Sub

    Private Sub chkRepImg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepImg.CheckedChanged
        If chkRepImg.Checked Then
            chkRepCom.Checked = False
            chkRepCla.Checked = False
        End If

    End Sub

    Private Sub chkRepCla_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepCla.CheckedChanged
        If chkRepCla.Checked Then
            chkRepImg.Checked = False
            chkRepCom.Checked = False
        End If

    End Sub

    Private Sub cmbNom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNom.SelectedIndexChanged
        ' The flag stops the grid from being rebuilt while the form is still filling the combo.
        If bLoad = True Then
            Exit Sub
        End If
        ' The grid is rebuilt in this order: show, load the view, process the rows, then check the
        ' folio against the new selection.
        Exhibe_grid()
        carga_Vista()
        Procesa_grid()
        Verificar_Folio()
    End Sub

    ''' <summary>
    ''' Sets the bar's range to 0..intMax with steps of one, so intMax must be set before this call.
    ''' A full bar then takes exactly intMax steps.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True   'Activa ProgressBar1
        PBar1.Minimum = 0   'Valor MÌnimo del ProgressBar

        'Valor MÈëximo del ProgressBar
        PBar1.Maximum = Me.intMax
        'PARTE EN CERO EL PROGRESO
        PBar1.Value = 0
        ' 'Cada vez que la barra de progreso avanza, progreso +1.
        PBar1.Step = 1

    End Sub

    ''' <summary>
    ''' While chkEti is checked, chk2 and chkForLiq are cleared and locked. Unchecking it unlocks
    ''' them again but does not re-check them.
    ''' </summary>
    Private Sub chkEti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEti.CheckedChanged
        If Me.chkEti.Checked Then
            Me.chk2.Checked = False
            Me.chk2.Enabled = False
            Me.chkForLiq.Checked = False
            Me.chkForLiq.Enabled = False

        Else
            Me.chk2.Enabled = True
            Me.chkForLiq.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' This mirrors chkEti. While chkForLiq is checked, chkEti and chk2 are cleared and locked, so
    ''' the user cannot turn on chkEti and chkForLiq together.
    ''' </summary>
    Private Sub chkForLiq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkForLiq.CheckedChanged
        If Me.chkForLiq.Checked Then
            Me.chkEti.Checked = False
            Me.chk2.Checked = False
            Me.chkEti.Enabled = False
            Me.chk2.Enabled = False

        Else
            Me.chkEti.Enabled = True
            Me.chk2.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Matching is exact and case-sensitive. Each name is accepted in its accented mixed-case form
    ''' or its unaccented upper-case form. Any other text, including "" or "efectivo" in lower case,
    ''' falls to Case Else and gets "01", the same as Efectivo.
    ''' </summary>
    Private Sub Asignar_mMetPagDes()
        Select Case mMetPag
            Case "Efectivo", "EFECTIVO"
                mMetPagDes = "01"
            Case "Tarjeta de Crédito", "TARJETA DE CREDITO"
                mMetPagDes = "04"
            Case "Tarjeta de Débito", "TARJETA DE DEBITO"
                mMetPagDes = "28"
            Case "Cheque nominativo", "CHEQUE NOMINATIVO"
                mMetPagDes = "02"
            Case "Transferencia electrónica de fondos", "TRANSFERENCIA ELECTRONICA DE FONDOS"
                mMetPagDes = "03"
            Case "Tarjeta de Servicio", "TARJETA DE SERVICIO"
                mMetPagDes = "29"

            Case "Otros", "OTROS", "NO IDENTIFICADO"
                mMetPagDes = "99"


            Case "Monedero electrónico", "MONEDERO ELECTRONICO"
                mMetPagDes = "05"
            Case "Dinero electrónico", "DINERO ELECTRONICO"
                mMetPagDes = "06"

            Case "Vales de despensa", "VALES DE DESPENSA"
                mMetPagDes = "08"

            Case Else
                mMetPagDes = "01"
        End Select

    End Sub

    ''' <summary>
    ''' Must run before Asignar_GridSub or Asignar_Grid. The dataset is cleared first, so each call
    ''' starts with an empty tabNomSub.
    ''' </summary>
    Private Sub Leer_Subsidio()

        Try

            dasNomSub.Clear()
            cnnBDNomSubsidio.ConnectionString = modstrcnnBDNom
            cnnBDNomSubsidio.Open()

            ' PreparaStr("xxx") gives 'xxx', so the WHERE test is always false. The query returns
            ' no rows and only defines the four columns and their types.
            strNomSub = "SELECT '-' AS aCve, '-' AS aDes, 0.00 AS aImp, 0.00 AS aSubCau WHERE '-' = " & PreparaStr("xxx")

            dapNomSub.SelectCommand = New SqlClient.SqlCommand(strNomSub, cnnBDNomSubsidio)
            dapNomSub.Fill(dasNomSub, "tabNomSub")
            ' The new DataView is replaced at once by the table's DefaultView. Rows added through
            ' davNomSub therefore go into tabNomSub itself.
            davNomSub = New DataView()
            davNomSub = dasNomSub.Tables("tabNomSub").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally

            dapNomSub.Dispose()
            cnnBDNomSubsidio.Close()
            cnnBDNomSubsidio.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Adds one subsidy row from strCveSub, strDesSub, decImpSub and decSubCau, so those fields
    ''' must be set first. EndEdit commits the pending row to the table.
    ''' </summary>
    Private Sub Asignar_GridSub()
        Dim drwNewSub As DataRowView
        Try
            drwNewSub = davNomSub.AddNew()
            drwNewSub.BeginEdit()

            drwNewSub.Item("aCve") = strCveSub
            drwNewSub.Item("aDes") = strDesSub
            drwNewSub.Item("aImp") = decImpSub
            drwNewSub.Item("aSubCau") = decSubCau

            drwNewSub.EndEdit()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Adds a row with only the description filled in. aCve, aImp and aSubCau keep their column
    ''' defaults.
    ''' </summary>
    Private Sub Asignar_Grid()
        Dim drwNewSub As DataRowView
        Try
            drwNewSub = davNomSub.AddNew()
            drwNewSub.BeginEdit()

            drwNewSub.Item("aDes") = strDesSub

            drwNewSub.EndEdit()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Runs the query already stored in strCon and looks only at the first row. bolExisteCon
    ''' becomes True only when that row is read.
    ''' </summary>
    Private Sub Leer_Concepto()
        bolExisteCon = False
        Try


            strDes = ""
            strCveSat = ""

            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()
            strFol = ""

            cmdCon = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader()
            ' An empty result leaves strDes and strCveSat as "" and bolExisteCon as False.
            If darCon.HasRows = True Then
                If darCon.Read = True Then
                    Try

                        ' Columns are read by position: 4 for the description and 20 for the key.
                        ' A NULL or non-text value makes GetString throw, and that field alone
                        ' falls back to "".
                        strDes = darCon.GetString(4).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    Try
                        strCveSat = darCon.GetString(20).Trim
                    Catch ex As Exception
                        strCveSat = ""
                    End Try
                    bolExisteCon = True

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
            cnnBDNomCon.Close()
            cnnBDNomCon.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Fills slots 1 to 20 in ascending code order and leaves slot 0 unused. Each entry starts with
    ''' a three-digit code followed by a space and its description, and VecRegFis needs an upper
    ''' bound of at least 20.
    ''' </summary>
    Private Sub Cargar_VecRegFis()
        Me.VecRegFis(1) = "601 General de Ley Personas Morales"
        Me.VecRegFis(2) = "603 Personas Morales con Fines no Lucrativos"
        Me.VecRegFis(3) = "605 Sueldos y Salarios e Ingresos Asimilables a Salarios"
        Me.VecRegFis(4) = "606 Arrendamiento"
        Me.VecRegFis(5) = "607 Régimen de Enajenacion o Adquisición de Bienes"
        Me.VecRegFis(6) = "608 Demás ingresos"
        Me.VecRegFis(7) = "609 Consolidación"
        Me.VecRegFis(8) = "610 Residentes en el Extranjero sin Establecimiento Permanente en México"
        Me.VecRegFis(9) = "611 Ingresos por Dividendos (socios y accionistas)"
        Me.VecRegFis(10) = "612 Personas Físicas con Actividades Empresariales y Profesionales"
        Me.VecRegFis(11) = "614 Ingresos por intereses"
        Me.VecRegFis(12) = "615 Régimen de los ingresos por obtencion de premios"
        Me.VecRegFis(13) = "616 Sin obligaciones fiscales"
        Me.VecRegFis(14) = "620 Sociedades Cooperativas de Producción que optan por diferir sus ingresos"
        Me.VecRegFis(15) = "621 Incorporación Fiscal"
        Me.VecRegFis(16) = "622 Actividades Agrícolas, Ganaderas, Silvícolas y Pequeras"
        Me.VecRegFis(17) = "623 Opcional para Grupos de Sociedades"
        Me.VecRegFis(18) = "624 Coordinados"
        Me.VecRegFis(19) = "625 Régimen de las Actividades Empresariales con ingresos a través de Plataformas Tecnológicas"
        Me.VecRegFis(20) = "626 Régimen Simplificado de Confianza"

    End Sub

End Class
