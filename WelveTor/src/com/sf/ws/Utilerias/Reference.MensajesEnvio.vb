' Defines the wrapped request and response message bodies for seven operations of a remote SOAP
' service, with one class pair per operation, so that a client proxy can turn call arguments into
' XML bodies and read the replies back. Every request class starts with the same usuario and
' password members at Order 0 and 1, followed by the operation's own arguments. Every response
' class holds a single [return] member. The MessageContract wrapper names and the shared namespace
' fix the outer XML element, and each member's Order fixes the sequence of child elements, so the
' two must stay in step with the service's schema. The classes hold no logic: callers fill the
' fields directly or through the full constructor, and the serializer reads and writes them.
Imports System.Xml.Serialization

#Region "Start Wrapped Inner Types"

Namespace com.sf.ws.Utilerias
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="eliminaContratosEmisor", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Partial Public Class eliminaContratosEmisorRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public parametros As ParametrosEliminarContrato
        
        '''<remarks/>
        Public Sub New()
            ' The parameterless constructor lets the serializer create an empty instance and then
            ' fill its fields from incoming XML, so it must stay public. Fields start as Nothing
            ' here, and because of IsNullable true a Nothing string or object is written as an
            ' element marked nil rather than left out.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal parametros As ParametrosEliminarContrato)
            ' Fills all three body members in one call without checking any argument, so a Nothing
            ' parameter is kept as is and goes out as a nil element.
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            ' parametros is an object reference, so the request shares the caller's instance, and
            ' any change made to it before the call is what gets serialized.
            Me.parametros = parametros
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="eliminaContratosEmisorResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Partial Public Class eliminaContratosEmisorResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponseContratosEmisores
        
        '''<remarks/>
        Public Sub New()
            ' Used when reading a reply: the object is created empty, and then [return] is set
            ' from the single child of the eliminaContratosEmisorResponse wrapper.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal [return] As ResponseContratosEmisores)
            ' The brackets escape the Visual Basic keyword Return, which lets the field carry the
            ' same name as the element the service sends back.
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getTimbresImplementacion", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Partial Public Class getTimbresImplementacionRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        '''<remarks/>
        Public Sub New()
            ' getTimbresImplementacion takes only the credentials, so this request has just the
            ' two body members at Order 0 and 1.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal usuario As String, ByVal password As String)
            ' Stores the credentials without trimming or checks: an empty string is sent as an
            ' empty element, and Nothing is sent as a nil element.
            MyBase.New
            Me.usuario = usuario
            Me.password = password
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getTimbresImplementacionResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Partial Public Class getTimbresImplementacionResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponseTimbres
        
        '''<remarks/>
        Public Sub New()
            ' If the reply's return element is marked nil, [return] stays Nothing, so callers need
            ' to test it before reading its members.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal [return] As ResponseTimbres)
            ' ResponseTimbres is also the result type of getFoliosEmisorResponse, so code that
            ' reads one of these replies can read the other the same way.
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getEstatusCFDI", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Partial Public Class getEstatusCFDIRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)>  _
        Public cfdi() As Byte
        
        '''<remarks/>
        Public Sub New()
            ' cfdi stays Nothing until it is set, and with IsNullable true it then goes out as a
            ' nil element rather than an empty base64 string.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal cfdi() As Byte)
            ' DataType base64Binary makes the cfdi bytes travel as base64 text; for example, a
            ' 3-byte array becomes 4 base64 characters on the wire.
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            ' Arrays are reference types, so only the reference is stored, and bytes the caller
            ' changes after construction but before the call are the ones sent.
            Me.cfdi = cfdi
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getEstatusCFDIResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Partial Public Class getEstatusCFDIResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As CFDIResultadoCertificacion
        
        '''<remarks/>
        Public Sub New()
            ' The getEstatusCFDI reply is read into this object, and its
            ' CFDIResultadoCertificacion result lands in [return].
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal [return] As CFDIResultadoCertificacion)
            ' Lets a reply object be built from a result already in hand, for example in a test,
            ' without going through the serializer.
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="enviar", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Partial Public Class enviarRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public uuid As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3)>  _
        Public enviarPDF As Boolean
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public asunto As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public cuerpo As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public email As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=7),  _
         System.Xml.Serialization.XmlElementAttribute("camposPersonalizados", IsNullable:=true)>  _
        Public camposPersonalizados() As CampoPersonalizado
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=8)>  _
        Public usarDisenoPersonalizado As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' enviarPDF and usarDisenoPersonalizado are Booleans, so an instance built here sends
            ' False for both unless they are set; they have no IsNullable and can never be nil.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal uuid As String, ByVal enviarPDF As Boolean, ByVal asunto As String, ByVal cuerpo As String, ByVal email As String, ByVal camposPersonalizados() As CampoPersonalizado, ByVal usarDisenoPersonalizado As Boolean)
            ' The nine parameters line up one-to-one with body members Order 0 to 8 in the same
            ' sequence. Because asunto, cuerpo and email are all strings, swapping two of them in
            ' a positional call still compiles but sends the values in the wrong elements.
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            ' uuid is passed through as a plain string with no format check here, so any
            ' validation happens on the service side.
            Me.uuid = uuid
            Me.enviarPDF = enviarPDF
            Me.asunto = asunto
            Me.cuerpo = cuerpo
            Me.email = email
            ' XmlElementAttribute with its own name makes each array item a sibling
            ' camposPersonalizados element with no enclosing list element. An array of two items
            ' therefore produces two such elements in a row, and an empty array produces none.
            Me.camposPersonalizados = camposPersonalizados
            ' Set last to match its Order 8 position, after the custom fields at Order 7.
            Me.usarDisenoPersonalizado = usarDisenoPersonalizado
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="enviarResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Partial Public Class enviarResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponseEnvio
        
        '''<remarks/>
        Public Sub New()
            ' Receives the enviar reply, whose ResponseEnvio result is placed in [return] by the
            ' serializer.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal [return] As ResponseEnvio)
            ' Stores the given ResponseEnvio reference as it is, with no null check.
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarUsuario", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Partial Public Class agregarUsuarioRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public rfcEmisor As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public emailUsuario As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public passwordUsuario As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=5)>  _
        Public admin As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' admin is a Boolean value type, so a request built with this constructor sends False
            ' unless the field is set afterwards.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String, ByVal emailUsuario As String, ByVal passwordUsuario As String, ByVal admin As Boolean)
            ' usuario and password at Order 0 and 1 are the pair every request here starts with,
            ' while emailUsuario and passwordUsuario at Order 3 and 4 are separate arguments of
            ' this operation. All four are strings, so mixing them up in a positional call
            ' compiles without warning.
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            ' rfcEmisor sits at Order 2, between the two string pairs, and is also stored without
            ' any check.
            Me.rfcEmisor = rfcEmisor
            Me.emailUsuario = emailUsuario
            Me.passwordUsuario = passwordUsuario
            ' Assigning admin last has no effect on the wire order, which comes from the Order
            ' values and not from the assignment order.
            Me.admin = admin
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarUsuarioResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Partial Public Class agregarUsuarioResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As Response
        
        '''<remarks/>
        Public Sub New()
            ' The agregarUsuario reply uses the general Response type, which is also the result
            ' type of agregarEmisorFirmaFielResponse.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal [return] As Response)
            ' Wraps an existing Response, so the same object is shared rather than copied.
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFoliosEmisor", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Partial Public Class getFoliosEmisorRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public rfcEmisor As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3)>  _
        Public tipoContrato As Integer
        
        '''<remarks/>
        Public Sub New()
            ' tipoContrato is an Integer value type, so a request built here sends 0 unless it is
            ' set, and without IsNullable it is always written as a number.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String, ByVal tipoContrato As Integer)
            ' Takes the credentials, the rfcEmisor string and the integer contract type in Order 0
            ' to 3 sequence, and passes each value through unchanged.
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.rfcEmisor = rfcEmisor
            ' Any Integer value is accepted here, including negatives, and range checking is left
            ' to the service.
            Me.tipoContrato = tipoContrato
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFoliosEmisorResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Partial Public Class getFoliosEmisorResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponseTimbres
        
        '''<remarks/>
        Public Sub New()
            ' Same result type as getTimbresImplementacionResponse, but with a different wrapper
            ' name, so each reply class only matches its own operation's XML.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal [return] As ResponseTimbres)
            ' Copies the supplied ResponseTimbres reference into [return] with no validation.
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarEmisorFirmaFiel", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Partial Public Class agregarEmisorFirmaFielRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public emisor As Emisor
        
        '''<remarks/>
        Public Sub New()
            ' emisor starts as Nothing and is sent as a nil element if it is not assigned before
            ' the call.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal emisor As Emisor)
            ' Stores the credentials and the Emisor object. The Emisor is kept by reference, so
            ' whatever state it has when the message is serialized is what the service receives.
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            ' Emisor is the only argument beyond the credentials, so all of the operation's data
            ' travels inside that one object at Order 2.
            Me.emisor = emisor
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarEmisorFirmaFielResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Partial Public Class agregarEmisorFirmaFielResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As Response
        
        '''<remarks/>
        Public Sub New()
            ' Receives the agregarEmisorFirmaFiel reply, and the general Response result is placed
            ' in [return].
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal [return] As Response)
            ' As with the other reply classes, this constructor just stores the given result and
            ' does no checks.
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
End Namespace

#End Region
