' Defines a WCF service contract for a SOAP endpoint. A ChannelFactory or ClientBase built on it
' turns each method call into a request message and blocks until the matching reply arrives. Every
' operation follows one pattern: a single request wrapper type in, a single response wrapper type
' out, and XmlSerializer for both. Each action is urn: plus the operation name, and each reply
' action adds Response to it. The interface holds no state, so any order required between calls is
' set by the service and not by this code.
Namespace com.sf.ws.Utilerias
    ''' <summary>
    ''' ConfigurationName is the value that an endpoint's contract setting in application
    ''' configuration must match for WCF to bind to this interface. Namespace sets the XML namespace
    ''' of the messages and has to agree with the service's own description.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", ConfigurationName:="com.sf.ws.Utilerias.UtileriasPortType")>  _
    Public Interface UtileriasPortType
        
        ''' <summary>
        ''' WCF routes by the exact action string and checks the reply action. For example,
        ''' getTimbres sends urn:getTimbres and expects urn:getTimbresResponse back.
        ''' XmlSerializerFormat makes the wrapper types serialize according to their XML attributes.
        ''' MessageParameter names the returned value return.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:getTimbres", ReplyAction:="urn:getTimbresResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function getTimbres(ByVal request As getTimbresRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> getTimbresResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:buscar", ReplyAction:="urn:buscarResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function buscar(ByVal request As buscarRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> buscarResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:agregarContrato", ReplyAction:="urn:agregarContratoResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function agregarContrato(ByVal request As agregarContratoRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> agregarContratoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:agregarContratoTipo", ReplyAction:="urn:agregarContratoTipoResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function agregarContratoTipo(ByVal request As agregarContratoTipoRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> agregarContratoTipoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:generarPDF", ReplyAction:="urn:generarPDFResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function generarPDF(ByVal request As generarPDFRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> generarPDFResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:obtenerPDF", ReplyAction:="urn:obtenerPDFResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function obtenerPDF(ByVal request As obtenerPDFRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> obtenerPDFResponse
        
        ''' <summary>
        ''' This action is distinct from getEstatusCFDI, and each has its own request type. The
        ''' service tells them apart only by action string, so the two must not share one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:getEstatusCFDIBase64", ReplyAction:="urn:getEstatusCFDIBase64Response"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function getEstatusCFDIBase64(ByVal request As getEstatusCFDIBase64Request) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> getEstatusCFDIBase64Response
        
        ''' <summary>
        ''' agregarEmisor, agregarEmisorBase64 and agregarEmisorFirmaFiel are three separate
        ''' actions, each with its own request and response types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:agregarEmisor", ReplyAction:="urn:agregarEmisorResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function agregarEmisor(ByVal request As agregarEmisorRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> agregarEmisorResponse
        
        ''' <summary>
        ''' getFecha is the only operation here whose return value has no MessageParameter
        ''' attribute, so its result keeps WCF's default name instead of return.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:getFecha", ReplyAction:="urn:getFechaResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function getFecha(ByVal request As getFechaRequest) As getFechaResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:agregarEmisorBase64", ReplyAction:="urn:agregarEmisorBase64Response"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function agregarEmisorBase64(ByVal request As agregarEmisorBase64Request) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> agregarEmisorBase64Response
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:getFoliosImplementacion", ReplyAction:="urn:getFoliosImplementacionResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function getFoliosImplementacion(ByVal request As getFoliosImplementacionRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> getFoliosImplementacionResponse
        
        ''' <summary>
        ''' generarManifiesto and registraFirmaManifiesto are independent request-reply calls. This
        ''' contract does nothing to tie one to the other.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:generarManifiesto", ReplyAction:="urn:generarManifiestoResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function generarManifiesto(ByVal request As generarManifiestoRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> generarManifiestoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:registraFirmaManifiesto", ReplyAction:="urn:registraFirmaManifiestoResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function registraFirmaManifiesto(ByVal request As registraFirmaManifiestoRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> registraFirmaManifiestoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:getFechaCorte", ReplyAction:="urn:getFechaCorteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function getFechaCorte(ByVal request As getFechaCorteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> getFechaCorteResponse
        
        ''' <summary>
        ''' Like every operation in this contract, ping is request-reply rather than one-way. The
        ''' caller waits for a pingResponse, and if the binding's send timeout passes first, WCF
        ''' raises an exception.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:ping", ReplyAction:="urn:pingResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function ping(ByVal request As pingRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> pingResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:consultaAcuseRecepcion", ReplyAction:="urn:consultaAcuseRecepcionResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function consultaAcuseRecepcion(ByVal request As consultaAcuseRecepcionRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> consultaAcuseRecepcionResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:eliminaContratosEmisor", ReplyAction:="urn:eliminaContratosEmisorResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function eliminaContratosEmisor(ByVal request As eliminaContratosEmisorRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> eliminaContratosEmisorResponse
        
        ''' <summary>
        ''' Separate action from getTimbres, with its own wrapper types, even though the names share
        ''' a prefix.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:getTimbresImplementacion", ReplyAction:="urn:getTimbresImplementacionResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function getTimbresImplementacion(ByVal request As getTimbresImplementacionRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> getTimbresImplementacionResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:getEstatusCFDI", ReplyAction:="urn:getEstatusCFDIResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function getEstatusCFDI(ByVal request As getEstatusCFDIRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> getEstatusCFDIResponse
        
        ''' <summary>
        ''' enviar uses the same pattern: urn:enviar out, urn:enviarResponse expected back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:enviar", ReplyAction:="urn:enviarResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function enviar(ByVal request As enviarRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> enviarResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:agregarUsuario", ReplyAction:="urn:agregarUsuarioResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function agregarUsuario(ByVal request As agregarUsuarioRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> agregarUsuarioResponse
        
        ''' <summary>
        ''' getFoliosEmisor and getFoliosImplementacion are distinct actions. Renaming either one
        ''' here without matching the service breaks dispatch for that call only.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:getFoliosEmisor", ReplyAction:="urn:getFoliosEmisorResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function getFoliosEmisor(ByVal request As getFoliosEmisorRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> getFoliosEmisorResponse
        
        ''' <summary>
        ''' Last operation in the contract. Adding a new one means repeating the same three parts:
        ''' OperationContract with matching action strings, XmlSerializerFormat, and a pair of
        ''' request and response wrapper types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:agregarEmisorFirmaFiel", ReplyAction:="urn:agregarEmisorFirmaFielResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function agregarEmisorFirmaFiel(ByVal request As agregarEmisorFirmaFielRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> agregarEmisorFirmaFielResponse
        
    End Interface
    
End Namespace
