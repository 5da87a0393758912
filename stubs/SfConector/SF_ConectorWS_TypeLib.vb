' Stand-in for the CFDI stamping connector SF_ConectorWS_TypeLib: see README.
' Works on its input, with no sign-in: timbrarCFDI adds a TimbreFiscalDigital (new UUID, stamp date,
' SHA-256 seal, not a SAT one) to the XML file given; cancelar marks a stamped UUID cancelled.
' Both keep their records in the folder SF_STUB_DIR (default: %TEMP%\SfConectorStub):
' <UUID>.xml is the stamped CFDI, <UUID>.cancel the cancellation (<Cancelacion UUID Fecha Motivo/>).
Option Explicit On
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports System.Xml.Linq
Imports ZXing

Namespace SF_ConectorWS_TypeLib

    Public Class Timbrar
        Private Const NS_TFD As String = "http://www.sat.gob.mx/TimbreFiscalDigital"
        Private Const NS_XSI As String = "http://www.w3.org/2001/XMLSchema-instance"
        Private Const RFC_PAC As String = "AAA010101AAA"
        Private Const NO_CER_SAT As String = "00000000000000000000"

        ''' <summary>Folder with what was stamped and cancelled (created on first use).</summary>
        Public Shared Function Carpeta() As String
            Dim strDir As String = Environment.GetEnvironmentVariable("SF_STUB_DIR")
            If String.IsNullOrEmpty(strDir) Then strDir = Path.Combine(Path.GetTempPath(), "SfConectorStub")
            Directory.CreateDirectory(strDir)
            Return strDir
        End Function

        ''' <summary>
        ''' usuario, password and produccion are never read and no service is called, so any
        ''' credentials stamp and test and production runs behave alike.
        ''' </summary>
        Public Overridable Function timbrarCFDI(ByVal usuario As String, ByVal password As String, ByVal rutaArchivo As String, ByVal produccion As Boolean) As String
            Dim doc As New XmlDocument
            Try
                doc.Load(rutaArchivo)
            Catch ex As Exception
                Return Resultado("CFDIResultadoCertificacion", 301, "No se pudo leer el XML: " & ex.Message)
            End Try
            Dim raiz As XmlElement = doc.DocumentElement
            If raiz.LocalName <> "Comprobante" Then Return Resultado("CFDIResultadoCertificacion", 301, "El documento no es un Comprobante")
            Dim ns As String = raiz.NamespaceURI
            Dim strSello As String = Atributo(raiz, "Sello")
            Dim strUuid As String = Guid.NewGuid().ToString().ToUpper()
            Dim strFecha As String = Now.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture)
            Dim strCadena As String = "||1.1|" & strUuid & "|" & strFecha & "|" & RFC_PAC & "|" & strSello & "|" & NO_CER_SAT & "||"
            Dim strSelloSat As String
            Using sha As SHA256 = SHA256.Create()
                strSelloSat = Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(strCadena)))
            End Using

            Dim comp As XmlElement = Nothing
            For Each nodo As XmlNode In raiz.ChildNodes
                If nodo.LocalName = "Complemento" AndAlso nodo.NamespaceURI = ns Then comp = nodo
            Next
            If comp Is Nothing Then comp = raiz.AppendChild(doc.CreateElement(raiz.Prefix, "Complemento", ns))
            Dim tfd As XmlElement = doc.CreateElement("tfd", "TimbreFiscalDigital", NS_TFD)
            Dim atrLoc As XmlAttribute = doc.CreateAttribute("xsi", "schemaLocation", NS_XSI)
            atrLoc.Value = NS_TFD & " http://www.sat.gob.mx/sitio_internet/cfd/TimbreFiscalDigital/TimbreFiscalDigitalv11.xsd"
            tfd.Attributes.Append(atrLoc)
            tfd.SetAttribute("Version", "1.1")
            tfd.SetAttribute("UUID", strUuid)
            tfd.SetAttribute("FechaTimbrado", strFecha)
            tfd.SetAttribute("RfcProvCertif", RFC_PAC)
            tfd.SetAttribute("SelloCFD", strSello)
            tfd.SetAttribute("NoCertificadoSAT", NO_CER_SAT)
            tfd.SetAttribute("SelloSAT", strSelloSat)
            comp.AppendChild(tfd)
            doc.Save(Path.Combine(Carpeta(), strUuid & ".xml"))

            Dim strQr As String = "https://verificacfdi.facturaelectronica.sat.gob.mx/default.aspx?id=" & strUuid _
                & "&re=" & Atributo(Hijo(raiz, "Emisor"), "Rfc") & "&rr=" & Atributo(Hijo(raiz, "Receptor"), "Rfc") _
                & "&tt=" & Atributo(raiz, "Total") & "&fe=" & Right(strSello, 8)
            Dim bw As New BarcodeWriter With {.Format = BarcodeFormat.QR_CODE, .Options = New Common.EncodingOptions With {.Width = 200, .Height = 200, .Margin = 1}}
            Dim strQrPng As String
            Using bmp As Bitmap = bw.Write(strQr), ms As New MemoryStream
                bmp.Save(ms, ImageFormat.Png)
                strQrPng = Convert.ToBase64String(ms.ToArray())
            End Using

            Return Resultado("CFDIResultadoCertificacion", 200, "Comprobante timbrado",
                New XElement("UUID", strUuid), New XElement("FechaTimbrado", strFecha), New XElement("QRCode", strQrPng),
                New XElement("SelloSAT", strSelloSat), New XElement("CadenaOriginal", strCadena),
                New XElement("CertificadoSAT", NO_CER_SAT), New XElement("CFDI", doc.OuterXml))
        End Function

        ''' <summary>uuid is "UUID|motivo[|folio que sustituye]".</summary>
        Public Overridable Function cancelar(ByVal usuario As String, ByVal password As String, ByVal rutaCertificado As String, ByVal rutaLlave As String, ByVal passwordLlave As String, ByVal uuid As String, ByVal produccion As Boolean) As String
            ' rutaCertificado, rutaLlave and passwordLlave are never read, so the cancellation is
            ' recorded unsigned, whereas a cancellation sent to the SAT is signed with the
            ' issuer's certificate and key. Only a UUID with an .xml in Carpeta can be cancelled;
            ' any other gives 205.
            Dim strPartes() As String = (uuid & "|").Split("|"c)
            Dim strUuid As String = strPartes(0).Trim.ToUpper()
            Dim intSta As Integer = 200
            Dim strMsg As String = "Comprobante cancelado"
            Dim strArc As String = Path.Combine(Carpeta(), strUuid & ".cancel")
            If strUuid = "" OrElse strUuid.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 OrElse Not File.Exists(Path.Combine(Carpeta(), strUuid & ".xml")) Then
                intSta = 205 : strMsg = "UUID no encontrado"
            ElseIf File.Exists(strArc) Then
                intSta = 202 : strMsg = "UUID previamente cancelado"
            Else
                File.WriteAllText(strArc, New XElement("Cancelacion", New XAttribute("UUID", strUuid),
                    New XAttribute("Fecha", Now.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture)),
                    New XAttribute("Motivo", strPartes(1).Trim)).ToString())
            End If
            Return Resultado("CFDIResultadoCancelacion", intSta, strMsg, New XElement("uuid", strUuid))
        End Function

        ' <raiz><resultado><status/><mensaje/><resultados><status/><mensaje/>datos</resultados></resultado></raiz>:
        ' callers strip the <raiz> tags and read status(0), status(1), mensaje(0), mensaje(1).
        Private Shared Function Resultado(ByVal strRaiz As String, ByVal intSta As Integer, ByVal strMsg As String, ByVal ParamArray datos() As XElement) As String
            Return New XElement(strRaiz, New XElement("resultado", New XElement("status", intSta), New XElement("mensaje", strMsg),
                New XElement("resultados", New XElement("status", intSta), New XElement("mensaje", strMsg), datos))).ToString(SaveOptions.DisableFormatting)
        End Function

        Private Shared Function Hijo(ByVal padre As XmlElement, ByVal strNombre As String) As XmlElement
            For Each nodo As XmlNode In padre.ChildNodes
                If nodo.LocalName = strNombre Then Return nodo
            Next
            Return Nothing
        End Function

        ' CFDI 4.0 names start in upper case, older ones in lower case.
        Private Shared Function Atributo(ByVal el As XmlElement, ByVal strNombre As String) As String
            If el Is Nothing Then Return ""
            If el.HasAttribute(strNombre) Then Return el.GetAttribute(strNombre)
            Return el.GetAttribute(LCase(Left(strNombre, 1)) & Mid(strNombre, 2))
        End Function
    End Class

    Public Class TimbrarClass
        Inherits Timbrar
    End Class

End Namespace
