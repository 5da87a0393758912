' Defines the request and response message contracts that a WCF client channel turns into SOAP
' bodies and back, one pair per remote operation. The operations cover registering issuers and
' contract types, rendering or fetching PDFs, checking a document's status, reading server and
' cut-off dates, folio counts, generating and signing manifests, acknowledgment lookup, and a
' ping. In each pair the Request class names the operation's wrapper element and lists its ordered
' child elements, and the matching Response class carries a single return element that the proxy
' hands back to the caller. Every class has a parameterless constructor for deserialization, and
' every class with members also has a constructor that assigns them. No class validates its fields
' or shares state with another.
Imports System
Imports System.Diagnostics
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace com.sf.ws.Utilerias
    
    ''' <summary>
    ''' Serialized as a wrapper element named agregarContratoTipo in the service namespace. Because
    ''' IsWrapped is true, the five fields below are written as its children in their Order values 0
    ''' through 4. Renaming the wrapper or renumbering an Order changes the XML that the server has
    ''' to match.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarContratoTipo", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarContratoTipoRequest
        
        ''' <summary>
        ''' Under XmlSerializer rules, IsNullable true writes a Nothing value as an empty element
        ''' marked xsi:nil instead of leaving it out, so the element is present in every message.
        ''' usuario and password sit at Order 0 and 1 in every request in this file except
        ''' pingRequest and getFechaRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        ''' <summary>
        ''' Written as plain element text next to usuario. The class neither transforms nor checks
        ''' it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public rfcEmisor As String
        
        ''' <summary>
        ''' Value-type members have no IsNullable setting and are always written. After the
        ''' parameterless constructor folios holds 0, so an unassigned count is sent as 0 rather
        ''' than omitted.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3)>  _
        Public folios As Long
        
        ''' <summary>
        ''' Follows the same default rule: an unassigned tipoContrato is sent as 0. The same element
        ''' name and Integer type appear again in getFoliosImplementacionRequest at Order 2.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4)>  _
        Public tipoContrato As Integer
        
        ''' <summary>
        ''' The serializer needs this constructor to create an instance before filling the fields
        ''' from XML. The strings stay Nothing and the numbers stay 0 until they are assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments are positional and match the Order values. For example, New("u", "p", "RFC",
        ''' 100, 1) sends folios 100 and tipoContrato 1 as the fourth and fifth children.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String, ByVal folios As Long, ByVal tipoContrato As Integer)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.rfcEmisor = rfcEmisor
            Me.folios = folios
            Me.tipoContrato = tipoContrato
        End Sub
    End Class
    
    ''' <summary>
    ''' The wrapper name is the request's wrapper plus Response. The proxy reads the wrapper's
    ''' single return child into [return].
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarContratoTipoResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarContratoTipoResponse
        
        ''' <summary>
        ''' The brackets are needed because Return is a VB keyword; the XML element is still named
        ''' return. A nil element from the server leaves the field Nothing, so callers must check it
        ''' before use.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As Response
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As Response)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Has the same five-child layout as obtenerPDFRequest except for Order 4, which here is a
    ''' Boolean usarDisenoPersonalizado and there a Long idDiseno. Both operations answer with
    ''' ResponsePDF.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="generarPDF", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class generarPDFRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public uuid As String
        
        ''' <summary>
        ''' Giving an element name to an array field makes each CampoPersonalizado serialize as a
        ''' repeated sibling element called camposPersonalizados, with no enclosing container. An
        ''' empty array therefore writes none of them.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute("camposPersonalizados", IsNullable:=true)>  _
        Public camposPersonalizados() As CampoPersonalizado
        
        ''' <summary>
        ''' Holds False after the parameterless constructor and is always transmitted, so leaving it
        ''' unset is the same as asking for False.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4)>  _
        Public usarDisenoPersonalizado As Boolean
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arrays are reference types, so this stores the caller's array and not a copy. Changing
        ''' its items after construction but before the call changes what gets sent.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal uuid As String, ByVal camposPersonalizados() As CampoPersonalizado, ByVal usarDisenoPersonalizado As Boolean)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.uuid = uuid
            Me.camposPersonalizados = camposPersonalizados
            Me.usarDisenoPersonalizado = usarDisenoPersonalizado
        End Sub
    End Class
    
    ''' <summary>
    ''' Uses the same ResponsePDF return type as obtenerPDFResponse, so one routine can read the
    ''' result of either PDF operation.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="generarPDFResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class generarPDFResponse
        
        ''' <summary>
        ''' A nil return element deserializes to Nothing, so check the field before reading the PDF
        ''' result.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponsePDF
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As ResponsePDF)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Fetches a PDF for the document identified by uuid. Its layout mirrors generarPDFRequest,
    ''' with a numeric design identifier as the last child.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="obtenerPDF", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class obtenerPDFRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public uuid As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute("camposPersonalizados", IsNullable:=true)>  _
        Public camposPersonalizados() As CampoPersonalizado
        
        ''' <summary>
        ''' A Long with no nullable option, so 0 is sent whenever the caller does not set a design.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4)>  _
        Public idDiseno As Long
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Like the generarPDFRequest constructor, this keeps the caller's camposPersonalizados
        ''' array reference rather than a copy.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal uuid As String, ByVal camposPersonalizados() As CampoPersonalizado, ByVal idDiseno As Long)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.uuid = uuid
            Me.camposPersonalizados = camposPersonalizados
            Me.idDiseno = idDiseno
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="obtenerPDFResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class obtenerPDFResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponsePDF
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As ResponsePDF)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Carries the whole document as a string field rather than a byte array, so the caller must
    ''' Base64-encode it before construction. The serializer writes the string as ordinary element
    ''' text.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getEstatusCFDIBase64", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getEstatusCFDIBase64Request
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        ''' <summary>
        ''' No base64Binary DataType is set here, unlike the byte-array members elsewhere in this
        ''' file. A byte array passed through ToString would therefore not produce valid content;
        ''' use Convert.ToBase64String instead.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public cfdiBase64 As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal cfdiBase64 As String)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.cfdiBase64 = cfdiBase64
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps the result of the status query for one encoded document.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getEstatusCFDIBase64Response", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getEstatusCFDIBase64Response
        
        ''' <summary>
        ''' Holds Nothing when the server returns a nil element. Callers must test it before reading
        ''' CFDIResultadoCertificacion members.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As CFDIResultadoCertificacion
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As CFDIResultadoCertificacion)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the byte-array counterpart of agregarEmisorBase64Request. Both have seven children
    ''' in the same order and differ only at Order 5, where this class takes raw bytes and the other
    ''' takes a Base64 string.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarEmisor", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarEmisorRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public rfc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public razonSocial As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public nombreComercial As String
        
        ''' <summary>
        ''' DataType base64Binary makes the serializer encode the byte array as Base64 text on the
        ''' wire and decode it on the way back. For example, the bytes 1, 2 and 3 are written as
        ''' AQID.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)>  _
        Public manifiesto() As Byte
        
        ''' <summary>
        ''' Sent beside the manifest content in both add-issuer requests. Nothing here checks that
        ''' it matches the bytes or string supplied.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public extensionManifiesto As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameter order follows Order 0 to 6. The manifest array is stored by reference, so it
        ''' must not be reused for other data before the call completes.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal rfc As String, ByVal razonSocial As String, ByVal nombreComercial As String, ByVal manifiesto() As Byte, ByVal extensionManifiesto As String)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.rfc = rfc
            Me.razonSocial = razonSocial
            Me.nombreComercial = nombreComercial
            Me.manifiesto = manifiesto
            Me.extensionManifiesto = extensionManifiesto
        End Sub
    End Class
    
    ''' <summary>
    ''' Both add-issuer operations answer with this same Response-typed return, so result handling
    ''' can be shared.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarEmisorResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarEmisorResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As Response
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As Response)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' IsWrapped is false and there are no body members, so no wrapper element is written and the
    ''' request body is empty. Unlike most requests here, it sends no usuario or password.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class getFechaRequest
        
        ''' <summary>
        ''' This is the only constructor, because the message has nothing to assign.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' The response stays wrapped even though its request is not.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFechaResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getFechaResponse
        
        ''' <summary>
        ''' Combining Nullable(Of Date) with IsNullable true lets a nil element deserialize to a
        ''' value whose HasValue is False. Reading .Value in that case throws
        ''' InvalidOperationException, so check HasValue first.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As System.Nullable(Of Date)
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Accepts Nothing, which leaves the return without a value.
        ''' </summary>
        Public Sub New(ByVal [return] As System.Nullable(Of Date))
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Has the same order and element names as agregarEmisorRequest, except that Order 5 is named
    ''' manifiestoBase64 and typed String.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarEmisorBase64", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarEmisorBase64Request
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public rfc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public razonSocial As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public nombreComercial As String
        
        ''' <summary>
        ''' Unlike manifiesto, this field is written as plain text and never encoded by the
        ''' serializer. The caller must supply text that is already Base64, for instance from
        ''' Convert.ToBase64String on the manifest bytes.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public manifiestoBase64 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public extensionManifiesto As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Seven positional arguments matching Order 0 to 6. Passing raw file text instead of
        ''' Base64 is not detected here.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal rfc As String, ByVal razonSocial As String, ByVal nombreComercial As String, ByVal manifiestoBase64 As String, ByVal extensionManifiesto As String)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.rfc = rfc
            Me.razonSocial = razonSocial
            Me.nombreComercial = nombreComercial
            Me.manifiestoBase64 = manifiestoBase64
            Me.extensionManifiesto = extensionManifiesto
        End Sub
    End Class
    
    ''' <summary>
    ''' Its return type is shared with agregarEmisorResponse and the other operations that answer
    ''' with Response.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarEmisorBase64Response", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarEmisorBase64Response
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As Response
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As Response)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Has three children: the credentials and then tipoContrato, with no issuer field.
    ''' agregarContratoTipoRequest pairs the same tipoContrato with rfcEmisor and folios.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFoliosImplementacion", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getFoliosImplementacionRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        ''' <summary>
        ''' Always written, with a default of 0 after the parameterless constructor.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2)>  _
        Public tipoContrato As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal tipoContrato As Integer)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.tipoContrato = tipoContrato
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps the folio query result in a ResponseTimbres element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFoliosImplementacionResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getFoliosImplementacionResponse
        
        ''' <summary>
        ''' Nothing when the server returns nil, so check it before reading counts.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponseTimbres
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As ResponseTimbres)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' The issuer is passed as a complex Emisor element, whose members the serializer writes as
    ''' nested children. Their shape comes from the Emisor type, not from this class.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="generarManifiesto", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class generarManifiestoRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        ''' <summary>
        ''' If this is Nothing, IsNullable writes a nil emisor element rather than skipping it, so
        ''' the request still has three children.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public emisor As Emisor
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal emisor As Emisor)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.emisor = emisor
        End Sub
    End Class
    
    ''' <summary>
    ''' Returns the generated manifest inside a ResponseManifiesto element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="generarManifiestoResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class generarManifiestoResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponseManifiesto
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As ResponseManifiesto)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Both binary members use base64Binary, so certificadoFIEL and firma are written as Base64
    ''' text. The class does not check that the signature corresponds to the certificate or to the
    ''' rfc.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="registraFirmaManifiesto", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class registraFirmaManifiestoRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public rfc As String
        
        ''' <summary>
        ''' The bytes are encoded exactly as given. An empty array produces an empty element, while
        ''' Nothing produces a nil one.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)>  _
        Public certificadoFIEL() As Byte
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)>  _
        Public firma() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Both byte arrays are stored by reference, not copied.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal rfc As String, ByVal certificadoFIEL() As Byte, ByVal firma() As Byte)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.rfc = rfc
            Me.certificadoFIEL = certificadoFIEL
            Me.firma = firma
        End Sub
    End Class
    
    ''' <summary>
    ''' Registering a signed manifest answers with the same general Response used by the add-issuer
    ''' and add-contract operations.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="registraFirmaManifiestoResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class registraFirmaManifiestoResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As Response
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As Response)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Has the credentials as its only children, at Order 0 and 1.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFechaCorte", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getFechaCorteRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal usuario As String, ByVal password As String)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
        End Sub
    End Class
    
    ''' <summary>
    ''' Unlike getFechaResponse, which returns a bare nullable Date, this operation returns a
    ''' ResponseFecha object.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFechaCorteResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getFechaCorteResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponseFecha
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As ResponseFecha)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Like getFechaRequest it carries no credentials; its single child q is sent exactly as given.
    ''' The reply is a plain string.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ping", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class pingRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public q As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal q As String)
            MyBase.New
            Me.q = q
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pingResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class pingResponse
        
        ''' <summary>
        ''' A plain String: a nil element yields Nothing, so test for Nothing before using the
        ''' value.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Has the same three-string layout as getEstatusCFDIBase64Request, but the third child here is
    ''' an identifier (uuid) rather than a whole encoded document.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="consultaAcuseRecepcion", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class consultaAcuseRecepcionRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public uuid As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal uuid As String)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.uuid = uuid
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="consultaAcuseRecepcionResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class consultaAcuseRecepcionResponse
        
        ''' <summary>
        ''' Holds the AcuseRecepcion returned for the uuid, or Nothing when the element is nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As AcuseRecepcion
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given object as is; the serializer reads this field to build the return
        ''' child.
        ''' </summary>
        Public Sub New(ByVal [return] As AcuseRecepcion)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
End Namespace
