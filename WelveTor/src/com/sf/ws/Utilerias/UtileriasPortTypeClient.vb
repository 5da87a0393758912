' Client-side proxy for a SOAP utility service, built on WCF's ClientBase, that lets the program
' query stamp and folio balances, register issuers and users, add or remove contracts, render and
' email PDFs, and check document status. Every operation comes as a pair: an interface method that
' passes a complete request message straight to the WCF channel, and a convenience overload that
' fills that message from plain arguments and returns only its return member. Control always goes
' convenience overload, then interface method, then Channel, then the service. No state is kept
' between calls apart from the channel that ClientBase owns, so credentials must be supplied on
' every call.
Namespace com.sf.ws.Utilerias
''' <summary>
''' DebuggerStepThrough makes the debugger step over every member of this class, so breakpoints set
''' inside these wrappers are not stopped at during step-in; to debug a call, break in the caller or
''' examine the request object it passes.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class UtileriasPortTypeClient
    Inherits System.ServiceModel.ClientBase(Of WelveTor.com.sf.ws.Utilerias.UtileriasPortType)
    Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType

    ''' <summary>
    ''' Takes binding and address from the application's configuration file, which must contain
    ''' exactly one client endpoint for this contract; otherwise ClientBase throws at construction
    ''' time.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Picks the client endpoint with this name from the configuration file, which is useful when
    ''' more than one endpoint for the contract is configured.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String)
        MyBase.New(endpointConfigurationName)
    End Sub

    ''' <summary>
    ''' Uses the named configured endpoint but replaces its address with this string, which
    ''' ClientBase parses as a URI, so a malformed value fails here and not at the first call.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    ''' <summary>
    ''' Same as the string overload except the caller supplies a ready EndpointAddress, which can
    ''' also carry identity or headers.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    ''' <summary>
    ''' Needs no configuration file at all: the binding and address come entirely from code, so all
    ''' transport, security and size limits must be set on the binding object before it is passed
    ''' in.
    ''' </summary>
    Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(binding, remoteAddress)
    End Sub

    ''' <summary>
    ''' Hidden from default IntelliSense by EditorBrowsable Advanced because callers normally use
    ''' the convenience overload below; this member is the interface implementation that the
    ''' overload and any code holding a UtileriasPortType reference reach.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function getTimbres(ByVal request As WelveTor.com.sf.ws.Utilerias.getTimbresRequest) As WelveTor.com.sf.ws.Utilerias.getTimbresResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.getTimbres
        ' ClientBase creates and opens the channel on first access to Channel; any communication
        ' error or service fault thrown here passes unchanged to the caller, because no method in
        ' this class catches exceptions.
        Return MyBase.Channel.getTimbres(request)
    End Function

    ''' <summary>
    ''' Shows the pattern every convenience overload follows: with usuario, password and rfcEmisor,
    ''' a new getTimbresRequest gets those three fields, is sent, and only the ResponseTimbres
    ''' inside the reply is handed back, with the message wrapper thrown away.
    ''' </summary>
    Public Function getTimbres(ByVal usuario As System.String, ByVal password As System.String, ByVal rfcEmisor As System.String) As WelveTor.com.sf.ws.Utilerias.ResponseTimbres
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.getTimbresRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.rfcEmisor = rfcEmisor
        ' The call goes through the interface by casting Me, which resolves to the Implements
        ' member above; calling getTimbres on Me with the request object would also match that
        ' overload, but the cast keeps every wrapper uniform, and ping needs it.
        Dim response As WelveTor.com.sf.ws.Utilerias.getTimbresResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).getTimbres(requestObj)
        ' Return is escaped in brackets because it is a reserved word in Visual Basic; the value
        ' is whatever the reply message holds, including Nothing if the service left it out.
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function buscar(ByVal request As WelveTor.com.sf.ws.Utilerias.buscarRequest) As WelveTor.com.sf.ws.Utilerias.buscarResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.buscar
        Return MyBase.Channel.buscar(request)
    End Function

    ''' <summary>
    ''' The search criteria travel as one ParametrosBuscar object, so adding a filter means setting
    ''' a property on that object, not changing this signature.
    ''' </summary>
    Public Function buscar(ByVal usuario As System.String, ByVal password As System.String, ByVal parametros As WelveTor.com.sf.ws.Utilerias.ParametrosBuscar) As WelveTor.com.sf.ws.Utilerias.ResponseBuscar
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.buscarRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.parametros = parametros
        Dim response As WelveTor.com.sf.ws.Utilerias.buscarResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).buscar(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function agregarContrato(ByVal request As WelveTor.com.sf.ws.Utilerias.agregarContratoRequest) As WelveTor.com.sf.ws.Utilerias.agregarContratoResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.agregarContrato
        Return MyBase.Channel.agregarContrato(request)
    End Function

    ''' <summary>
    ''' The timbres count is an Int64, so callers passing an Integer widen implicitly; the service's
    ''' reply arrives as the shared Response type that several registration calls return.
    ''' </summary>
    Public Function agregarContrato(ByVal usuario As System.String, ByVal password As System.String, ByVal rfcEmisor As System.String, ByVal timbres As System.Int64) As WelveTor.com.sf.ws.Utilerias.Response
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.agregarContratoRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.rfcEmisor = rfcEmisor
        requestObj.timbres = timbres
        Dim response As WelveTor.com.sf.ws.Utilerias.agregarContratoResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).agregarContrato(requestObj)
        Return response.[return]
    End Function

    ''' <summary>
    ''' The types here are written without namespace qualification; they resolve because this class
    ''' lives in the same com.sf.ws.Utilerias namespace as the request and response types.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function agregarContratoTipo(ByVal request As agregarContratoTipoRequest) As agregarContratoTipoResponse Implements UtileriasPortType.agregarContratoTipo
        Return MyBase.Channel.agregarContratoTipo(request)
    End Function

    ''' <summary>
    ''' Differs from agregarContrato by sending a tipoContrato Int32 as well as an Int64 quantity,
    ''' which is named folios here and not timbres.
    ''' </summary>
    Public Function agregarContratoTipo(ByVal usuario As System.String, ByVal password As System.String, ByVal rfcEmisor As System.String, ByVal folios As System.Int64, ByVal tipoContrato As System.Int32) As Response
        Dim requestObj As New agregarContratoTipoRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.rfcEmisor = rfcEmisor
        requestObj.folios = folios
        requestObj.tipoContrato = tipoContrato
        Dim response As agregarContratoTipoResponse = CType(Me, UtileriasPortType).agregarContratoTipo(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function generarPDF(ByVal request As WelveTor.com.sf.ws.Utilerias.generarPDFRequest) As WelveTor.com.sf.ws.Utilerias.generarPDFResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.generarPDF
        Return MyBase.Channel.generarPDF(request)
    End Function

    ''' <summary>
    ''' Renders a PDF for the document identified by uuid; the Boolean usarDisenoPersonalizado
    ''' chooses a custom design on or off, whereas obtenerPDF below names a specific design by its
    ''' Int64 id.
    ''' </summary>
    Public Function generarPDF(ByVal usuario As System.String, ByVal password As System.String, ByVal uuid As System.String, ByVal camposPersonalizados() As WelveTor.com.sf.ws.Utilerias.CampoPersonalizado, ByVal usarDisenoPersonalizado As System.Boolean) As WelveTor.com.sf.ws.Utilerias.ResponsePDF
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.generarPDFRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.uuid = uuid
        requestObj.camposPersonalizados = camposPersonalizados
        requestObj.usarDisenoPersonalizado = usarDisenoPersonalizado
        Dim response As WelveTor.com.sf.ws.Utilerias.generarPDFResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).generarPDF(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function obtenerPDF(ByVal request As WelveTor.com.sf.ws.Utilerias.obtenerPDFRequest) As WelveTor.com.sf.ws.Utilerias.obtenerPDFResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.obtenerPDF
        Return MyBase.Channel.obtenerPDF(request)
    End Function

    ''' <summary>
    ''' Takes the same uuid and custom fields as generarPDF and returns the same ResponsePDF type,
    ''' so a caller can switch between the two by replacing only the last argument.
    ''' </summary>
    Public Function obtenerPDF(ByVal usuario As System.String, ByVal password As System.String, ByVal uuid As System.String, ByVal camposPersonalizados() As WelveTor.com.sf.ws.Utilerias.CampoPersonalizado, ByVal idDiseno As System.Int64) As WelveTor.com.sf.ws.Utilerias.ResponsePDF
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.obtenerPDFRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.uuid = uuid
        requestObj.camposPersonalizados = camposPersonalizados
        requestObj.idDiseno = idDiseno
        Dim response As WelveTor.com.sf.ws.Utilerias.obtenerPDFResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).obtenerPDF(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function getEstatusCFDIBase64(ByVal request As WelveTor.com.sf.ws.Utilerias.getEstatusCFDIBase64Request) As WelveTor.com.sf.ws.Utilerias.getEstatusCFDIBase64Response Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.getEstatusCFDIBase64
        Return MyBase.Channel.getEstatusCFDIBase64(request)
    End Function

    ''' <summary>
    ''' Variant of getEstatusCFDI that carries the document as a Base64 string in place of raw
    ''' bytes; both return CFDIResultadoCertificacion, so callers pick whichever form they already
    ''' hold.
    ''' </summary>
    Public Function getEstatusCFDIBase64(ByVal usuario As System.String, ByVal password As System.String, ByVal cfdiBase64 As System.String) As WelveTor.com.sf.ws.Utilerias.CFDIResultadoCertificacion
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.getEstatusCFDIBase64Request
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.cfdiBase64 = cfdiBase64
        Dim response As WelveTor.com.sf.ws.Utilerias.getEstatusCFDIBase64Response = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).getEstatusCFDIBase64(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function agregarEmisor(ByVal request As WelveTor.com.sf.ws.Utilerias.agregarEmisorRequest) As WelveTor.com.sf.ws.Utilerias.agregarEmisorResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.agregarEmisor
        Return MyBase.Channel.agregarEmisor(request)
    End Function

    ''' <summary>
    ''' The manifest is sent as a raw byte array together with its extensionManifiesto string, so
    ''' the service receives the file type separately from the content.
    ''' </summary>
    Public Function agregarEmisor(ByVal usuario As System.String, ByVal password As System.String, ByVal rfc As System.String, ByVal razonSocial As System.String, ByVal nombreComercial As System.String, ByVal manifiesto() As Byte, ByVal extensionManifiesto As System.String) As WelveTor.com.sf.ws.Utilerias.Response
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.agregarEmisorRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.rfc = rfc
        requestObj.razonSocial = razonSocial
        requestObj.nombreComercial = nombreComercial
        requestObj.manifiesto = manifiesto
        requestObj.extensionManifiesto = extensionManifiesto
        Dim response As WelveTor.com.sf.ws.Utilerias.agregarEmisorResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).agregarEmisor(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function getFecha(ByVal request As WelveTor.com.sf.ws.Utilerias.getFechaRequest) As WelveTor.com.sf.ws.Utilerias.getFechaResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.getFecha
        Return MyBase.Channel.getFecha(request)
    End Function

    ''' <summary>
    ''' The only operation whose request carries no credentials; the empty getFechaRequest is still
    ''' built and sent, and the Nullable result means callers must test HasValue before reading the
    ''' date.
    ''' </summary>
    Public Function getFecha() As System.Nullable(Of System.DateTime)
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.getFechaRequest
        Dim response As WelveTor.com.sf.ws.Utilerias.getFechaResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).getFecha(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function agregarEmisorBase64(ByVal request As WelveTor.com.sf.ws.Utilerias.agregarEmisorBase64Request) As WelveTor.com.sf.ws.Utilerias.agregarEmisorBase64Response Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.agregarEmisorBase64
        Return MyBase.Channel.agregarEmisorBase64(request)
    End Function

    ''' <summary>
    ''' Identical to agregarEmisor except that the manifest arrives already encoded as a Base64
    ''' string, which is placed into manifiestoBase64 unchanged.
    ''' </summary>
    Public Function agregarEmisorBase64(ByVal usuario As System.String, ByVal password As System.String, ByVal rfc As System.String, ByVal razonSocial As System.String, ByVal nombreComercial As System.String, ByVal manifiestoBase64 As System.String, ByVal extensionManifiesto As System.String) As WelveTor.com.sf.ws.Utilerias.Response
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.agregarEmisorBase64Request
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.rfc = rfc
        requestObj.razonSocial = razonSocial
        requestObj.nombreComercial = nombreComercial
        requestObj.manifiestoBase64 = manifiestoBase64
        requestObj.extensionManifiesto = extensionManifiesto
        Dim response As WelveTor.com.sf.ws.Utilerias.agregarEmisorBase64Response = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).agregarEmisorBase64(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function getFoliosImplementacion(ByVal request As WelveTor.com.sf.ws.Utilerias.getFoliosImplementacionRequest) As WelveTor.com.sf.ws.Utilerias.getFoliosImplementacionResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.getFoliosImplementacion
        Return MyBase.Channel.getFoliosImplementacion(request)
    End Function

    ''' <summary>
    ''' Asks for folios by tipoContrato without an issuer RFC, unlike getFoliosEmisor, and shares
    ''' ResponseTimbres as its reply type with the stamp queries.
    ''' </summary>
    Public Function getFoliosImplementacion(ByVal usuario As System.String, ByVal password As System.String, ByVal tipoContrato As System.Int32) As WelveTor.com.sf.ws.Utilerias.ResponseTimbres
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.getFoliosImplementacionRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.tipoContrato = tipoContrato
        Dim response As WelveTor.com.sf.ws.Utilerias.getFoliosImplementacionResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).getFoliosImplementacion(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function generarManifiesto(ByVal request As WelveTor.com.sf.ws.Utilerias.generarManifiestoRequest) As WelveTor.com.sf.ws.Utilerias.generarManifiestoResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.generarManifiesto
        Return MyBase.Channel.generarManifiesto(request)
    End Function

    ''' <summary>
    ''' Sends a whole Emisor object and returns a ResponseManifiesto, the same Emisor type
    ''' agregarEmisorFirmaFiel takes, so one populated object can serve both calls.
    ''' </summary>
    Public Function generarManifiesto(ByVal usuario As System.String, ByVal password As System.String, ByVal emisor As WelveTor.com.sf.ws.Utilerias.Emisor) As WelveTor.com.sf.ws.Utilerias.ResponseManifiesto
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.generarManifiestoRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.emisor = emisor
        Dim response As WelveTor.com.sf.ws.Utilerias.generarManifiestoResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).generarManifiesto(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function registraFirmaManifiesto(ByVal request As WelveTor.com.sf.ws.Utilerias.registraFirmaManifiestoRequest) As WelveTor.com.sf.ws.Utilerias.registraFirmaManifiestoResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.registraFirmaManifiesto
        Return MyBase.Channel.registraFirmaManifiesto(request)
    End Function

    ''' <summary>
    ''' Two separate byte arrays travel together with the rfc: certificadoFIEL and firma, each set
    ''' on its own request field.
    ''' </summary>
    Public Function registraFirmaManifiesto(ByVal usuario As System.String, ByVal password As System.String, ByVal rfc As System.String, ByVal certificadoFIEL() As Byte, ByVal firma() As Byte) As WelveTor.com.sf.ws.Utilerias.Response
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.registraFirmaManifiestoRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.rfc = rfc
        requestObj.certificadoFIEL = certificadoFIEL
        requestObj.firma = firma
        Dim response As WelveTor.com.sf.ws.Utilerias.registraFirmaManifiestoResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).registraFirmaManifiesto(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function getFechaCorte(ByVal request As WelveTor.com.sf.ws.Utilerias.getFechaCorteRequest) As WelveTor.com.sf.ws.Utilerias.getFechaCorteResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.getFechaCorte
        Return MyBase.Channel.getFechaCorte(request)
    End Function

    ''' <summary>
    ''' Needs only the caller's credentials; the cut-off date comes back wrapped in ResponseFecha,
    ''' not as the Nullable DateTime that getFecha returns.
    ''' </summary>
    Public Function getFechaCorte(ByVal usuario As System.String, ByVal password As System.String) As WelveTor.com.sf.ws.Utilerias.ResponseFecha
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.getFechaCorteRequest
        requestObj.usuario = usuario
        requestObj.password = password
        Dim response As WelveTor.com.sf.ws.Utilerias.getFechaCorteResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).getFechaCorte(requestObj)
        Return response.[return]
    End Function

    ''' <summary>
    ''' This interface implementation carries a long prefixed name instead of ping, leaving the
    ''' short name for the String overload below; the Implements clause still maps it to
    ''' UtileriasPortType.ping.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function com_sf_ws_Utilerias_UtileriasPortType_ping(ByVal request As WelveTor.com.sf.ws.Utilerias.pingRequest) As WelveTor.com.sf.ws.Utilerias.pingResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.ping
        Return MyBase.Channel.ping(request)
    End Function

    Public Function ping(ByVal q As System.String) As System.String
        Dim inValue As WelveTor.com.sf.ws.Utilerias.pingRequest = New WelveTor.com.sf.ws.Utilerias.pingRequest()
        inValue.q = q
        ' Because no member named ping takes a pingRequest, the cast to the interface is the only
        ' way to reach the implementation above; removing it would make the call fail to compile.
        ' The q string is echoed or answered by the service without credentials.
        Dim retVal As WelveTor.com.sf.ws.Utilerias.pingResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).ping(inValue)
        Return retVal.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function consultaAcuseRecepcion(ByVal request As WelveTor.com.sf.ws.Utilerias.consultaAcuseRecepcionRequest) As WelveTor.com.sf.ws.Utilerias.consultaAcuseRecepcionResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.consultaAcuseRecepcion
        Return MyBase.Channel.consultaAcuseRecepcion(request)
    End Function

    ''' <summary>
    ''' Looks up the receipt for one document by uuid and returns the AcuseRecepcion object taken
    ''' from the reply.
    ''' </summary>
    Public Function consultaAcuseRecepcion(ByVal usuario As System.String, ByVal password As System.String, ByVal uuid As System.String) As WelveTor.com.sf.ws.Utilerias.AcuseRecepcion
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.consultaAcuseRecepcionRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.uuid = uuid
        Dim response As WelveTor.com.sf.ws.Utilerias.consultaAcuseRecepcionResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).consultaAcuseRecepcion(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function eliminaContratosEmisor(ByVal request As WelveTor.com.sf.ws.Utilerias.eliminaContratosEmisorRequest) As WelveTor.com.sf.ws.Utilerias.eliminaContratosEmisorResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.eliminaContratosEmisor
        Return MyBase.Channel.eliminaContratosEmisor(request)
    End Function

    ''' <summary>
    ''' Which contracts to remove is described entirely by the ParametrosEliminarContrato object,
    ''' and the outcome comes back as ResponseContratosEmisores.
    ''' </summary>
    Public Function eliminaContratosEmisor(ByVal usuario As System.String, ByVal password As System.String, ByVal parametros As WelveTor.com.sf.ws.Utilerias.ParametrosEliminarContrato) As WelveTor.com.sf.ws.Utilerias.ResponseContratosEmisores
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.eliminaContratosEmisorRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.parametros = parametros
        Dim response As WelveTor.com.sf.ws.Utilerias.eliminaContratosEmisorResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).eliminaContratosEmisor(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function getTimbresImplementacion(ByVal request As WelveTor.com.sf.ws.Utilerias.getTimbresImplementacionRequest) As WelveTor.com.sf.ws.Utilerias.getTimbresImplementacionResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.getTimbresImplementacion
        Return MyBase.Channel.getTimbresImplementacion(request)
    End Function

    ''' <summary>
    ''' Takes only credentials, so it reports stamps at the account level rather than for a given
    ''' issuer, as getTimbres does with its rfcEmisor.
    ''' </summary>
    Public Function getTimbresImplementacion(ByVal usuario As System.String, ByVal password As System.String) As WelveTor.com.sf.ws.Utilerias.ResponseTimbres
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.getTimbresImplementacionRequest
        requestObj.usuario = usuario
        requestObj.password = password
        Dim response As WelveTor.com.sf.ws.Utilerias.getTimbresImplementacionResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).getTimbresImplementacion(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function getEstatusCFDI(ByVal request As WelveTor.com.sf.ws.Utilerias.getEstatusCFDIRequest) As WelveTor.com.sf.ws.Utilerias.getEstatusCFDIResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.getEstatusCFDI
        Return MyBase.Channel.getEstatusCFDI(request)
    End Function

    ''' <summary>
    ''' Sends the document as raw bytes in the cfdi field; for a Base64 string use
    ''' getEstatusCFDIBase64, which fills cfdiBase64 instead.
    ''' </summary>
    Public Function getEstatusCFDI(ByVal usuario As System.String, ByVal password As System.String, ByVal cfdi() As Byte) As WelveTor.com.sf.ws.Utilerias.CFDIResultadoCertificacion
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.getEstatusCFDIRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.cfdi = cfdi
        Dim response As WelveTor.com.sf.ws.Utilerias.getEstatusCFDIResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).getEstatusCFDI(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function enviar(ByVal request As WelveTor.com.sf.ws.Utilerias.enviarRequest) As WelveTor.com.sf.ws.Utilerias.enviarResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.enviar
        Return MyBase.Channel.enviar(request)
    End Function

    ''' <summary>
    ''' Packs nine arguments into enviarRequest, among them recipient email, subject, body, whether
    ''' to attach the PDF, and the same custom-field and design options generarPDF takes, so one
    ''' call both renders and sends.
    ''' </summary>
    Public Function enviar(ByVal usuario As System.String, ByVal password As System.String, ByVal uuid As System.String, ByVal enviarPDF As System.Boolean, ByVal asunto As System.String, ByVal cuerpo As System.String, ByVal email As System.String, ByVal camposPersonalizados() As WelveTor.com.sf.ws.Utilerias.CampoPersonalizado, ByVal usarDisenoPersonalizado As System.Boolean) As WelveTor.com.sf.ws.Utilerias.ResponseEnvio
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.enviarRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.uuid = uuid
        requestObj.enviarPDF = enviarPDF
        requestObj.asunto = asunto
        requestObj.cuerpo = cuerpo
        requestObj.email = email
        requestObj.camposPersonalizados = camposPersonalizados
        requestObj.usarDisenoPersonalizado = usarDisenoPersonalizado
        Dim response As WelveTor.com.sf.ws.Utilerias.enviarResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).enviar(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function agregarUsuario(ByVal request As WelveTor.com.sf.ws.Utilerias.agregarUsuarioRequest) As WelveTor.com.sf.ws.Utilerias.agregarUsuarioResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.agregarUsuario
        Return MyBase.Channel.agregarUsuario(request)
    End Function

    ''' <summary>
    ''' Carries two sets of credentials: usuario and password authenticate the caller, while
    ''' emailUsuario and passwordUsuario belong to the account being created for rfcEmisor, with
    ''' admin setting its role.
    ''' </summary>
    Public Function agregarUsuario(ByVal usuario As System.String, ByVal password As System.String, ByVal rfcEmisor As System.String, ByVal emailUsuario As System.String, ByVal passwordUsuario As System.String, ByVal admin As System.Boolean) As WelveTor.com.sf.ws.Utilerias.Response
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.agregarUsuarioRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.rfcEmisor = rfcEmisor
        requestObj.emailUsuario = emailUsuario
        requestObj.passwordUsuario = passwordUsuario
        requestObj.admin = admin
        Dim response As WelveTor.com.sf.ws.Utilerias.agregarUsuarioResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).agregarUsuario(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function getFoliosEmisor(ByVal request As WelveTor.com.sf.ws.Utilerias.getFoliosEmisorRequest) As WelveTor.com.sf.ws.Utilerias.getFoliosEmisorResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.getFoliosEmisor
        Return MyBase.Channel.getFoliosEmisor(request)
    End Function

    ''' <summary>
    ''' Narrows the folio query to one issuer by rfcEmisor as well as by tipoContrato.
    ''' </summary>
    Public Function getFoliosEmisor(ByVal usuario As System.String, ByVal password As System.String, ByVal rfcEmisor As System.String, ByVal tipoContrato As System.Int32) As WelveTor.com.sf.ws.Utilerias.ResponseTimbres
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.getFoliosEmisorRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.rfcEmisor = rfcEmisor
        requestObj.tipoContrato = tipoContrato
        Dim response As WelveTor.com.sf.ws.Utilerias.getFoliosEmisorResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).getFoliosEmisor(requestObj)
        Return response.[return]
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Function agregarEmisorFirmaFiel(ByVal request As WelveTor.com.sf.ws.Utilerias.agregarEmisorFirmaFielRequest) As WelveTor.com.sf.ws.Utilerias.agregarEmisorFirmaFielResponse Implements WelveTor.com.sf.ws.Utilerias.UtileriasPortType.agregarEmisorFirmaFiel
        Return MyBase.Channel.agregarEmisorFirmaFiel(request)
    End Function

    ''' <summary>
    ''' Registers an issuer from a populated Emisor object, the same type generarManifiesto takes,
    ''' and returns the shared Response type.
    ''' </summary>
    Public Function agregarEmisorFirmaFiel(ByVal usuario As System.String, ByVal password As System.String, ByVal emisor As WelveTor.com.sf.ws.Utilerias.Emisor) As WelveTor.com.sf.ws.Utilerias.Response
        Dim requestObj As New WelveTor.com.sf.ws.Utilerias.agregarEmisorFirmaFielRequest
        requestObj.usuario = usuario
        requestObj.password = password
        requestObj.emisor = emisor
        Dim response As WelveTor.com.sf.ws.Utilerias.agregarEmisorFirmaFielResponse = CType(Me, WelveTor.com.sf.ws.Utilerias.UtileriasPortType).agregarEmisorFirmaFiel(requestObj)
        Return response.[return]
    End Function

End Class
End Namespace
