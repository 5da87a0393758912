' Stands in for the CFDI stamping provider's "Utilerias" SOAP 1.1 web service (WelveTor.com.sf.ws.Utilerias proxy).
' Answers only buscar (SOAPAction urn:buscar), the one operation the program calls (frmNom_AuditoriaSat.LeerFolios),
' with the CFDIs the SF_ConectorWS_TypeLib stand-in stamped: folder SF_STUB_DIR (default <temp>/SfConectorStub),
' <UUID>.xml the stamped CFDI, <UUID>.cancel its cancellation. Filters the program sends: emisorRFC, receptorRFC, serie,
' folio, fechaTimbradoInicio/Fin, limit/offset. No sign-in. Usage: UtileriasStandIn [--port 8089] (or UTILERIAS_STUB_PORT).
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml
Imports System.Xml.Linq

''' <summary>
''' Main listens on loopback and hands each request to a thread-pool worker (Atender), which reads
''' the SOAP body, sends a buscar element to Buscar, and wraps the result, or a SOAP Fault with HTTP
''' 500, in an envelope. Buscar rereads the folder on every call through Leer, which drops files
''' that fail to load or lack a Comprobante root with a TimbreFiscalDigital. It then filters with
''' Igual (an empty filter matches; otherwise a trimmed, case-insensitive comparison) and with UTC
''' stamping-date bounds, sorts by stamping time then UUID, and pages by offset and limit, where a
''' limit of 0 returns all. cantidad counts every match, not just the returned page.
''' </summary>
Module Program
    Private ReadOnly NS As XNamespace = "http://utilerias.timbrado.ws.cfdi.solucionfactible.com"
    Private ReadOnly XSD As XNamespace = "http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd"
    Private ReadOnly SOAP As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly XSI As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"
    Private ReadOnly INV As CultureInfo = CultureInfo.InvariantCulture

    Private Class CfdiDatos
        Public uuid, emisorRFC, emisorNombre, receptorRFC, receptorNombre, folio, serie, sello, selloSAT As String
        Public total As Decimal
        Public fechaEmision, fechaTimbrado As Date
        Public fechaCancelacion As Date?
    End Class

    Sub Main(args As String())
        Dim strPuerto As String = If(Environment.GetEnvironmentVariable("UTILERIAS_STUB_PORT"), "8089")
        Dim i As Integer = Array.IndexOf(args, "--port")
        If i >= 0 AndAlso i + 1 < args.Length Then strPuerto = args(i + 1)
        Dim l As New HttpListener
        l.Prefixes.Add("http://127.0.0.1:" & strPuerto & "/")
        l.Start()
        Console.WriteLine("Utilerias stand-in listening on http://127.0.0.1:" & strPuerto & "/ (CFDIs in " & Carpeta() & ")")
        Do
            Dim ctx As HttpListenerContext = l.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub(o) Atender(ctx))
        Loop
    End Sub

    Private Function Carpeta() As String
        Dim strDir As String = Environment.GetEnvironmentVariable("SF_STUB_DIR")
        Return If(String.IsNullOrEmpty(strDir), Path.Combine(Path.GetTempPath(), "SfConectorStub"), strDir)
    End Function

    Private Sub Atender(ctx As HttpListenerContext)
        Dim intHttp As Integer = 200
        Dim cuerpo As XElement
        Try
            Dim strAccion As String = If(ctx.Request.Headers("SOAPAction"), "").Trim(""""c)
            Dim oper As XElement = Nothing
            If ctx.Request.HttpMethod = "POST" Then
                oper = XDocument.Load(ctx.Request.InputStream).Root.Element(SOAP + "Body")?.Elements().FirstOrDefault()
            End If
            If oper IsNot Nothing AndAlso oper.Name = NS + "buscar" AndAlso (strAccion = "" OrElse strAccion = "urn:buscar") Then
                cuerpo = Buscar(oper)
            Else
                intHttp = 500
                cuerpo = Falla("soapenv:Client", "Operación no atendida por el sustituto: " & If(strAccion, "") & " " & oper?.Name.ToString())
            End If
        Catch ex As Exception
            intHttp = 500
            cuerpo = Falla("soapenv:Server", ex.Message)
        End Try
        Dim sobre As New XElement(SOAP + "Envelope", New XAttribute(XNamespace.Xmlns + "soapenv", SOAP), New XElement(SOAP + "Body", cuerpo))
        Dim bytes() As Byte = New UTF8Encoding(False).GetBytes("<?xml version=""1.0"" encoding=""UTF-8""?>" & sobre.ToString(SaveOptions.DisableFormatting))
        ctx.Response.StatusCode = intHttp
        ctx.Response.ContentType = "text/xml; charset=UTF-8"
        ctx.Response.ContentLength64 = bytes.Length
        ' One request per connection: a kept-alive one left idle between audits can stall Mono's next call.
        ctx.Response.KeepAlive = False
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    Private Function Falla(strCodigo As String, strMensaje As String) As XElement
        Return New XElement(SOAP + "Fault", New XElement("faultcode", strCodigo), New XElement("faultstring", strMensaje))
    End Function

    Private Function Buscar(oper As XElement) As XElement
        Dim par As XElement = oper.Element(NS + "parametros")
        Dim strEmisor As String = Campo(par, "emisorRFC"), strReceptor As String = Campo(par, "receptorRFC")
        Dim strSerie As String = Campo(par, "serie"), strFolio As String = Campo(par, "folio")
        Dim strIni As String = Campo(par, "fechaTimbradoInicio"), strFin As String = Campo(par, "fechaTimbradoFin")
        Dim intLimite As Integer = CInt(If(Campo(par, "limit"), "0")), intInicio As Integer = CInt(If(Campo(par, "offset"), "0"))
        Dim lista As New List(Of CfdiDatos)
        If Directory.Exists(Carpeta()) Then
            For Each strArc As String In Directory.GetFiles(Carpeta(), "*.xml")
                Dim c As CfdiDatos = Leer(strArc)
                If c Is Nothing Then Continue For
                If Igual(strEmisor, c.emisorRFC) AndAlso Igual(strReceptor, c.receptorRFC) AndAlso Igual(strSerie, c.serie) _
                    AndAlso Igual(strFolio, c.folio) _
                    AndAlso (strIni Is Nothing OrElse c.fechaTimbrado >= XmlConvert.ToDateTime(strIni, XmlDateTimeSerializationMode.Utc)) _
                    AndAlso (strFin Is Nothing OrElse c.fechaTimbrado <= XmlConvert.ToDateTime(strFin, XmlDateTimeSerializationMode.Utc)) Then lista.Add(c)
            Next
        End If
        Dim pagina = lista.OrderBy(Function(c) c.fechaTimbrado).ThenBy(Function(c) c.uuid).Skip(Math.Max(intInicio, 0)) _
            .Take(If(intLimite > 0, intLimite, Integer.MaxValue))
        Return New XElement(NS + "buscarResponse", New XAttribute(XNamespace.Xmlns + "ns", NS),
            New XAttribute(XNamespace.Xmlns + "ax", XSD), New XAttribute(XNamespace.Xmlns + "xsi", XSI),
            New XElement(NS + "return",
                New XElement(XSD + "cantidad", lista.Count),
                pagina.Select(Function(c) New XElement(XSD + "cfdis",
                    Elemento("cancelado", If(c.fechaCancelacion.HasValue, "true", "false")), Elemento("emisorNombre", c.emisorNombre),
                    Elemento("emisorRFC", c.emisorRFC), Elemento("fechaCancelacion", Fecha(c.fechaCancelacion)),
                    Elemento("fechaEmision", Fecha(c.fechaEmision)), Elemento("fechaTimbrado", Fecha(c.fechaTimbrado)),
                    Elemento("folio", c.folio), Elemento("receptorNombre", c.receptorNombre), Elemento("receptorRFC", c.receptorRFC),
                    Elemento("selloDigital", c.sello), Elemento("selloSAT", c.selloSAT), Elemento("serie", c.serie),
                    Elemento("total", XmlConvert.ToString(c.total)), Elemento("uuid", c.uuid))),
                New XElement(XSD + "mensaje", lista.Count & " comprobantes encontrados"),
                New XElement(XSD + "status", 200)))
    End Function

    ' One stamped CFDI and its cancellation; dates in the files are this machine's local time.
    Private Function Leer(strArc As String) As CfdiDatos
        Try
            Dim comp As XElement = XDocument.Load(strArc).Root
            Dim tfd As XElement = comp.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "TimbreFiscalDigital")
            If comp.Name.LocalName <> "Comprobante" OrElse tfd Is Nothing Then Return Nothing
            Dim emi As XElement = comp.Elements().FirstOrDefault(Function(x) x.Name.LocalName = "Emisor")
            Dim rec As XElement = comp.Elements().FirstOrDefault(Function(x) x.Name.LocalName = "Receptor")
            Dim c As New CfdiDatos With {.uuid = Atributo(tfd, "UUID"), .emisorRFC = Atributo(emi, "Rfc"), .emisorNombre = Atributo(emi, "Nombre"),
                .receptorRFC = Atributo(rec, "Rfc"), .receptorNombre = Atributo(rec, "Nombre"), .folio = Atributo(comp, "Folio"), .serie = Atributo(comp, "Serie"),
                .sello = Atributo(comp, "Sello"), .selloSAT = Atributo(tfd, "SelloSAT"), .total = Decimal.Parse(If(Atributo(comp, "Total"), "0"), INV),
                .fechaEmision = Utc(Atributo(comp, "Fecha")), .fechaTimbrado = Utc(Atributo(tfd, "FechaTimbrado"))}
            Dim strCan As String = Path.ChangeExtension(strArc, ".cancel")
            If File.Exists(strCan) Then c.fechaCancelacion = Utc(Atributo(XElement.Load(strCan), "Fecha"))
            Return c
        Catch ex As Exception
            Console.Error.WriteLine(strArc & ": " & ex.Message)
            Return Nothing
        End Try
    End Function

    ' CFDI 4.0/3.3 names start in upper case, 3.2 ones in lower case.
    Private Function Atributo(el As XElement, strNombre As String) As String
        If el Is Nothing Then Return Nothing
        Return If(el.Attribute(strNombre)?.Value, el.Attribute(LCase(Left(strNombre, 1)) & Mid(strNombre, 2))?.Value)
    End Function

    Private Function Utc(strFecha As String) As Date
        Return Date.Parse(strFecha, INV, DateTimeStyles.AssumeLocal Or DateTimeStyles.AdjustToUniversal)
    End Function

    Private Function Fecha(d As Date?) As String
        Return If(d.HasValue, d.Value.ToString("yyyy-MM-dd'T'HH:mm:ss.fff'Z'", INV), Nothing)
    End Function

    Private Function Igual(strFiltro As String, strValor As String) As Boolean
        Return String.IsNullOrEmpty(strFiltro) OrElse String.Equals(strFiltro.Trim, If(strValor, "").Trim, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function Campo(el As XElement, strNombre As String) As String
        Dim c As XElement = el?.Elements().FirstOrDefault(Function(x) x.Name.LocalName = strNombre)
        If c Is Nothing OrElse CStr(c.Attribute(XSI + "nil")) = "true" Then Return Nothing
        Return c.Value
    End Function

    ' An element of the reply's data type; Nothing goes out as xsi:nil, as the proxy's IsNullable members expect.
    Private Function Elemento(strNombre As String, strValor As String) As XElement
        If strValor Is Nothing Then Return New XElement(XSD + strNombre, New XAttribute(XSI + "nil", "true"))
        Return New XElement(XSD + strNombre, strValor)
    End Function
End Module
