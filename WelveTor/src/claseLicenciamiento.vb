Option Explicit On

Imports System.IO

'Licencia del sistema (archivo SS<licencia>.key) y servidor de base de datos (servidor.ini).
Public Class claseLicenciamiento
    Public ClaveLicencia As String
    Public NombreFiscal As String
    Public Codigo As String
    Public Sistema As String
    Public bolAutorizaLicencia As Boolean

    'servidor.ini junto al programa, renglones Clave=Valor: Servidor, Password, Acceso (modAccBD), NombreServidor
    Public Sub Leer_servidor()
        Dim strArchivo As String = Path.Combine(Path.GetDirectoryName(GetType(claseLicenciamiento).Assembly.Location), "servidor.ini")
        Dim intPos As Integer
        mErrorLeerSvr = False
        Try
            For Each strLinea As String In File.ReadAllLines(strArchivo)
                intPos = InStr(strLinea, "=")
                If intPos = 0 OrElse strLinea.TrimStart().StartsWith(";") Then Continue For
                Select Case Mid(strLinea, 1, intPos - 1).Trim().ToUpper()
                    Case "SERVIDOR" : modSvrSql = Mid(strLinea, intPos + 1).Trim()
                    Case "PASSWORD" : modPswSql = Mid(strLinea, intPos + 1).Trim()
                    Case "ACCESO" : modAccBD = Mid(strLinea, intPos + 1).Trim()
                    Case "NOMBRESERVIDOR" : modNomSvrSql = Mid(strLinea, intPos + 1).Trim()
                End Select
            Next
        Catch ex As Exception
            mErrorLeerSvr = True
            MessageBox.Show(ex.Message & vbCr & "No se pudo leer la configuración del servidor.", "Servidor SQL", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'La licencia instalada debe ser la misma (clave, nombre, código) y autorizar el sistema,
    'o tenerlo en prueba con la fecha límite (10 caracteres por sistema) sin vencer.
    Public Sub Autoriza_Licencia()
        Dim strLinea As String = claseLeerSSkey.Leer_LineaKey(ClaveLicencia)
        Dim intSis As Integer = CInt(Val(Sistema))
        Dim datLimite As Date
        bolAutorizaLicencia = False
        If strLinea = "" OrElse intSis < 1 OrElse intSis > modMaxSistemas OrElse Mid(strLinea, 1, 6).Trim() <> ClaveLicencia _
           OrElse Mid(strLinea, 7, 80).Trim() <> NombreFiscal OrElse Mid(strLinea, 87, 8).Trim() <> Codigo Then
            MessageBox.Show("La licencia instalada no es válida." & vbCr & "Comuniquese a Nortec...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Mid(strLinea, 102 + intSis, 1) = "1" Then
            bolAutorizaLicencia = True
        ElseIf Mid(strLinea, 152 + intSis, 1) = "1" Then
            Try
                datLimite = CDate(Mid(strLinea, 203 + (intSis - 1) * 10, 10))
                bolAutorizaLicencia = (Today <= datLimite)
            Catch ex As Exception
            End Try
            If Not bolAutorizaLicencia Then MessageBox.Show("El período de prueba de este sistema terminó." & vbCr & "Comuniquese a Nortec...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("Su licencia no autoriza este sistema." & vbCr & "Comuniquese a Nortec...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class

'Versión autorizada: la clave de la licencia (mCve) debe ser la versión de este programa.
Public Class claseVersionAutorizada
    Public Sub Validar_VersionAut()
        modAccesoAutorizado = mExisteLicSs AndAlso mCve <> "" AndAlso mCve = modVersionSoftware
        If Not modAccesoAutorizado Then
            MessageBox.Show("Su licencia no autoriza la versión instalada (" & modVersionSoftware & ")." & vbCr & "Comuniquese a Nortec...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class

'El sistema trabaja con fechas dd/MM/yyyy; otro formato regional detiene el arranque.
Public Class claseValidarFormatoFecha
    Public bolAutorizaFecha As Boolean

    Public Sub ValidaFormatoFecha()
        Dim strFormato As String = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        bolAutorizaFecha = (strFormato = "dd/MM/yyyy")
        If Not bolAutorizaFecha Then
            MessageBox.Show("El formato de fecha corta de su computadora es " & strFormato & "." & vbCr & "Cambie la configuración regional a dd/MM/yyyy.", "Formato de fecha", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class

'ss.dat debe traer las claves de Documentos (11-20) y Utilerías (31-40); si no, mBolValUtiKeyDoc bloquea.
'Si ss.dat no existe, el menú da su propio aviso después de intentar instalarlo.
Public Class claseValidaUtiKeyDoc
    Public Sub ValidarUtiKeyDoc()
        Dim strArchivo As String = dllActualizaSsDat.claActSsDat.Ruta_SsDat()
        Dim strLinea As String = ""
        mBolValUtiKeyDoc = False
        If Not File.Exists(strArchivo) Then Exit Sub
        Try
            Using objLector As New StreamReader(strArchivo)
                strLinea = New EncDecMD5().DecryptPassword(objLector.ReadLine())
            End Using
        Catch ex As Exception
            strLinea = ""
        End Try
        If Mid(strLinea, 11, 10).Trim() = "" OrElse Mid(strLinea, 31, 10).Trim() = "" Then
            mBolValUtiKeyDoc = True
            MessageBox.Show("El archivo ss.dat no es válido." & vbCr & "Comuniquese a Nortec...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class

'Licencia de la pc autorizada (710-715) según el archivo de licencia instalado.
Public Class claseLeerSSkey
    Public Sub LeerSSkey()
        mLicAutPc = Mid(Leer_LineaKey(modClaveLicencia), 710, 6).Trim()
    End Sub

    'Primera línea descifrada de modPathLics\SS<licencia>.key, o "" si no se puede leer
    Friend Shared Function Leer_LineaKey(ByVal strLicencia As String) As String
        Try
            Using objLector As New StreamReader(modPathLics & "\SS" & strLicencia & ".key")
                Return New EncDecMD5().DecryptPassword(objLector.ReadLine())
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class

'Activa en forma local la licencia entregada en \WinLic: la copia a modPathLics si es nueva.
Public Class claseInstalaLicencia
    Public Sub Instala_licencia()
        Dim strOrigen As String = Mid(CurDir(), 1, 2) & "\WinLic\SS" & modClaveLicencia & ".key"
        Dim strDestino As String = modPathLics & "\SS" & modClaveLicencia & ".key"
        Try
            If modClaveLicencia <> "" AndAlso File.Exists(strOrigen) AndAlso _
               (Not File.Exists(strDestino) OrElse File.GetLastWriteTime(strOrigen) > File.GetLastWriteTime(strDestino)) Then
                Directory.CreateDirectory(modPathLics)
                File.Copy(strOrigen, strDestino, True)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCr & "No se pudo instalar la licencia.", "Licencia", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class

Public Class claseLicsServidor
End Class
