' Validation and account-lookup helpers for the bank catalog form; they pass data through
' form-level fields, not parameters. Account keys typed into four segment boxes are joined into
' strClave and spaced into strCtaContab by Espaciar_Clave. Each level is then resolved through
' Leer_CtaContab or Leer_NomCta, with descriptions placed in the Mayor/Sub labels, and
' Leer_NivelInf checks whether child accounts exist. ValidaNom checks the form fields in a fixed
' order and needs Msg_Error to have filled MsgErr first. PreparaStr quotes values spliced into SQL
' text, and the remaining routines load logo file names and show fixed messages.
Imports System.IO
Imports System.Data.SqlClient
Partial Public Class frmNom_AltaBancos
    Inherits System.Windows.Forms.Form

    'Sql de cta y/o nombre de banco

    'Uso movtos

    'Utileria Mensaje

    Private Sub Verifica_Ccx()

        ' Segments are joined with no separator, so the length picks the level when each segment
        ' has four characters: 8 means two levels, 16 means four.
        strClave = ((Me.txtCc1x.Text.Trim & Me.txtcc2x.Text.Trim & Me.txtcc3x.Text.Trim & Me.txtcc4x.Text.Trim)).Trim
        If Len(strClave) <> 0 Then
            'Crea la nueva cta
            Espaciar_Clave()

            ' Labels are cleared first so that levels the Select below does not reach keep no
            ' stale description.
            Inicializa_MensajeCuentax()
            'Verificar si la cta siguiente existe, para luego verificar si la clave es valida,
            'es la misma logica para todas las catalogos que se base de la contabilidad electronica
            'Primero se verifica el nivel de la cta
            bolExisteNivInf = True
            ' Example: "1101" and "0001" give strClave "11010001" (length 8), so strCtaContab is
            ' "1101 0001" and the mayor lookup uses "1101".
            Select Case Len(strClave)
                Case 8
                    ' Leer_CtaContab reads the shared strCtaContab and leaves its result in
                    ' strDesc, so the full key is saved and restored around each partial lookup.
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayorx.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' Children of a two-level key match its 9 spaced characters and have length
                    ' 14, which is one more four-character group plus its space.
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                    Leer_NivelInf()
                Case 12
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayorx.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    lblSub1x.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' This is the same child test one level deeper: a 14-character prefix and a
                    ' length of 19.
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                    Leer_NivelInf()

                Case 16
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayorx.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    lblSub1x.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                    Leer_CtaContab()
                    lblSub2x.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' Sixteen digits is the deepest level, so no child query is run.
                    bolExisteNivInf = False
                Case 19
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblMayorx.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    lblSub1x.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                    Leer_CtaContab()
                    lblSub2x.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4) & " " & Mid(strCtaContab, 16, 4)
                    Leer_CtaContab()
                    lblSub3x.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    bolExisteNivInf = False
            End Select


            ' The final lookup uses the full spaced key restored above.
            Leer_CtaContab()
        Else
            ' With all four boxes empty, nothing is looked up and focus returns to the first
            ' segment.
            Me.txtCc1x.Focus()
        End If

    End Sub

    Private Sub Agregar_espacios()


        ' This uses the non-x boxes and leaves the spaced key in strCtaContab for the caller.
        strClave = ((Me.txtCc1.Text.Trim & Me.txtCc2.Text.Trim & Me.txtCc3.Text.Trim & Me.txtCc4.Text.Trim)).Trim
        Espaciar_Clave()
    End Sub

    Private Sub Espaciar_Clave()

        'cta de la cabecera
        strCtaContab = ""
        ' Example: "1101000100020003" becomes "1101 0001 0002 0003". Lengths not listed leave
        ' strCtaContab empty.
        Select Case Len(strClave)
            Case 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)
            Case 8
                strCtaContab = (Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4))
            Case 12
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4)
            Case 16
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4) & " " & Mid(strClave, 13, 4)
        End Select


    End Sub

    ''' <summary>
    ''' One label set serves the txtCc boxes, and the x set below serves the txtCc*x boxes.
    ''' </summary>
    Private Sub Inicializa_MensajeCuenta()
        Me.lblMayor.Text = ""
        Me.lblSub1.Text = ""
        Me.lblSub2.Text = ""
        Me.lblSub3.Text = ""
    End Sub
    Private Sub Inicializa_MensajeCuentax()
        Me.lblMayorx.Text = ""
        Me.lblSub1x.Text = ""
        Me.lblSub2x.Text = ""
        Me.lblSub3x.Text = ""
    End Sub

    Private Sub Leer_NivelInf()

        Try
            ' The flag is reset first, so a query that fails or returns no rows reports no lower
            ' level.
            bolExisteNivInf = False

            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()

            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            ' Only the reader below decides the result; the adapter's command is disposed unused.
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)

            darNivInf = cmdNivInf.ExecuteReader()

            ' The flag needs only the existence of rows; no row is read.
            If darNivInf.HasRows = True Then
                bolExisteNivInf = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdNivInf.Dispose()
            dapNivInf.Dispose()
            darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Each Exhibe routine builds the spaced key for its level, calls the matching stored procedure
    ''' through Leer_NomCta, and reads the name from strCtaM123.
    ''' </summary>
    Private Sub Exhibe_Mayor()
        Me.strCtaContab = Me.txtCc1.Text
        Me.strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
        Leer_NomCta()
        ' VB string comparison treats Nothing and "" alike, so both leave the label blank.
        If Me.strCtaM123 <> Nothing Then
            Me.lblMayor.Text = Me.strCtaM123.Trim
        Else
            Me.lblMayor.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub1()
        ' Unlike Verifica_Ccx, the box texts are not trimmed here, so stray spaces become part of
        ' the key.
        Me.strCtaContab = Me.txtCc1.Text & " " & txtCc2.Text
        Me.strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Me.strCtaM123 <> Nothing Then
            Me.lblSub1.Text = strCtaM123.Trim
        Else
            Me.lblSub1.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub2()
        Me.strCtaContab = Me.txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
        Me.strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Me.strCtaM123 <> Nothing Then
            Me.lblSub2.Text = strCtaM123.Trim
        Else
            Me.lblSub2.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub3()
        Me.strCtaContab = Me.txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
        Me.strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Me.strCtaM123 <> Nothing Then
            Me.lblSub3.Text = strCtaM123.Trim
        Else
            Me.lblSub3.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' These routines mirror the ones above for the x boxes and labels.
    ''' </summary>
    Private Sub Exhibe_Mayorx()
        Me.strCtaContab = Me.txtCc1x.Text
        Me.strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Me.strCtaM123 <> Nothing Then
            Me.lblMayorx.Text = Me.strCtaM123.Trim
        Else
            Me.lblMayorx.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub1x()
        Me.strCtaContab = Me.txtCc1x.Text & " " & txtcc2x.Text
        Me.strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Me.strCtaM123 <> Nothing Then
            Me.lblSub1x.Text = strCtaM123.Trim
        Else
            Me.lblSub1x.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub2x()
        Me.strCtaContab = Me.txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text
        Me.strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Me.strCtaM123 <> Nothing Then
            Me.lblSub2x.Text = strCtaM123.Trim
        Else
            Me.lblSub2x.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub3x()
        Me.strCtaContab = Me.txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text & " " & txtcc4x.Text
        Me.strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Me.strCtaM123 <> Nothing Then
            Me.lblSub3x.Text = strCtaM123.Trim
        Else
            Me.lblSub3x.Text = ""
        End If
    End Sub

    'Proceso que carga logos de empresas
    Private Sub Proceso_CargarLogos()
        Try

            ' The Dir pattern lists .jpg files in the logo directory. Only file names, not full
            ' paths, reach the combo.
            strBan = strPF & modPathDirSie & modPathDirLog & "\*.jpg"
            strBan = Dir(strBan, FileAttribute.Normal)

            ' Nothing compared with an Integer is 0, so this only tests that a first file was
            ' found.
            If Len(strBan) <> Nothing Then
                cmbBan.Items.Add(strBan)
                Do
                    ' Dir with no arguments continues the previous search and returns "" when no
                    ' files remain.
                    strBan = Dir()
                    If strBan = "" Then
                        Exit Do
                    End If
                    cmbBan.Items.Add(strBan)
                Loop Until strBan = ""
            End If
            ' The text is cleared so that no logo appears selected after loading.
            cmbBan.Text = ""
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This must run before ValidaNom and Valida_FormatoCheque, which read MsgErr(0) and MsgErr(7).
    ''' </summary>
    Private Sub Msg_Error()

        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe el formato de cheque"
    End Sub

    Private Function ValidaNom() As Boolean

        ' A name that is empty or starts with a space is rejected. Checks stop at the first
        ' failure, and each passing check clears its own error mark.
        If Me.txtNom.Text = "" Or Len(Me.txtNom.Text) = Nothing Or Mid(Me.txtNom.Text, 1, 1) = " " Then
            Beep()
            Me.ErrorProv.SetError(Me.txtNom, MsgErr(0))
            Return False
        Else
            Me.ErrorProv.SetError(Me.txtNom, "")
        End If

        Try
            ' Non-numeric text becomes 0, so "abc" fails the same as "2"; at least 3 digits are
            ' required.
            intDig = CInt(txtDig.Text)
        Catch ex As Exception
            intDig = 0
        End Try

        If intDig < 3 Then
            Beep()
            Me.ErrorProv.SetError(Me.txtDig, "El número de dígitos del folio, debe ser al menos de 3")
            Return False
        Else
            Me.ErrorProv.SetError(Me.txtDig, "")
        End If

        ' Valida_FormatoCheque sets or clears its own error mark.
        If Valida_FormatoCheque() = False Then
            Return False
        End If


        If Me.nudMaxMov.Value = 0 Then
            Beep()
            Me.ErrorProv.SetError(Me.nudMaxMov, "El número de movimientos, debe ser mayor de cero")
            Return False
        Else
            Me.ErrorProv.SetError(Me.nudMaxMov, "")
        End If


        ' Leer_BancoSat sets bolExisteBanSat for the entered SAT key.
        Me.Leer_BancoSat()
        If Not bolExisteBanSat Then
            Beep()
            Me.ErrorProv.SetError(Me.txtCveSat, "No existe el banco SAT")
            Return False
        Else
            Me.ErrorProv.SetError(Me.txtCveSat, "")
        End If

        'Cta de banco
        If Me.txtCtaBan.Text = "" Or Len(Me.txtCtaBan.Text) = Nothing Or Mid(Me.txtCtaBan.Text, 1, 1) = " " Then
            ' The bank account follows the same rule as the name: it must not be empty or start
            ' with a space.
            Beep()
            Me.ErrorProv.SetError(Me.txtCtaBan, MsgErr(0))
            Return False
        Else
            Me.ErrorProv.SetError(Me.txtCtaBan, "")
        End If
        'OK
        Return True
    End Function

    Private Function Valida_FormatoCheque() As Boolean

        ' Example: a txtForChe value of "2" requires a file named Cheque2.rpt in that directory.
        strCheque = strPF & strDirSie & strDirNom & "\Cheque" & Me.txtForChe.Text & ".rpt"

        If File.Exists(strCheque) = True Then
            Me.ErrorProv.SetError(Me.txtForChe, "")
            Return True
        Else
            Beep()
            Me.ErrorProv.SetError(Me.txtForChe, MsgErr(7))
            Return False
        End If

    End Function

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace input becomes unquoted NULL. Otherwise quotes are doubled and the
        ' value is trimmed and wrapped, so " ab'c " becomes 'ab''c'.
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")
    End Function

    Private Sub Exhibe_mensaje()
        ' Case 1 stores the Yes/No answer in Respuesta for the caller. Case 2 only informs, and
        ' other values show nothing.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

End Class
