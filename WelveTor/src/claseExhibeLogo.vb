Option Explicit On

Imports System.IO

'Imágenes del logotipo y de la marca, de las rutas que fija Carga_ParametrosImagenes.
'Nunca devuelve Nothing: un archivo que falta da una imagen en blanco (Timer1 copia el logo).
Public Class claseExhibeLogo
    Private imgLogo As Image
    Private imgSierra As Image
    Private imgSierraNet As Image

    Public Sub clase_ExhibeLogo()
        imgLogo = Cargar_Imagen(modLogoChico)
        imgSierra = Cargar_Imagen(modLogoSierra)
        imgSierraNet = Cargar_Imagen(modSierraNet)
    End Sub

    Public ReadOnly Property clase_imgLogo() As Image
        Get
            If imgLogo Is Nothing Then imgLogo = Cargar_Imagen(modLogoChico)
            Return imgLogo
        End Get
    End Property

    Public ReadOnly Property clase_imgSierra() As Image
        Get
            If imgSierra Is Nothing Then imgSierra = Cargar_Imagen(modLogoSierra)
            Return imgSierra
        End Get
    End Property

    Public ReadOnly Property clase_imgSierraNet() As Image
        Get
            If imgSierraNet Is Nothing Then imgSierraNet = Cargar_Imagen(modSierraNet)
            Return imgSierraNet
        End Get
    End Property

    'Copia la imagen para no dejar el archivo bloqueado
    Private Function Cargar_Imagen(ByVal strArchivo As String) As Image
        Try
            If strArchivo <> "" AndAlso File.Exists(strArchivo) Then
                Using bmpArchivo As New Bitmap(strArchivo)
                    Return New Bitmap(bmpArchivo)
                End Using
            End If
        Catch ex As Exception
        End Try
        Return New Bitmap(32, 32)
    End Function
End Class

'Llamadas sin calificar (frmNom_CalcularNomina, frmNom_AltaNomProt2 con Imports ClaseLogo)
Public Module ClaseLogo
    Private claLogo As New claseExhibeLogo

    Public Sub clase_ExhibeLogo()
        claLogo.clase_ExhibeLogo()
    End Sub

    Public ReadOnly Property clase_imgLogo() As Image
        Get
            Return claLogo.clase_imgLogo
        End Get
    End Property
End Module
