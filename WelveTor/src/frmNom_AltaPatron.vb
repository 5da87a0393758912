' Maintains one row of the NomPat table, keyed by a three-digit code: it loads the row into text
' boxes and combos, saves it with UPDATE or INSERT, or deletes it. Choosing a key, whether from
' the lookup dialog or by filling the key box, runs Proceso_clavePat, which enables the fields and
' calls Leer_Patron. Leer_Patron sets bolExistePat, and that flag later decides between UPDATE and
' INSERT. Every statement is built from placeholders returned by PreparaStr, which fills the
' shared lstParametros, so the list is cleared before each build. Each change calls
' Registra_seguridad, and the form then resets through Proceso_cancelar.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Public Class frmNom_AltaPatron

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Dim claExhibeLogo As New claseExhibeLogo 'crea una instancia a la clase de exhibición del logo
    ''' <summary>
    ''' One connection object serves Leer_Patron and Actualiza_datos. Each method sets its
    ''' connection string, opens it, and closes and disposes it again.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim dapPat As New SqlDataAdapter
    Dim cmdPat As New SqlCommand
    Dim darPat As SqlDataReader
    Dim dasPat As New DataSet
    Dim strPat As String
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim lstParametros As New List(Of SqlParameter)
    ''' <summary>
    ''' True only after Leer_Patron has read a row for the current key. Proceso_grabar uses it to
    ''' choose UPDATE over INSERT.
    ''' </summary>
    Dim bolExistePat As Boolean 'Identifica si el registro existe
    Dim intMensaje As Integer
    ''' <summary>
    ''' Holds the DialogResult of the delete confirmation. Only Exhibe_mensaje case 1 assigns it.
    ''' </summary>
    Dim Respuesta
    Dim bolError As Boolean 'Ayuda a identificar si hay error al capturar
    Dim strTemporal As String
    ''' <summary>
    ''' Eleven slots, of which Msg_Error fills indexes 0 to 7. In this form only index 0 is read, by
    ''' ValidaDesc.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim strClaveIns As String = ""
    Dim decCan As Decimal = 0
    Dim decPrima As Decimal
    ''' <summary>
    ''' strZon and strRiesTra hold a combo's SelectedIndex as text, as stored in the table, such as
    ''' "2".
    ''' </summary>
    Dim strZon As String
    Dim strRiesTra As String

    Dim claRegSeg As New claseRegistraSeguridad

    Private Sub frmNom_AltaPatron_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClavePat = ""
        strPat = ""
        ' Must run before any save, because ValidaDesc reads MsgErr(0) for its error text.
        Msg_Error()
        Inicializar_camposTxt()
        'Desactivar botones y campos
        ActivarInactivar_campos(False)
        lblEmp.Text = modNombreEmpresa.Trim
        txtCve.Enabled = True
        ' Assigning the text raises txtCve_TextChanged. That handler loads the record only if the
        ' length equals the box's MaxLength. Disabling the box afterwards keeps the key fixed.
        txtCve.Text = "001"
        txtCve.Enabled = False
        txtCve.Focus()
    End Sub

    Private Sub frmNom_AltaPatron_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        txtCve.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' These indexes match the buttons that ActivarInactivar_campos enables: 2 consult, 8 save,
        ' 10 cancel, 12 delete. Exceptions in these actions are caught and not shown.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Try
                    Dim frmNom_ConsultarPatrones As New frmNom_ConsultarPatrones
                    frmNom_ConsultarPatrones.ShowDialog()
                    ' The lookup dialog leaves the chosen key in modClavePat, or an empty string
                    ' if none was chosen. Load clears it to empty.
                    If modClavePat = "" Then
                        txtCve.Focus()
                    Else
                        txtCve.Text = modClavePat
                        Proceso_clavePat()
                        txtDesc.Focus()
                    End If
                Catch exc As Exception
                End Try
            Case 8
                Try
                    Proceso_grabar()
                Catch exc As Exception
                End Try
            Case 10
                Try
                    Proceso_cancelar()
                Catch exc As Exception
                End Try

            Case 12
                Try
                    Proceso_borrar()
                Catch exc As Exception
                End Try
                ' Proceso_borrar already ends with Proceso_cancelar. This second reset puts the
                ' key box back to its "001" state after a failed delete as well.
                txtCve.Enabled = True
                Proceso_cancelar()
                txtCve.Focus()
        End Select
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' Runs only once the box is full. Setting Text again here is what makes the lookup run,
        ' and disabling the box stops further edits to the key.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
            Proceso_clavePat()
            txtCve.Enabled = False
            txtDesc.Focus()
        End If
    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Left-pads a short key with zeros, so "12" becomes StrDup(1, "0") & "12" = "012". The
            ' new text raises TextChanged, which can then start the lookup.
            If Len(txtCve.Text) <> 0 Then txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text Else txtCve.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        'Evita que se capture una comilla
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        ' Up or Escape in the description abandons the current record and resets the whole form.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub
    Private Sub txtPrimaRT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrimaRT.LostFocus
        Try
            ' With Option Strict Off the text converts implicitly, and unparsable text falls back
            ' to 0. Examples: "1.5" is shown as "1.5000", and "abc" as "0.0000".
            decPrima = txtPrimaRT.Text
        Catch ex As Exception
            decPrima = 0
        End Try
        txtPrimaRT.Text = Format(decPrima, "##0.0000")
    End Sub

    Private Sub mnuConPat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPat.Click
        ' Unlike toolbar button 2, this path sets modStaRep to 0 before opening the same dialog.
        modStaRep = 0 'indica que es para seleccionar
        Dim frmNom_ConsultarPatrones As New frmNom_ConsultarPatrones
        frmNom_ConsultarPatrones.ShowDialog()
        If modClavePat = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modClavePat
            Proceso_clavePat()
            txtDesc.Focus()
        End If
    End Sub
#Region "Procesos"

    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""
        txtDesc.Text = ""
        txtDom.Text = ""
        txtCiu.Text = ""
        txtCp.Text = ""
        txtGiro.Text = ""
        txtRfc.Text = ""
        txtImss.Text = ""
        txtPrimaRT.Text = ""
        ' Both combos go back to their first item. Leer_Patron and Proceso_grabar treat that as
        ' index 0.
        cmbRiesTra.SelectedIndex = 0
        cmbZon.SelectedIndex = 0
        cmbRiesTra.SelectedIndex = 0
        ErrorProv.SetError(txtDesc, "")
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDesc.Enabled = bolValor
        txtDom.Enabled = bolValor
        txtCiu.Enabled = bolValor
        txtCp.Enabled = bolValor
        txtGiro.Enabled = bolValor
        txtRfc.Enabled = bolValor
        txtImss.Enabled = bolValor
        txtPrimaRT.Enabled = bolValor
        cmbRiesTra.Enabled = bolValor
        txtImss.Enabled = bolValor
        cmbZon.Enabled = bolValor
        'Activa botones
        tbaPrincipal.Buttons(2).Enabled = bolValor   'consultar
        ' The toolbar indexes here must stay in step with the Case values in
        ' tbaPrincipal_ButtonClick.
        tbaPrincipal.Buttons(8).Enabled = bolValor   'Grabar
        tbaPrincipal.Buttons(10).Enabled = bolValor   'cancelar
        tbaPrincipal.Buttons(12).Enabled = bolValor   'borrar
    End Sub

    Private Sub Proceso_clavePat()
        ActivarInactivar_campos(True)
        Leer_Patron()
        txtDesc.Focus()
    End Sub

    Private Sub Leer_Patron()
        Try
            ' Reset first, so a missing row or a failed read leaves the form in insert mode.
            bolExistePat = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' PreparaStr appends to this list. Clearing it keeps parameters from earlier
            ' statements off this command, and the key becomes @p0.
            lstParametros.Clear()
            strPat = "SELECT * FROM NomPat WHERE NomPat_Cve = " & _
            PreparaStr(txtCve.Text)
            cmdPat = New SqlCommand(strPat, cnnBDNom)
            cmdPat.Parameters.AddRange(lstParametros.ToArray())
            dapPat.SelectCommand = New SqlCommand(strPat, cnnBDNom)
            darPat = cmdPat.ExecuteReader()

            ' Columns are read by position 1 to 10, in the same order as the INSERT in
            ' Proceso_grabar. GetString throws on NULL or on a non-text value, and each Try turns
            ' that into an empty box.
            If darPat.HasRows Then
                If darPat.Read = True Then
                    Try
                        txtDesc.Text = darPat.GetString(1).Trim
                    Catch ex As Exception
                        txtDesc.Text = ""
                    End Try
                    Try
                        txtDom.Text = darPat.GetString(2).Trim
                    Catch ex As Exception
                        txtDom.Text = ""
                    End Try
                    Try
                        txtCiu.Text = darPat.GetString(3).Trim
                    Catch ex As Exception
                        txtCiu.Text = ""
                    End Try
                    Try
                        txtCp.Text = darPat.GetString(4).Trim
                    Catch ex As Exception
                        txtCp.Text = ""
                    End Try
                    Try
                        txtGiro.Text = darPat.GetString(5).Trim
                    Catch ex As Exception
                        txtGiro.Text = ""
                    End Try
                    Try
                        txtRfc.Text = darPat.GetString(6).Trim
                    Catch ex As Exception
                        txtRfc.Text = ""
                    End Try
                    Try
                        txtImss.Text = darPat.GetString(7).Trim
                    Catch ex As Exception
                        txtImss.Text = ""
                    End Try
                    Try
                        decPrima = darPat.GetDecimal(8)
                    Catch ex As Exception
                        decPrima = 0
                    End Try
                    txtPrimaRT.Text = Format(decPrima, "##0.0000")
                    Try
                        strZon = darPat.GetString(9).Trim
                    Catch ex As Exception
                        strZon = "0"
                    End Try
                    ' The stored text is the combo index written by Proceso_grabar. CInt turns "2"
                    ' back into SelectedIndex 2.
                    cmbZon.SelectedIndex = CInt(strZon)
                    Try
                        strRiesTra = darPat.GetString(10).Trim
                    Catch ex As Exception
                        strRiesTra = "0"
                    End Try
                    cmbRiesTra.SelectedIndex = CInt(strRiesTra)
                    bolExistePat = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            ' Cleanup runs on success and on failure. The reader is closed only if ExecuteReader
            ' created one.
            cmdPat.Dispose()
            dapPat.Dispose()
            If darPat IsNot Nothing Then darPat.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        ' A blank description, or one starting with a space, stops the save before any database
        ' work.
        If ValidaDesc() = False Then
            txtDesc.Focus()
            Exit Sub
        End If
        Try
            ' Read again from the box because LostFocus may not have run. An unparsable value is
            ' saved as 0.
            decPrima = txtPrimaRT.Text
        Catch ex As Exception
            decPrima = 0
        End Try
        '------------------------------------------------------------------------
        'si la clave existe solo se actualizan los datos
        '-----------------------------------------------------------------------
        Try
            ' All placeholders in the statement below come from PreparaStr in this call, so the
            ' list must start empty. Blank fields become literal NULL and take no parameter
            ' number.
            lstParametros.Clear()
            If bolExistePat = True Then
                ' The key placeholder comes last. For example, with every field filled, the fields
                ' are @p0 to @p9 and the WHERE key is @p10.
                strPat = "UPDATE NomPat SET NomPat_Suc = " & _
               PreparaStr(txtDesc.Text.Trim) & " ,NomPat_Dom = " & _
               PreparaStr(txtDom.Text.Trim) & " ,NomPat_Ciu = " & _
               PreparaStr(txtCiu.Text.Trim) & " ,NomPat_Cp = " & _
               PreparaStr(txtCp.Text.Trim) & " ,NomPat_Giro = " & _
               PreparaStr(txtGiro.Text.Trim) & " ,NomPat_Rfc = " & _
               PreparaStr(txtRfc.Text.Trim) & " ,NomPat_Imss = " & _
               PreparaStr(txtImss.Text.Trim) & " ,NomPat_Prima = " & _
               PreparaStr(decPrima) & " ,NomPat_Area = " & _
               PreparaStr(cmbZon.SelectedIndex.ToString) & " ,NomPat_SatRiePue = " & _
               PreparaStr(cmbRiesTra.SelectedIndex.ToString) & _
               " WHERE NomPat_Cve = " & _
               PreparaStr(txtCve.Text)
                dapPat.UpdateCommand = New SqlCommand(strPat, cnnBDNom)
                ' Actualiza_datos runs strDatos with the current lstParametros. Both must come
                ' from the same build.
                strDatos = strPat
                Actualiza_datos()
                'Registra seguridad Modificacion
                strTipo = "M"
                strActividad = "Modificación: Patron, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Registra_seguridad()
                Beep()
            Else
                'EN OTRO CASO, ALMACENAMIENTO DE UN REGISTRO NUEVO
                bolExistePat = True
                ' Values are positional, so their order must match the table's column order.
                ' Leer_Patron relies on the same order.
                strPat = "INSERT INTO NomPat VALUES (" & _
                PreparaStr(txtCve.Text) & "," & _
                PreparaStr(txtDesc.Text.Trim) & "," & _
                PreparaStr(txtDom.Text.Trim) & "," & _
                PreparaStr(txtCiu.Text.Trim) & "," & _
                PreparaStr(txtCp.Text.Trim) & "," & _
                PreparaStr(txtGiro.Text.Trim) & "," & _
                PreparaStr(txtRfc.Text.Trim) & "," & _
                PreparaStr(txtImss.Text.Trim) & "," & _
                PreparaStr(decPrima) & "," & _
                PreparaStr(cmbZon.SelectedIndex.ToString) & "," & _
                PreparaStr(cmbRiesTra.SelectedIndex.ToString) & ")"
                dapPat.InsertCommand = New SqlCommand(strPat, cnnBDNom)
                strDatos = strPat
                Actualiza_datos()
                'Registra seguridad Alta
                strTipo = "A"
                strActividad = "Alta: Patron, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Registra_seguridad()
                Beep()
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPat.Dispose()
        End Try
        ' The form resets and closes after every save attempt, including one whose error was just
        ' shown.
        Proceso_cancelar()
        Me.Close()
    End Sub

    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        ' The key box is enabled before Focus and Text are set, then locked again at "001".
        ' Setting the text can raise the TextChanged lookup.
        txtCve.Enabled = True
        txtCve.Focus()
        txtCve.Enabled = True
        txtCve.Text = "001"
        txtCve.Enabled = False
        txtCve.Focus()
    End Sub

    Private Sub Proceso_borrar()
        intMensaje = 1
        Exhibe_mensaje()
        ' vbYes has the same value as DialogResult.Yes, which Exhibe_mensaje stores in Respuesta.
        If Respuesta = vbYes Then
            Try
                lstParametros.Clear()
                strPat = "DELETE NomPat WHERE NomPat_Cve = " & _
                PreparaStr(txtCve.Text)
                dapPat.DeleteCommand = New SqlCommand(strPat, cnnBDNom)
                strDatos = strPat
                Actualiza_datos()
                'Registra seguridad Baja
                strTipo = "B"
                strActividad = "Baja: Patron, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Registra_seguridad()
                Beep()
            Catch exc As Exception
                MessageBox.Show(exc.Message)
            Finally
                dapPat.Dispose()
            End Try
        End If
        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Runs strDatos with the parameters in lstParametros, so both must come from the same build.
    ''' Errors are rethrown, and the caller's Catch shows them.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            ' The previous use disposed the shared connection, so the connection string is set
            ' again before Open.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.Parameters.AddRange(lstParametros.ToArray())
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Fails on an empty description or one with a leading space, so " ACME" is rejected. It shows
    ''' MsgErr(0) next to the box, and Inicializar_camposTxt clears that error.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        Dim resultado As Boolean
        'VALIDA QUE SE HAYA CAPTURADO EL DESC DEL GRUPO
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            resultado = False
        Else
            ErrorProv.SetError(txtDesc, "")
            resultado = True
        End If
        ValidaDesc = resultado
    End Function
#End Region

    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank or all-space value becomes the SQL literal NULL, with no parameter. A WHERE
        ' clause built from a blank key therefore compares with NULL.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            ' The name comes from the current list size. With two parameters already added, this
            ' returns "@p2" and adds the trimmed value as the third.
            PreparaStr = "@p" & lstParametros.Count
            lstParametros.Add(New SqlParameter(PreparaStr, CObj(strValor.Trim)))
        End If
    End Function

    Private Sub Exhibe_mensaje()
        ' Only case 1 sets Respuesta. Case 2 just shows a notice and leaves Respuesta unchanged.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
End Class
