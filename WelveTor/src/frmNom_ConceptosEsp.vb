' Maintains special payroll concepts stored in NomEsp. A grid lists them from vwEsp, and clicking
' a row unpacks its fixed-width text fields into editable boxes: four 2-character concept codes,
' three 5-character hours values and three 4-character factors. The form-level strings strVecPos,
' strVecHrs and strVecFac carry those fields from the grid click to the save, which writes the
' edited boxes back into the same character positions. Saving pads each code, checks every code
' other than "00" against NomCon through Leer_Con, sends an UPDATE through Actualiza_datos, logs
' it and reloads the grid. Every database routine shares the one connection field, opening it and
' closing it in its own Finally block.
Imports System.Data.SqlClient

Partial Public Class frmNom_ConceptosEsp
    ''' <summary>
    ''' One connection shared by every database routine below; each sets the connection string,
    ''' opens it and closes it in Finally, so database calls must not overlap.
    ''' </summary>
    Private cnnBDNom As New SqlConnection
    Private cmdDatos As New SqlCommand
    Private strDatos As String
    Private dapVenta As New SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlCommand
    Private strVenta As String
    Private davVenta As New DataView
    Private datVenta As New DataTable
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlCommand
    Private strCdx As String
    Private davCdx As New DataView
    Private datCdx As New DataTable
    ''' <summary>
    ''' Reader filled by Leer_Con and Leer_ConEsp; it is closed in their Finally blocks before the
    ''' shared connection is reused.
    ''' </summary>
    Private DarCdx As SqlDataReader
    Private dapCdx2 As New SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private cmdCdx2 As New SqlCommand
    Private strCdx2 As String
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable
    Private DarCdx2 As SqlDataReader
    ''' <summary>
    ''' Picks UPDATE or INSERT in Proceso_grabar; Leer_ConEsp sets it when a NomEsp row with the key
    ''' exists.
    ''' </summary>
    Private bolExisteRegistro As Boolean
    Private intMensaje As Integer
    Private Respuesta
    Private bolError As Boolean   'pare indicar que hubo un error
    ''' <summary>
    ''' Result of the most recent Leer_Con lookup, read by Validar_Conceptos right after each call.
    ''' </summary>
    Private bolExisteCon As Boolean
    Private intI As Integer
    Private strTemporal As String
    ''' <summary>
    ''' Validation messages; Msg_Error fills slots 0 to 7 and must run before ValidaCampos or
    ''' Valida_RegistroCiudad read them.
    ''' </summary>
    Private MsgErr(10) As String
    Private toolTip As New ToolTip
    '-- Auxiliares
    Private strNumRps As String
    Private strFechag As String
    Private strHorag As String
    Private strCt1 As String
    Private strCt2 As String
    Private strDes As String
    Private intCRI As Integer
    ''' <summary>
    ''' True after the boxes are cleared, False once a grid row has been loaded into them.
    ''' </summary>
    Private bolNvoCdx As Boolean
    ''' <summary>
    ''' Packed fields of the selected row: strVecPos holds four 2-character codes, strVecHrs three
    ''' 5-character hours and strVecFac three 4-character factors; Proceso_grabar overwrites them in
    ''' place, so they must already hold a value of full length.
    ''' </summary>
    Private strVecPos As String
    Private strVecHrs As String
    Private strVecFac As String
    ''' <summary>
    ''' Inputs to Leer_Con: strTip is matched against NomCon_Cve and strCveCon against NomCon_Pos.
    ''' </summary>
    Private strCveCon As String
    Private strTip As String
    Private decPremio As Decimal
    ''' <summary>
    ''' Working copies of the four codes while strVecPos is unpacked.
    ''' </summary>
    Private strC1 As String
    Private strC2 As String
    Private strC3 As String
    Private strC4 As String
    Private strC5 As String
    ''' <summary>
    ''' Hours and factors parsed from the packed strings for display.
    ''' </summary>
    Private decH1 As Decimal
    Private decH2 As Decimal
    Private decH3 As Decimal
    Private decF1 As Decimal
    Private decF2 As Decimal
    Private decF3 As Decimal

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Private Sub frmNom_ConceptosEsp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A missing or unreadable logo is ignored so the form still opens.
        Try
            PicLogo.Image = System.Drawing.Image.FromFile(modPathImag & "\sierra1x.png")
        Catch ex As Exception
        End Try

        'Inicializa el grid
        modClave = ""
        ' Loads the grid, clears and locks the edit boxes, fills the messages, then lists the
        ' valid concept codes; editing starts only after a grid click.
        Exhibe_grid()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        Msg_Error()
        Exhibe_Conceptos()
        txtClave.Focus()

    End Sub

    ''' <summary>
    ''' Resets the boxes and controls on close, the same way cancel does.
    ''' </summary>
    Private Sub frmNom_ConceptosEsp_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClave.Enabled = False
        txtClave.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Buttons are dispatched by their position in the toolbar: 2 cancels, 4 saves, 6 deletes.
        Select Case Me.tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2  'Cancelar
                Proceso_cancelar()
            Case 4  'Grabar
                Try
                    ' Left-pads each code to two digits: "5" becomes "05" and blank becomes "00";
                    ' text longer than two gives StrDup a negative count, which throws, and the
                    ' code falls back to "00".
                    txtC1.Text = StrDup(2 - Len(txtC1.Text.Trim), "0") & txtC1.Text.Trim
                Catch exc As Exception
                    txtC1.Text = "00"
                End Try
                Try
                    txtC2.Text = StrDup(2 - Len(txtC2.Text.Trim), "0") & txtC2.Text.Trim
                Catch exc As Exception
                    txtC2.Text = "00"
                End Try
                Try
                    txtC3.Text = StrDup(2 - Len(txtC3.Text.Trim), "0") & txtC3.Text.Trim
                Catch exc As Exception
                    txtC3.Text = "00"
                End Try
                Try
                    txtC4.Text = StrDup(2 - Len(txtC4.Text.Trim), "0") & txtC4.Text.Trim
                Catch exc As Exception
                    txtC4.Text = "00"
                End Try
                ' Saving proceeds only when every code other than "00" exists in NomCon.
                If Validar_Conceptos() Then
                    Proceso_grabar()
                End If

            Case 6  'Borrar

                intMensaje = 1
                Respuesta = MessageBox.Show("Desea borrar el salón?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                ' MessageBox returns a DialogResult, compared here with MsgBoxResult.Yes; both
                ' enums give Yes the value 6.
                If Respuesta = MsgBoxResult.Yes Then
                    Proceso_borrar()
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Loads the clicked row into the edit boxes by unpacking its fixed-width fields, then enables
    ''' saving; each field falls back to zeros when it is missing or unreadable.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click

        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI

        ' Nothing happens when the grid has no rows.
        If Val(davCdx.Count) > 0 Then
            ActivarInactivar_controles(True)

            Try
                txtClave.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aCve")
            Catch ex As Exception
                txtClave.Text = "00"
            End Try

            Try
                txtDes.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aDes")
            Catch ex As Exception
                txtDes.Text = ""
            End Try

            Try
                strVecPos = davCdx.Item(grdCdx.CurrentRowIndex)("aVecPos")
            Catch ex As Exception
                ' The default keeps strVecPos long enough for the in-place writes in
                ' Proceso_grabar.
                strVecPos = StrDup(10, "0")
            End Try

            Try
                strC1 = Mid(strVecPos, 1, 2)
            Catch ex As Exception
                strC1 = ""
            End Try
            ' "00" marks an empty slot and is shown as a blank box.
            If strC1 = "00" Then
                strC1 = ""
            End If
            txtC1.Text = strC1

            Try
                strC2 = Mid(strVecPos, 3, 2)
            Catch ex As Exception
                strC2 = ""
            End Try
            If strC2 = "00" Then
                strC2 = ""
            End If
            txtC2.Text = strC2

            Try
                strC3 = Mid(strVecPos, 5, 2)
            Catch ex As Exception
                strC3 = ""
            End Try
            If strC3 = "00" Then
                strC3 = ""
            End If
            txtC3.Text = strC3

            Try
                strC4 = Mid(strVecPos, 7, 2)
            Catch ex As Exception
                strC4 = ""
            End Try
            If strC4 = "00" Then
                strC4 = ""
            End If
            txtC4.Text = strC4

            Try
                strVecHrs = davCdx.Item(grdCdx.CurrentRowIndex)("aVecHrs")
            Catch ex As Exception
                ' Default is three "00.00" values, 15 characters in all.
                strVecHrs = "00.0000.0000.00"
            End Try
            'H1-1
            Try
                ' Example: "12.5003.0000.00" gives 12.50 from characters 1 to 5 and 3.00 from
                ' characters 6 to 10; text CDec cannot read gives 0.
                decH1 = CDec(Mid(strVecHrs, 1, 5))
            Catch ex As Exception
                decH1 = 0
            End Try
            ' Values above 99.99 do not fit the "00.00" slot format and are shown as zero.
            If decH1 > 99.99 Then
                decH1 = 0
            End If
            txtH1.Text = Format(decH1, "00.00").Trim
            'H2-1

            Try
                decH2 = CDec(Mid(strVecHrs, 6, 5))
            Catch ex As Exception
                decH2 = 0
            End Try
            If decH2 > 99.99 Then
                decH2 = 0
            End If
            txtH2.Text = Format(decH2, "00.00").Trim
            'H3-1
            Try
                decH3 = CDec(Mid(strVecHrs, 11, 5))
            Catch ex As Exception
                decH3 = 0
            End Try
            If decH3 > 99.99 Then
                decH3 = 0
            End If

            txtH3.Text = Format(decH3, "00.00").Trim
            '-- Factores
            Try
                strVecFac = davCdx.Item(grdCdx.CurrentRowIndex)("aVecFac")
            Catch ex As Exception
                ' Default is three "0.00" factors, 12 characters in all.
                strVecFac = "0.000.000.00"
            End Try

            'F1-1
            Try
                decF1 = CDec(Mid(strVecFac, 1, 4))
            Catch ex As Exception
                decF1 = 0
            End Try
            ' Factors above 9.99 do not fit the 4-character slot and are shown as zero.
            If decF1 > 9.99 Then
                decF1 = 0
            End If

            txtF1.Text = Format(decF1, "0.00").Trim


            'F2-1
            Try
                decF2 = CDec(Mid(strVecFac, 5, 4))
            Catch ex As Exception
                decF2 = 0
            End Try
            If decF2 > 9.99 Then
                decF2 = 0
            End If


            txtF2.Text = Format(decF2, "0.00").Trim

            'F3-1
            Try
                decF3 = CDec(Mid(strVecFac, 9, 4))
            Catch ex As Exception
                decF3 = 0
            End Try
            If decF3 > 9.99 Then
                decF3 = 0
            End If
            txtF3.Text = Format(decF3, "0.00").Trim

            'premio
            Try
                decPremio = CDec(davCdx.Item(grdCdx.CurrentRowIndex)("aPremio"))
            Catch ex As Exception
                decPremio = 0
            End Try
            ' The premium is displayed with thousands separators; Proceso_grabar reads it back
            ' with Decimal.TryParse.
            txtPre.Text = Format(decPremio, "#,##0.00")

            grdCdx.Select(grdCdx.CurrentRowIndex)
            bolNvoCdx = False
            ' The save button is enabled only here, and ActivarInactivar_controles turns it off
            ' again, so a row must be clicked before any save.
            tbaPrincipal.Buttons(4).Enabled = True
            txtC1.Focus()
        End If
    End Sub
