' Defines nine record types that are carried as XML under one shared XML namespace: several
' status-and-message responses, a two-field request, a receipt acknowledgment, an address nested
' inside an issuer record, a result carrying binary payloads, a PDF response and a three-string
' custom field. Each class keeps its values in private backing fields and exposes them through
' properties. Each setter writes its field and then raises PropertyChanged with that property's
' own name. XmlSerializer attributes on the properties fix the element order, nil output and
' base64 encoding. Integer and Date elements are paired with an XmlIgnore'd Specified flag that
' decides whether the element is written, so callers must set the value and the flag together.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace com.sf.ws.Utilerias
    
    ''' <summary>
    ''' The XmlType namespace places every element of this type in the shared namespace, so a
    ''' payload using another namespace will not bind to these properties. XmlInclude lets the
    ''' serializer accept or emit any of the four listed types wherever a Response is declared,
    ''' marking the element with xsi:type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ResponseTimbres)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ResponseFecha)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ResponseManifiesto)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ResponseContratosEmisores))>  _
    Public Class Response
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for mensaje; it starts as Nothing until a setter or the deserializer
        ''' assigns it.
        ''' </summary>
        Private mensajeField As String
        
        Private statusField As Integer
        
        ''' <summary>
        ''' Tracks whether status takes part in XML. It starts False, so a fresh instance omits
        ''' status even after status is set, unless this is also made True.
        ''' </summary>
        Private statusFieldSpecified As Boolean
        
        ''' <summary>
        ''' IsNullable makes a Nothing value come out as an empty element with xsi:nil="true"
        ''' instead of being dropped. Order 0 places it before status.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
                Me.RaisePropertyChanged("mensaje")
            End Set
        End Property
        
        ''' <summary>
        ''' Integer cannot be Nothing, so there is no IsNullable here. Whether the element appears
        ''' at all is left to statusSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                ' Only the value changes here; statusSpecified is untouched. Assigning status = 5
                ' alone still yields XML with no status element.
                Me.statusField = value
                Me.RaisePropertyChanged("status")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer matches this property to status by the "Specified" suffix. When writing,
        ''' it emits status only if this is True. When reading, it sets this to True when a status
        ''' element is present. XmlIgnore keeps the flag itself out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property statusSpecified() As Boolean
            Get
                Return Me.statusFieldSpecified
            End Get
            Set
                Me.statusFieldSpecified = value
                Me.RaisePropertyChanged("statusSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners attach here, for example for data binding. Setters also run during
        ''' deserialization, but on a fresh instance that no handler can have joined yet.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so types derived from Response can notify through the same event. RaiseEvent
        ''' does nothing when no handler is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Fires even when the new value equals the old one, because no setter compares values
            ' before calling this.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Has the same two elements and order as Response, but inherits only Object. It is therefore
    ''' not interchangeable with Response and is not covered by Response's XmlInclude list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class ResponseEnvio
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private mensajeField As String
        
        Private statusField As Integer
        
        ''' <summary>
        ''' Same role as in Response: False by default, so status is left out of serialized output
        ''' until this is set.
        ''' </summary>
        Private statusFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
                Me.RaisePropertyChanged("mensaje")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                ' Leaves statusSpecified unchanged, so both must be set for status to be sent.
                Me.statusField = value
                Me.RaisePropertyChanged("status")
            End Set
        End Property
        
        ''' <summary>
        ''' Paired with status by name. Renaming either property breaks the pairing, and status then
        ''' always serializes.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property statusSpecified() As Boolean
            Get
                Return Me.statusFieldSpecified
            End Get
            Set
                Me.statusFieldSpecified = value
                Me.RaisePropertyChanged("statusSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Creates a new PropertyChangedEventArgs on every call and passes Me as the sender.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Both elements are strings, so this type needs no Specified flags. A Nothing value is written
    ''' as nil rather than omitted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class ParametrosEliminarContrato
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private emisorRFCField As String
        
        ''' <summary>
        ''' Held as String, not Date. The serializer writes whatever text is stored, with no date
        ''' parsing or formatting, so the caller controls its exact format.
        ''' </summary>
        Private fechaContratoField As String
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property emisorRFC() As String
            Get
                Return Me.emisorRFCField
            End Get
            Set
                Me.emisorRFCField = value
                Me.RaisePropertyChanged("emisorRFC")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 places fechaContrato after emisorRFC in the element sequence, regardless of how
        ''' the properties are declared.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property fechaContrato() As String
            Get
                Return Me.fechaContratoField
            End Get
            Set
                Me.fechaContratoField = value
                Me.RaisePropertyChanged("fechaContrato")
            End Set
        End Property
        
        ''' <summary>
        ''' Raised by each of the two setters with its own property name.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Seven elements in Order 0 to 6. Two of them, fechaRecepcion and status, are value-typed and
    ''' have their own Specified flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class AcuseRecepcion
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private certificateField As String
        
        Private digestField As String
        
        ''' <summary>
        ''' Nullable(Of Date) together with IsNullable and a Specified flag gives three outcomes.
        ''' Flag False omits the element. Flag True with Nothing writes an xsi:nil element. Flag
        ''' True with a date writes an xs:dateTime value.
        ''' </summary>
        Private fechaRecepcionField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Set to True by the serializer when a fechaRecepcion element is read, including a nil
        ''' one. The flag therefore tells an absent element apart from an explicit nil.
        ''' </summary>
        Private fechaRecepcionFieldSpecified As Boolean
        
        Private mensajeField As String
        
        Private signatureField As String
        
        Private statusField As Integer
        
        Private statusFieldSpecified As Boolean
        
        Private uuidField As String
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property certificate() As String
            Get
                Return Me.certificateField
            End Get
            Set
                Me.certificateField = value
                Me.RaisePropertyChanged("certificate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property digest() As String
            Get
                Return Me.digestField
            End Get
            Set
                Me.digestField = value
                Me.RaisePropertyChanged("digest")
            End Set
        End Property
        
        ''' <summary>
        ''' Example: fechaRecepcion = Nothing with fechaRecepcionSpecified = True gives
        ''' &lt;fechaRecepcion xsi:nil="true"/&gt;. With the flag False, nothing is written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=2)>  _
        Public Property fechaRecepcion() As System.Nullable(Of Date)
            Get
                Return Me.fechaRecepcionField
            End Get
            Set
                Me.fechaRecepcionField = value
                Me.RaisePropertyChanged("fechaRecepcion")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. The serializer consults it only through the
        ''' naming convention.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fechaRecepcionSpecified() As Boolean
            Get
                Return Me.fechaRecepcionFieldSpecified
            End Get
            Set
                Me.fechaRecepcionFieldSpecified = value
                Me.RaisePropertyChanged("fechaRecepcionSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=3)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
                Me.RaisePropertyChanged("mensaje")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=4)>  _
        Public Property signature() As String
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
                Me.RaisePropertyChanged("signature")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 5 puts status between signature and uuid. A value of 0 is still written when
        ''' statusSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("status")
            End Set
        End Property
        
        ''' <summary>
        ''' Each Specified flag is independent, so setting this does not affect
        ''' fechaRecepcionSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property statusSpecified() As Boolean
            Get
                Return Me.statusFieldSpecified
            End Get
            Set
                Me.statusFieldSpecified = value
                Me.RaisePropertyChanged("statusSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Last in the sequence at Order 6. XmlSerializer rejects a type where only some serialized
        ''' members carry Order, so any added property needs its own Order value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=6)>  _
        Public Property uuid() As String
            Get
                Return Me.uuidField
            End Get
            Set
                Me.uuidField = value
                Me.RaisePropertyChanged("uuid")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by all nine setters of this class, each passing the matching property name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Eight string elements in Order 0 to 7, all nillable. Nothing here is value-typed, so there
    ''' are no Specified flags, and a Nothing field always appears as an xsi:nil element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class DireccionFiscal
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private calleField As String
        
        Private ciudadField As String
        
        Private codigoPostalField As String
        
        Private coloniaField As String
        
        Private estadoField As String
        
        ''' <summary>
        ''' noExt and noInt are strings, so any text is kept verbatim with no numeric conversion by
        ''' the serializer.
        ''' </summary>
        Private noExtField As String
        
        Private noIntField As String
        
        Private paisField As String
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property calle() As String
            Get
                Return Me.calleField
            End Get
            Set
                Me.calleField = value
                Me.RaisePropertyChanged("calle")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property ciudad() As String
            Get
                Return Me.ciudadField
            End Get
            Set
                Me.ciudadField = value
                Me.RaisePropertyChanged("ciudad")
            End Set
        End Property
        
        ''' <summary>
        ''' Also a string, so the serializer sends stored characters exactly as given.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=2)>  _
        Public Property codigoPostal() As String
            Get
                Return Me.codigoPostalField
            End Get
            Set
                Me.codigoPostalField = value
                Me.RaisePropertyChanged("codigoPostal")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=3)>  _
        Public Property colonia() As String
            Get
                Return Me.coloniaField
            End Get
            Set
                Me.coloniaField = value
                Me.RaisePropertyChanged("colonia")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=4)>  _
        Public Property estado() As String
            Get
                Return Me.estadoField
            End Get
            Set
                Me.estadoField = value
                Me.RaisePropertyChanged("estado")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=5)>  _
        Public Property noExt() As String
            Get
                Return Me.noExtField
            End Get
            Set
                Me.noExtField = value
                Me.RaisePropertyChanged("noExt")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=6)>  _
        Public Property noInt() As String
            Get
                Return Me.noIntField
            End Get
            Set
                Me.noIntField = value
                Me.RaisePropertyChanged("noInt")
            End Set
        End Property
        
        ''' <summary>
        ''' Last element at Order 7.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=7)>  _
        Public Property pais() As String
            Get
                Return Me.paisField
            End Get
            Set
                Me.paisField = value
                Me.RaisePropertyChanged("pais")
            End Set
        End Property
        
        ''' <summary>
        ''' Raised only for this instance's own properties. An Emisor holding this address is not
        ''' notified when these fields change.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Combines a nested DireccionFiscal element with four string elements. All five are nillable
    ''' references, so no Specified flags exist.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class Emisor
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds a reference to a DireccionFiscal object rather than a copy. Edits made through
        ''' another reference to the same address are seen here too.
        ''' </summary>
        Private domicilioFiscalField As DireccionFiscal
        
        Private emailField As String
        
        Private nombreComercialField As String
        
        Private razonSocialField As String
        
        Private rfcField As String
        
        ''' <summary>
        ''' Serialized as a child element holding DireccionFiscal's own eight elements. When
        ''' Nothing, it becomes a single xsi:nil element with no children.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property domicilioFiscal() As DireccionFiscal
            Get
                Return Me.domicilioFiscalField
            End Get
            Set
                ' Fires only when a different address object is assigned. Changing a field inside
                ' the current address raises the event on that DireccionFiscal, not here.
                Me.domicilioFiscalField = value
                Me.RaisePropertyChanged("domicilioFiscal")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
                Me.RaisePropertyChanged("email")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=2)>  _
        Public Property nombreComercial() As String
            Get
                Return Me.nombreComercialField
            End Get
            Set
                Me.nombreComercialField = value
                Me.RaisePropertyChanged("nombreComercial")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=3)>  _
        Public Property razonSocial() As String
            Get
                Return Me.razonSocialField
            End Get
            Set
                Me.razonSocialField = value
                Me.RaisePropertyChanged("razonSocial")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=4)>  _
        Public Property rfc() As String
            Get
                Return Me.rfcField
            End Get
            Set
                Me.rfcField = value
                Me.RaisePropertyChanged("rfc")
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners wanting address edits must subscribe to the nested DireccionFiscal separately.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Eleven elements in Order 0 to 10. Two are byte arrays written as base64. Three are
    ''' value-typed (fechaCancelacion, fechaTimbrado, status), each gated by its own Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class CFDIResultadoCertificacion
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private cadenaOriginalField As String
        
        Private certificadoSATField As String
        
        ''' <summary>
        ''' Raw bytes. The base64 form exists only in the XML.
        ''' </summary>
        Private cfdiTimbradoField() As Byte
        
        ''' <summary>
        ''' Nullable date whose presence in XML is governed by fechaCancelacionSpecified, not by
        ''' whether it holds a value.
        ''' </summary>
        Private fechaCancelacionField As System.Nullable(Of Date)
        
        Private fechaCancelacionFieldSpecified As Boolean
        
        Private fechaTimbradoField As System.Nullable(Of Date)
        
        Private fechaTimbradoFieldSpecified As Boolean
        
        Private mensajeField As String
        
        Private qrCodeField() As Byte
        
        Private selloSATField As String
        
        Private statusField As Integer
        
        Private statusFieldSpecified As Boolean
        
        Private uuidField As String
        
        Private versionTFDField As String
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property cadenaOriginal() As String
            Get
                Return Me.cadenaOriginalField
            End Get
            Set
                Me.cadenaOriginalField = value
                Me.RaisePropertyChanged("cadenaOriginal")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property certificadoSAT() As String
            Get
                Return Me.certificadoSATField
            End Get
            Set
                Me.certificadoSATField = value
                Me.RaisePropertyChanged("certificadoSAT")
            End Set
        End Property
        
        ''' <summary>
        ''' DataType base64Binary turns the bytes into base64 text. Every 3 bytes become 4
        ''' characters, with padding at the end, so 3 bytes give 4 characters and 10 bytes give 16.
        ''' Nothing gives an xsi:nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true, Order:=2)>  _
        Public Property cfdiTimbrado() As Byte()
            Get
                ' Returns the stored array itself, so changing its contents through this reference
                ' raises no PropertyChanged.
                Return Me.cfdiTimbradoField
            End Get
            Set
                ' Stores the caller's array reference. Later edits the caller makes to that array
                ' are reflected here without notification.
                Me.cfdiTimbradoField = value
                Me.RaisePropertyChanged("cfdiTimbrado")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=3)>  _
        Public Property fechaCancelacion() As System.Nullable(Of Date)
            Get
                Return Me.fechaCancelacionField
            End Get
            Set
                Me.fechaCancelacionField = value
                Me.RaisePropertyChanged("fechaCancelacion")
            End Set
        End Property
        
        ''' <summary>
        ''' Must be True for fechaCancelacion to be written. It is True after reading XML that
        ''' contains the element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fechaCancelacionSpecified() As Boolean
            Get
                Return Me.fechaCancelacionFieldSpecified
            End Get
            Set
                Me.fechaCancelacionFieldSpecified = value
                Me.RaisePropertyChanged("fechaCancelacionSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Follows the same three-way rule as fechaCancelacion: omitted, nil or dated, depending on
        ''' its flag and value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=4)>  _
        Public Property fechaTimbrado() As System.Nullable(Of Date)
            Get
                Return Me.fechaTimbradoField
            End Get
            Set
                Me.fechaTimbradoField = value
                Me.RaisePropertyChanged("fechaTimbrado")
            End Set
        End Property
        
        ''' <summary>
        ''' Independent of fechaCancelacionSpecified, so one date can be sent while the other is
        ''' omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fechaTimbradoSpecified() As Boolean
            Get
                Return Me.fechaTimbradoFieldSpecified
            End Get
            Set
                Me.fechaTimbradoFieldSpecified = value
                Me.RaisePropertyChanged("fechaTimbradoSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=5)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
                Me.RaisePropertyChanged("mensaje")
            End Set
        End Property
        
        ''' <summary>
        ''' Second base64 byte array at Order 6. It follows the same encoding and reference rules as
        ''' cfdiTimbrado.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true, Order:=6)>  _
        Public Property qrCode() As Byte()
            Get
                Return Me.qrCodeField
            End Get
            Set
                Me.qrCodeField = value
                Me.RaisePropertyChanged("qrCode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=7)>  _
        Public Property selloSAT() As String
            Get
                Return Me.selloSATField
            End Get
            Set
                Me.selloSATField = value
                Me.RaisePropertyChanged("selloSAT")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 8 places status after selloSAT. It is written only when statusSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("status")
            End Set
        End Property
        
        ''' <summary>
        ''' False on a new instance, so status must be paired with this flag to appear in output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property statusSpecified() As Boolean
            Get
                Return Me.statusFieldSpecified
            End Get
            Set
                Me.statusFieldSpecified = value
                Me.RaisePropertyChanged("statusSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=9)>  _
        Public Property uuid() As String
            Get
                Return Me.uuidField
            End Get
            Set
                Me.uuidField = value
                Me.RaisePropertyChanged("uuid")
            End Set
        End Property
        
        ''' <summary>
        ''' Last element at Order 10. A new serialized property needs an Order value too, or the
        ''' serializer rejects the type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=10)>  _
        Public Property versionTFD() As String
            Get
                Return Me.versionTFDField
            End Get
            Set
                Me.versionTFDField = value
                Me.RaisePropertyChanged("versionTFD")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called from every setter of this class, including the three Specified flags, so flag
        ''' changes are observable too.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' A message, a base64 PDF payload and a gated status, in Order 0 to 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class ResponsePDF
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private mensajeField As String
        
        ''' <summary>
        ''' Kept as raw bytes. Base64 conversion happens only when XmlSerializer reads or writes.
        ''' </summary>
        Private pdfField() As Byte
        
        Private statusField As Integer
        
        Private statusFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
                Me.RaisePropertyChanged("mensaje")
            End Set
        End Property
        
        ''' <summary>
        ''' Example: a 30-byte array becomes 40 base64 characters in the pdf element. An empty array
        ''' gives an empty element, while Nothing gives xsi:nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true, Order:=1)>  _
        Public Property pdf() As Byte()
            Get
                Return Me.pdfField
            End Get
            Set
                Me.pdfField = value
                Me.RaisePropertyChanged("pdf")
            End Set
        End Property
        
        ''' <summary>
        ''' Appears after pdf only when statusSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("status")
            End Set
        End Property
        
        ''' <summary>
        ''' Paired with status by the Specified naming convention and excluded from XML by
        ''' XmlIgnore.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property statusSpecified() As Boolean
            Get
                Return Me.statusFieldSpecified
            End Get
            Set
                Me.statusFieldSpecified = value
                Me.RaisePropertyChanged("statusSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Three nillable string elements in Order 0 to 2, with no value-typed members and so no
    ''' Specified flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class CampoPersonalizado
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private etiquetaField As String
        
        Private nombreField As String
        
        Private valorField As String
        
        ''' <summary>
        ''' Order 0 puts etiqueta first, ahead of nombre and valor.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property etiqueta() As String
            Get
                Return Me.etiquetaField
            End Get
            Set
                Me.etiquetaField = value
                Me.RaisePropertyChanged("etiqueta")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property nombre() As String
            Get
                Return Me.nombreField
            End Get
            Set
                Me.nombreField = value
                Me.RaisePropertyChanged("nombre")
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as String, so the serializer does no type conversion on this value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=2)>  _
        Public Property valor() As String
            Get
                Return Me.valorField
            End Get
            Set
                Me.valorField = value
                Me.RaisePropertyChanged("valor")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shares the class pattern: a new event args object per call, with no check for an
        ''' unchanged value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