#Region " Procedimientos y Funciones de Uso General "
    ''' <summary>
    ''' Reloads every special concept from vwEsp into grdCdx and points davCdx at the table's
    ''' default view, which the grid click and Cargar_grid read by row index.
    ''' </summary>
    Private Sub Exhibe_grid()
        ' ini-- Para mostrar los datos en el Grid
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strCdx = "SELECT * FROM vwEsp ORDER BY aCve"
            dapCdx = New SqlDataAdapter(strCdx, cnnBDNom)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")

            If dasCdx IsNot Nothing Then
                grdCdx.DataSource = dasCdx.Tables("tabCdx")
                davCdx = dasCdx.Tables("tabCdx").DefaultView

                ' When the grid has a current row, the selection moves to the first one.
                If Not grdCdx.CurrentRowIndex = -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()

        End Try
        lblReg.Text = davCdx.Count.ToString

    End Sub
    ''' <summary>
    ''' Fills each row's aDes with the NomCon description found from the row's aTip and aCve, moving
    ''' the grid's current row as it goes and passing the keys through strTip and strCveCon.
    ''' </summary>
    Private Sub Cargar_grid()
        For intI = 0 To davCdx.Count - 1
            grdCdx.CurrentRowIndex = intI
            strTip = davCdx.Item(grdCdx.CurrentRowIndex)("aTip").ToString.Trim
            strCveCon = davCdx.Item(grdCdx.CurrentRowIndex)("aCve").ToString.Trim
            Leer_Con()
            davCdx.Item(grdCdx.CurrentRowIndex)("aDes") = strDes
        Next intI
    End Sub
    ''' <summary>
    ''' Packs the edit boxes back into the stored fields and writes the row. It relies on the grid
    ''' click having loaded strVecPos, strVecHrs and strVecFac, and on Validar_Conceptos having run
    ''' first. strDes is read from the box here because Leer_Con overwrites it during validation.
    ''' </summary>
    Private Sub Proceso_grabar()
        strTip = "0"
        '--
        strDes = txtDes.Text.Trim

        ' The Mid statement replaces characters in place without changing the string length: box 1
        ' goes to characters 1-2, box 2 to 3-4, box 3 to 5-6 and box 4 to 7-8.
        Mid(strVecPos, 1, 2) = txtC1.Text
        Mid(strVecPos, 3, 2) = txtC2.Text
        Mid(strVecPos, 5, 2) = txtC3.Text
        Mid(strVecPos, 7, 2) = txtC4.Text
        '-- Premio
        Decimal.TryParse(txtPre.Text, decPremio)
        '-- Horas
        Mid(strVecHrs, 1, 5) = txtH1.Text.Trim.PadLeft(5, "0"c)

        ' If the premium text cannot be parsed, decPremio is 0. Each hours value is padded to five
        ' characters: "7.5" becomes "007.5", which CDec reads back as 7.5 on the next click;
        ' longer text is cut to its first five characters.
        Mid(strVecHrs, 6, 5) = txtH2.Text.Trim.PadLeft(5, "0"c)

        Mid(strVecHrs, 11, 5) = txtH3.Text.Trim.PadLeft(5, "0"c)
        '-- Factores
        Mid(strVecFac, 1, 4) = txtF1.Text.Trim.PadLeft(4, "0"c)

        ' Factors are padded to four characters the same way: "1.5" becomes "01.5".
        Mid(strVecFac, 5, 4) = txtF2.Text.Trim.PadLeft(4, "0"c)

        Mid(strVecFac, 9, 4) = txtF3.Text.Trim.PadLeft(4, "0"c)


        ' Every save takes the UPDATE branch; type "0" and the key in txtClave select the row.
        bolExisteRegistro = True
        If bolExisteRegistro Then
            Try
                ' Values are embedded as quoted literals through PreparaStr; the decimal premium
                ' is converted to text implicitly, so 0 is written as '0'.
                strCdx = "UPDATE NomEsp SET " & _
                "NomEsp_Des = " & PreparaStr(strDes) & " ," & _
                "NomEsp_VecPos = " & PreparaStr(strVecPos) & " ," & _
                "NomEsp_Premio = " & PreparaStr(decPremio) & " ," & _
                "NomEsp_VecHrs = " & PreparaStr(strVecHrs) & " ," & _
                "NomEsp_VecFac = " & PreparaStr(strVecFac) & _
                " WHERE NomEsp_Tip = " & PreparaStr("0") & _
                " AND NomEsp_Cve = " & PreparaStr(txtClave.Text)
                ' Actualiza_datos runs the text copied into strDatos and reports failure through
                ' bolError.
                dapCdx.UpdateCommand = New SqlCommand(strCdx, cnnBDNom)
                strDatos = strCdx
                Actualiza_datos()
                If Not bolError Then
                    ' Only a successful update stores modClave and writes the audit entry.
                    modClave = txtClave.Text
                    strTipo = "M"
                    strActividad = "Modificación Concepto especial " & txtClave.Text.Trim & " " & txtDes.Text.Trim
                    Call Registra_seguridad()
                End If
            Catch exc As Exception
                MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
                Beep()
            End Try
        Else
            Try
                strCdx = "INSERT INTO NomEsp VALUES (" & _
                PreparaStr(strTip) & "," & _
                PreparaStr(txtClave.Text) & "," & _
                PreparaStr(strDes) & "," & _
                PreparaStr(strVecPos) & "," & _
                PreparaStr(decPremio) & "," & _
                PreparaStr(strVecHrs) & "," & _
                PreparaStr(strVecFac) & ")"
                dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDNom)
                strDatos = strCdx
                Actualiza_datos()
                modClave = txtClave.Text
                strTipo = "A"
                strActividad = "Alta concepto especial " & txtClave.Text.Trim & " " & txtDes.Text.Trim
                Call Registra_seguridad()
            Catch exc As Exception
                MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
                Beep()
            End Try

        End If
        ' Whatever the outcome, the boxes are cleared and locked and the grid is reloaded from the
        ' database.
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClave.Enabled = False
        Exhibe_grid()
        txtClave.Focus()

    End Sub
    ''' <summary>
    ''' Discards edits without touching the database; saving stays disabled until another row is
    ''' clicked.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClave.Enabled = False
        txtClave.Focus()
    End Sub
    ''' <summary>
    ''' Deletes by key alone, so every NomEsp row with this NomEsp_Cve is removed regardless of
    ''' NomEsp_Tip; the form is then reset and the grid reloaded.
    ''' </summary>
    Private Sub Proceso_borrar()
        Try
            strCdx = "DELETE FROM NomEsp WHERE NomEsp_Cve = " & PreparaStr(txtClave.Text)
            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDNom)
            strDatos = strCdx
            Actualiza_datos()
        Catch exc As Exception
            ' Err.Number and Err.Description describe the exception just caught.
            MessageBox.Show("Error al borrar: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            Beep()

        End Try
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClave.Enabled = False
        Exhibe_grid()
        txtClave.Focus()
    End Sub

    ''' <summary>
    ''' Reads one NomEsp row by the key in txtClave into the packed fields and the premium, by
    ''' column ordinal. Each unreadable column falls back to zeros of the length the unpacking
    ''' expects (10, 15 and 12 characters). bolExisteRegistro reports whether a row was found.
    ''' </summary>
    Private Sub Leer_ConEsp()
        Try
            bolExisteRegistro = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strCdx = "SELECT * FROM NomEsp WHERE NomEsp_Cve = " & PreparaStr(txtClave.Text)
            cmdCdx = New SqlCommand(strCdx, cnnBDNom)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNom)
            DarCdx = cmdCdx.ExecuteReader()
            If DarCdx.HasRows Then
                If DarCdx.Read Then
                    Try
                        strVecPos = DarCdx.GetString(2)
                    Catch ex As Exception
                        strVecPos = StrDup(10, "0")
                    End Try
                    Try
                        decPremio = DarCdx.GetDecimal(3)
                    Catch ex As Exception
                        decPremio = 0
                    End Try
                    Try
                        strVecHrs = DarCdx.GetString(4)
                    Catch ex As Exception
                        strVecHrs = StrDup(15, "0")
                    End Try
                    Try
                        strVecFac = DarCdx.GetString(5)
                    Catch ex As Exception
                        strVecFac = StrDup(12, "0")
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdCdx.Dispose()
            dapCdx.Dispose()
            DarCdx.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up one NomCon row whose NomCon_Cve equals strTip and NomCon_Pos equals strCveCon, sets
    ''' bolExisteCon when it is found and copies the trimmed fifth column into strDes. With no
    ''' match, strDes keeps its previous value. Callers set both inputs first.
    ''' </summary>
    Private Sub Leer_Con()
        Try
            bolExisteCon = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strCdx = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr(strTip) & " AND NomCon_Pos = " & PreparaStr(strCveCon)
            cmdCdx = New SqlCommand(strCdx, cnnBDNom)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNom)
            DarCdx = cmdCdx.ExecuteReader()
            If DarCdx.HasRows Then
                If DarCdx.Read Then
                    Try
                        strDes = DarCdx.GetString(4).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    bolExisteCon = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdCdx.Dispose()
            dapCdx.Dispose()
            ' The reader may never have been created if opening the connection failed, hence the
            ' check.
            If DarCdx IsNot Nothing Then DarCdx.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs strDatos as a non-query on the shared connection. bolError is reset on entry and set on
    ''' any failure after the message is shown. Callers assign strDatos first.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolError = False
        'Apertura conexión
        Try
            '------------- CreaComando
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            bolError = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
        End Try

    End Sub
    ''' <summary>
    ''' The description stays read-only in every state and the save button is turned off on each
    ''' call; only grdCdx_Click turns it back on.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        txtDes.Enabled = False
        txtC1.Enabled = bolValor
        txtC2.Enabled = bolValor
        txtC3.Enabled = bolValor
        txtC4.Enabled = bolValor
        txtH1.Enabled = bolValor
        txtH2.Enabled = bolValor
        txtH3.Enabled = bolValor
        txtF1.Enabled = bolValor
        txtF2.Enabled = bolValor
        txtF3.Enabled = bolValor
        txtPre.Enabled = bolValor
        tbaPrincipal.Buttons(4).Enabled = False

    End Sub
    ''' <summary>
    ''' Clears every box, locks the key and marks the form as having no loaded row.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtClave.Text = ""
        txtDes.Text = ""
        txtC1.Text = ""
        txtC2.Text = ""
        txtC3.Text = ""
        txtC4.Text = ""

        txtH1.Text = "" '00.00
        txtH2.Text = "" '00.00

        txtH3.Text = "" '00.00

        txtF1.Text = "" '0.00
        txtF2.Text = "" '0.00

        txtF3.Text = "" '0.00
        txtPre.Text = ""
        txtClave.Enabled = False
        bolNvoCdx = True
    End Sub
    ''' <summary>
    ''' Turns a value into a SQL literal: blank or all-space text gives NULL; otherwise single
    ''' quotes are doubled and the trimmed value is wrapped, so " ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"

        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' Marks an empty description with MsgErr(0) and clears the mark otherwise.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        If txtDes.Text = "" Then
            Beep()
            ErrorProv.SetError(txtDes, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
            Return True
        End If
    End Function
    ''' <summary>
    ''' Checks the four codes in order against NomCon with type "0"; "00" means no concept and skips
    ''' the lookup. It stops at the first unknown code and marks that box, while the earlier boxes
    ''' have their marks cleared. Each lookup opens and closes the connection once.
    ''' </summary>
    Private Function Validar_Conceptos() As Boolean
        strTip = "0"
        strCveCon = txtC1.Text
        If Not strCveCon = "00" Then
            Leer_Con()
        Else
            bolExisteCon = True
        End If
        If Not bolExisteCon Then
            Beep()
            ErrorProv.SetError(txtC1, "No existe el concepto")
            Return False
        Else
            ErrorProv.SetError(txtC1, "")
        End If

        '-- 2
        strCveCon = txtC2.Text
        If Not strCveCon = "00" Then
            Leer_Con()
        Else
            bolExisteCon = True
        End If
        If Not bolExisteCon Then
            Beep()
            ErrorProv.SetError(txtC2, "No existe el concepto")
            Return False
        Else
            ErrorProv.SetError(txtC2, "")
        End If
        '-- 3
        strCveCon = txtC3.Text
        If Not strCveCon = "00" Then
            Leer_Con()
        Else
            bolExisteCon = True
        End If
        If Not bolExisteCon Then
            Beep()
            ErrorProv.SetError(txtC3, "No existe el concepto")
            Return False
        Else
            ErrorProv.SetError(txtC3, "")
        End If
        '-- 4
        strCveCon = txtC4.Text
        If Not strCveCon = "00" Then
            Leer_Con()
        Else
            bolExisteCon = True
        End If
        If Not bolExisteCon Then
            Beep()
            ErrorProv.SetError(txtC4, "No existe el concepto")
            Return False
        Else
            ErrorProv.SetError(txtC4, "")
        End If
        Return True
    End Function
    ''' <summary>
    ''' Runs the same empty-description test, but puts MsgErr(6) on the key box.
    ''' </summary>
    Private Function Valida_RegistroCiudad() As Boolean
        If txtDes.Text = "" Then
            Beep()
            ErrorProv.SetError(txtClave, MsgErr(6))
            Return False


        Else
            ErrorProv.SetError(txtClave, "")
            Return True

        End If

    End Function

    ''' <summary>
    ''' Slots 8 to 10 of MsgErr are left unset.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"

    End Sub
    ''' <summary>
    ''' Lists NomCon concepts of type "0" from vwCon in grdCdx2 as the reference for valid codes;
    ''' clearing dasCdx2 first keeps a reload from appending duplicate rows.
    ''' </summary>
    Private Sub Exhibe_Conceptos()

        Try
            dasCdx2.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strCdx2 = "SELECT * FROM vwCon WHERE aCve  = " & PreparaStr("0") & " ORDER BY aPos"
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDNom)
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            grdCdx2.DataSource = davCdx2

        Catch exc As Exception
            MessageBox.Show(exc.Message)

        Finally
            dapCdx2.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' The count comes from davCdx2, which points at the freshly filled table when the query
        ' succeeds.
        lblTotCon.Text = davCdx2.Count.ToString
    End Sub

#End Region

End Class
