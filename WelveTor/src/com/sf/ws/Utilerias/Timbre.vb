' Data classes and message wrappers for the buscar, getTimbres and agregarContrato operations of
' an XML web service. They hold values and raise change events, with no other logic. A caller
' fills a ParametrosBuscar and wraps it with user name and password in a buscarRequest. The
' serializer writes that request in attribute Order inside the wrapper element. The reply is read
' into a buscarResponse, whose ResponseBuscar carries an array of CFDIDatos records. getTimbres
' and agregarContrato follow the same request/response pairing. Value-type members are written
' only when their paired Specified flag is True, and that flag is set to True when the element
' arrives in a reply.
Namespace com.sf.ws.Utilerias

''' <summary>
''' Holds one record of a buscar reply. XmlType puts its elements in the schema namespace named in
''' the attribute, so the record must match that namespace when read. DebuggerStepThrough makes the
''' debugger step over all of its accessors.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd"), _
 System.Serializable()> _
Public Class CFDIDatos
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' The starting state is Nothing with canceladoFieldSpecified False. The two fields are set on
    ''' their own, so the flag can be True while the value is Nothing.
    ''' </summary>
    Private canceladoField As System.Nullable(Of Boolean)

    ''' <summary>
    ''' XmlSerializer reads this through canceladoSpecified. When it is False, no cancelado element
    ''' is written; when a reply contains the element, the reader sets it to True.
    ''' </summary>
    Private canceladoFieldSpecified As Boolean

    ''' <summary>
    ''' String fields need no Specified partner. With IsNullable on the property, a Nothing value is
    ''' written as an element marked xsi:nil instead of being left out.
    ''' </summary>
    Private emisorNombreField As String

    Private emisorRFCField As String

    ''' <summary>
    ''' Each nullable date below has its own flag, and the flags don't depend on each other. Reading
    ''' fechaCancelacion tells nothing about fechaEmision or fechaTimbrado.
    ''' </summary>
    Private fechaCancelacionField As System.Nullable(Of Date)

    Private fechaCancelacionFieldSpecified As Boolean

    Private fechaEmisionField As System.Nullable(Of Date)

    Private fechaEmisionFieldSpecified As Boolean

    Private fechaTimbradoField As System.Nullable(Of Date)

    Private fechaTimbradoFieldSpecified As Boolean

    Private folioField As String

    Private receptorNombreField As String

    Private receptorRFCField As String

    Private selloDigitalField As String

    Private selloSATField As String

    Private serieField As String

    ''' <summary>
    ''' A nullable Decimal keeps amounts exact. A reply with a nil total gives Nothing here while
    ''' totalSpecified is True.
    ''' </summary>
    Private totalField As System.Nullable(Of Decimal)

    Private totalFieldSpecified As Boolean

    Private uuidField As String

    ''' <summary>
    ''' Order sets the element sequence, 0 through 13 in this class, and it has to match what the
    ''' schema expects. Once any member has an Order, XmlSerializer needs one on every serialized
    ''' member of the class. IsNullable lets Nothing travel as xsi:nil.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=0)> _
    Public Property cancelado() As System.Nullable(Of Boolean)
        Get
            Return Me.canceladoField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.canceladoField = value
            ' The event is raised after the field is stored, so handlers that read the property
            ' see the new value. It fires even when the value is the same as before.
            Me.RaisePropertyChanged("cancelado")
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. The serializer still finds it by name,
    ''' member name plus Specified, and uses it to decide whether cancelado is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property canceladoSpecified() As Boolean
        Get
            Return Me.canceladoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.canceladoFieldSpecified = value
            Me.RaisePropertyChanged("canceladoSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=1)> _
    Public Property emisorNombre() As String
        Get
            Return Me.emisorNombreField
        End Get
        Set(ByVal value As String)
            Me.emisorNombreField = value
            Me.RaisePropertyChanged("emisorNombre")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=2)> _
    Public Property emisorRFC() As String
        Get
            Return Me.emisorRFCField
        End Get
        Set(ByVal value As String)
            Me.emisorRFCField = value
            Me.RaisePropertyChanged("emisorRFC")
        End Set
    End Property

    ''' <summary>
    ''' No DataType is given, so the value travels as xs:dateTime with its time of day.
    ''' ContratosEmisores.fecha keeps only the day.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=3)> _
    Public Property fechaCancelacion() As System.Nullable(Of Date)
        Get
            Return Me.fechaCancelacionField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.fechaCancelacionField = value
            Me.RaisePropertyChanged("fechaCancelacion")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property fechaCancelacionSpecified() As Boolean
        Get
            Return Me.fechaCancelacionFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fechaCancelacionFieldSpecified = value
            Me.RaisePropertyChanged("fechaCancelacionSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=4)> _
    Public Property fechaEmision() As System.Nullable(Of Date)
        Get
            Return Me.fechaEmisionField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.fechaEmisionField = value
            Me.RaisePropertyChanged("fechaEmision")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property fechaEmisionSpecified() As Boolean
        Get
            Return Me.fechaEmisionFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fechaEmisionFieldSpecified = value
            Me.RaisePropertyChanged("fechaEmisionSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=5)> _
    Public Property fechaTimbrado() As System.Nullable(Of Date)
        Get
            Return Me.fechaTimbradoField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.fechaTimbradoField = value
            Me.RaisePropertyChanged("fechaTimbrado")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property fechaTimbradoSpecified() As Boolean
        Get
            Return Me.fechaTimbradoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fechaTimbradoFieldSpecified = value
            Me.RaisePropertyChanged("fechaTimbradoSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=6)> _
    Public Property folio() As String
        Get
            Return Me.folioField
        End Get
        Set(ByVal value As String)
            Me.folioField = value
            Me.RaisePropertyChanged("folio")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=7)> _
    Public Property receptorNombre() As String
        Get
            Return Me.receptorNombreField
        End Get
        Set(ByVal value As String)
            Me.receptorNombreField = value
            Me.RaisePropertyChanged("receptorNombre")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=8)> _
    Public Property receptorRFC() As String
        Get
            Return Me.receptorRFCField
        End Get
        Set(ByVal value As String)
            Me.receptorRFCField = value
            Me.RaisePropertyChanged("receptorRFC")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=9)> _
    Public Property selloDigital() As String
        Get
            Return Me.selloDigitalField
        End Get
        Set(ByVal value As String)
            Me.selloDigitalField = value
            Me.RaisePropertyChanged("selloDigital")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=10)> _
    Public Property selloSAT() As String
        Get
            Return Me.selloSATField
        End Get
        Set(ByVal value As String)
            Me.selloSATField = value
            Me.RaisePropertyChanged("selloSAT")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=11)> _
    Public Property serie() As String
        Get
            Return Me.serieField
        End Get
        Set(ByVal value As String)
            Me.serieField = value
            Me.RaisePropertyChanged("serie")
        End Set
    End Property

    ''' <summary>
    ''' total has Order 12, which places it after serie and before uuid even though it is declared
    ''' among the numeric members.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=12)> _
    Public Property total() As System.Nullable(Of Decimal)
        Get
            Return Me.totalField
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            Me.totalField = value
            Me.RaisePropertyChanged("total")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property totalSpecified() As Boolean
        Get
            Return Me.totalFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.totalFieldSpecified = value
            Me.RaisePropertyChanged("totalSpecified")
        End Set
    End Property

    ''' <summary>
    ''' uuid closes the sequence at Order 13. A new member would need Order 14 or a renumbering that
    ''' still matches the schema.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=13)> _
    Public Property uuid() As String
        Get
            Return Me.uuidField
        End Get
        Set(ByVal value As String)
            Me.uuidField = value
            Me.RaisePropertyChanged("uuid")
        End Set
    End Property

    ''' <summary>
    ''' This event is declared on this class and not on Response. Types that inherit Response take
    ''' their notification from their base class.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Every setter in the class routes through here. RaiseEvent does nothing when no handler is
    ''' attached, so no null check is needed. The string must match the property name exactly, or
    ''' listeners bound by name will not react.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Reply of buscar. It does not inherit Response, so it declares its own mensaje and status next to
''' the record list.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd"), _
 System.Serializable()> _
Public Class ResponseBuscar
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' An Integer defaults to 0. After a reply is read, only cantidadSpecified tells an absent
    ''' cantidad from a real 0.
    ''' </summary>
    Private cantidadField As Integer

    Private cantidadFieldSpecified As Boolean

    ''' <summary>
    ''' The array is stored by reference. Changing its items later raises no PropertyChanged, and
    ''' only assigning a new array through cfdis does.
    ''' </summary>
    Private cfdisField() As CFDIDatos

    Private mensajeField As String

    Private statusField As Integer

    Private statusFieldSpecified As Boolean

    ''' <summary>
    ''' There is no IsNullable here because an Integer cannot be Nothing. Whether the element is
    ''' present is carried only by cantidadSpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property cantidad() As Integer
        Get
            Return Me.cantidadField
        End Get
        Set(ByVal value As Integer)
            Me.cantidadField = value
            Me.RaisePropertyChanged("cantidad")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property cantidadSpecified() As Boolean
        Get
            Return Me.cantidadFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.cantidadFieldSpecified = value
            Me.RaisePropertyChanged("cantidadSpecified")
        End Set
    End Property

    ''' <summary>
    ''' The explicit element name with no XmlArray attribute writes each CFDIDatos as a sibling
    ''' cfdis element directly in the reply, with no wrapping element. A reply with 3 records holds
    ''' 3 cfdis elements in a row. A Nothing entry is written as xsi:nil.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("cfdis", IsNullable:=True, Order:=1)> _
    Public Property cfdis() As CFDIDatos()
        Get
            Return Me.cfdisField
        End Get
        Set(ByVal value() As CFDIDatos)
            Me.cfdisField = value
            Me.RaisePropertyChanged("cfdis")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=2)> _
    Public Property mensaje() As String
        Get
            Return Me.mensajeField
        End Get
        Set(ByVal value As String)
            Me.mensajeField = value
            Me.RaisePropertyChanged("mensaje")
        End Set
    End Property

    ''' <summary>
    ''' status has Order 3, after mensaje. Like cantidad, an absent element leaves 0 here with
    ''' statusSpecified False, so check the flag before trusting the value.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property status() As Integer
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As Integer)
            Me.statusField = value
            Me.RaisePropertyChanged("status")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property statusSpecified() As Boolean
        Get
            Return Me.statusFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.statusFieldSpecified = value
            Me.RaisePropertyChanged("statusSpecified")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' This is a separate copy of the notification helper, not shared with CFDIDatos, because each
    ''' class implements INotifyPropertyChanged on its own.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Search filter sent inside buscarRequest. A value-type member is written only when its Specified
''' flag is True. Setting limit = 10 on its own sends nothing; the caller must also set
''' limitSpecified = True.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd"), _
 System.Serializable()> _
Public Class ParametrosBuscar
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' A nullable Boolean gives three states once canceladaSpecified is True: True, False, or an
    ''' element marked nil.
    ''' </summary>
    Private canceladaField As System.Nullable(Of Boolean)

    Private canceladaFieldSpecified As Boolean

    Private emisorNombreField As String

    Private emisorRFCField As String

    ''' <summary>
    ''' Each filter date has its own Specified flag. Setting a start date without its end date
    ''' writes only the start element.
    ''' </summary>
    Private fechaEmisionFinField As System.Nullable(Of Date)

    Private fechaEmisionFinFieldSpecified As Boolean

    Private fechaEmisionInicioField As System.Nullable(Of Date)

    Private fechaEmisionInicioFieldSpecified As Boolean

    Private fechaTimbradoFinField As System.Nullable(Of Date)

    Private fechaTimbradoFinFieldSpecified As Boolean

    Private fechaTimbradoInicioField As System.Nullable(Of Date)

    Private fechaTimbradoInicioFieldSpecified As Boolean

    Private folioField As String

    ''' <summary>
    ''' limit and offset are plain Integers. They can be left out through their flags, but they can
    ''' never be sent as nil.
    ''' </summary>
    Private limitField As Integer

    Private limitFieldSpecified As Boolean

    Private offsetField As Integer

    Private offsetFieldSpecified As Boolean

    Private receptorNombreField As String

    Private receptorRFCField As String

    Private serieField As String

    Private uuidField As String

    ''' <summary>
    ''' cancelada opens the filter sequence at Order 0. The properties follow alphabetical order,
    ''' not the grouping of the fields above.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=0)> _
    Public Property cancelada() As System.Nullable(Of Boolean)
        Get
            Return Me.canceladaField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.canceladaField = value
            Me.RaisePropertyChanged("cancelada")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property canceladaSpecified() As Boolean
        Get
            Return Me.canceladaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.canceladaFieldSpecified = value
            Me.RaisePropertyChanged("canceladaSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=1)> _
    Public Property emisorNombre() As String
        Get
            Return Me.emisorNombreField
        End Get
        Set(ByVal value As String)
            Me.emisorNombreField = value
            Me.RaisePropertyChanged("emisorNombre")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=2)> _
    Public Property emisorRFC() As String
        Get
            Return Me.emisorRFCField
        End Get
        Set(ByVal value As String)
            Me.emisorRFCField = value
            Me.RaisePropertyChanged("emisorRFC")
        End Set
    End Property

    ''' <summary>
    ''' Fin has Order 3 and Inicio has Order 4, so the end date is written before the start date.
    ''' The sequence follows the attribute, not the logical order of a range.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=3)> _
    Public Property fechaEmisionFin() As System.Nullable(Of Date)
        Get
            Return Me.fechaEmisionFinField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.fechaEmisionFinField = value
            Me.RaisePropertyChanged("fechaEmisionFin")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property fechaEmisionFinSpecified() As Boolean
        Get
            Return Me.fechaEmisionFinFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fechaEmisionFinFieldSpecified = value
            Me.RaisePropertyChanged("fechaEmisionFinSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=4)> _
    Public Property fechaEmisionInicio() As System.Nullable(Of Date)
        Get
            Return Me.fechaEmisionInicioField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.fechaEmisionInicioField = value
            Me.RaisePropertyChanged("fechaEmisionInicio")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property fechaEmisionInicioSpecified() As Boolean
        Get
            Return Me.fechaEmisionInicioFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fechaEmisionInicioFieldSpecified = value
            Me.RaisePropertyChanged("fechaEmisionInicioSpecified")
        End Set
    End Property

    ''' <summary>
    ''' The same Fin-before-Inicio order applies to the timbrado range, at Orders 5 and 6.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=5)> _
    Public Property fechaTimbradoFin() As System.Nullable(Of Date)
        Get
            Return Me.fechaTimbradoFinField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.fechaTimbradoFinField = value
            Me.RaisePropertyChanged("fechaTimbradoFin")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property fechaTimbradoFinSpecified() As Boolean
        Get
            Return Me.fechaTimbradoFinFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fechaTimbradoFinFieldSpecified = value
            Me.RaisePropertyChanged("fechaTimbradoFinSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=6)> _
    Public Property fechaTimbradoInicio() As System.Nullable(Of Date)
        Get
            Return Me.fechaTimbradoInicioField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.fechaTimbradoInicioField = value
            Me.RaisePropertyChanged("fechaTimbradoInicio")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property fechaTimbradoInicioSpecified() As Boolean
        Get
            Return Me.fechaTimbradoInicioFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fechaTimbradoInicioFieldSpecified = value
            Me.RaisePropertyChanged("fechaTimbradoInicioSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=7)> _
    Public Property folio() As String
        Get
            Return Me.folioField
        End Get
        Set(ByVal value As String)
            Me.folioField = value
            Me.RaisePropertyChanged("folio")
        End Set
    End Property

    ''' <summary>
    ''' limit has no IsNullable because an Integer has no Nothing state. If limitSpecified stays
    ''' False, a value set here is never sent.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=8)> _
    Public Property limit() As Integer
        Get
            Return Me.limitField
        End Get
        Set(ByVal value As Integer)
            Me.limitField = value
            Me.RaisePropertyChanged("limit")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property limitSpecified() As Boolean
        Get
            Return Me.limitFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.limitFieldSpecified = value
            Me.RaisePropertyChanged("limitSpecified")
        End Set
    End Property

    ''' <summary>
    ''' offset works like limit. Setting offset = 20 takes effect only when offsetSpecified is True
    ''' as well.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=9)> _
    Public Property offset() As Integer
        Get
            Return Me.offsetField
        End Get
        Set(ByVal value As Integer)
            Me.offsetField = value
            Me.RaisePropertyChanged("offset")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property offsetSpecified() As Boolean
        Get
            Return Me.offsetFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.offsetFieldSpecified = value
            Me.RaisePropertyChanged("offsetSpecified")
        End Set
    End Property

    ''' <summary>
    ''' The string filters at Orders 10 to 13 need no flag. A Nothing value is still written, as an
    ''' element marked nil.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=10)> _
    Public Property receptorNombre() As String
        Get
            Return Me.receptorNombreField
        End Get
        Set(ByVal value As String)
            Me.receptorNombreField = value
            Me.RaisePropertyChanged("receptorNombre")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=11)> _
    Public Property receptorRFC() As String
        Get
            Return Me.receptorRFCField
        End Get
        Set(ByVal value As String)
            Me.receptorRFCField = value
            Me.RaisePropertyChanged("receptorRFC")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=12)> _
    Public Property serie() As String
        Get
            Return Me.serieField
        End Get
        Set(ByVal value As String)
            Me.serieField = value
            Me.RaisePropertyChanged("serie")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=13)> _
    Public Property uuid() As String
        Get
            Return Me.uuidField
        End Get
        Set(ByVal value As String)
            Me.uuidField = value
            Me.RaisePropertyChanged("uuid")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' This helper raises the event for both the filter values and their Specified flags, so a
    ''' listener sees two notifications when a caller sets a pair.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' One contract entry listed in ResponseContratosEmisores.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd"), _
 System.Serializable()> _
Public Class ContratosEmisores
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    Private fechaField As System.Nullable(Of Date)

    Private fechaFieldSpecified As Boolean

    ''' <summary>
    ''' A nullable Long with its own flag. A reply may send folios as nil, which gives Nothing with
    ''' foliosSpecified True.
    ''' </summary>
    Private foliosField As System.Nullable(Of Long)

    Private foliosFieldSpecified As Boolean

    Private rfcField As String

    Private tipoContratoField As String

    ''' <summary>
    ''' DataType date writes xs:date, so only the calendar day travels and any time of day is
    ''' dropped. A value read back has its time part at midnight.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", IsNullable:=True, Order:=0)> _
    Public Property fecha() As System.Nullable(Of Date)
        Get
            Return Me.fechaField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.fechaField = value
            Me.RaisePropertyChanged("fecha")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property fechaSpecified() As Boolean
        Get
            Return Me.fechaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fechaFieldSpecified = value
            Me.RaisePropertyChanged("fechaSpecified")
        End Set
    End Property

    ''' <summary>
    ''' folios has no DataType, so it is written as an ordinary long.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=1)> _
    Public Property folios() As System.Nullable(Of Long)
        Get
            Return Me.foliosField
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            Me.foliosField = value
            Me.RaisePropertyChanged("folios")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property foliosSpecified() As Boolean
        Get
            Return Me.foliosFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.foliosFieldSpecified = value
            Me.RaisePropertyChanged("foliosSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=2)> _
    Public Property rfc() As String
        Get
            Return Me.rfcField
        End Get
        Set(ByVal value As String)
            Me.rfcField = value
            Me.RaisePropertyChanged("rfc")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=3)> _
    Public Property tipoContrato() As String
        Get
            Return Me.tipoContratoField
        End Get
        Set(ByVal value As String)
            Me.tipoContratoField = value
            Me.RaisePropertyChanged("tipoContrato")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Reply listing contracts. It inherits Response, so the RaisePropertyChanged called below and the
''' PropertyChanged event come from Response.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd"), _
 System.Serializable()> _
Public Class ResponseContratosEmisores
    Inherits Response

    ''' <summary>
    ''' As in ResponseBuscar, 0 here is not meaningful unless cantidadSpecified is True.
    ''' </summary>
    Private cantidadField As Integer

    Private cantidadFieldSpecified As Boolean

    Private contratosEmisorField() As ContratosEmisores

    ''' <summary>
    ''' Order starts again at 0 because it ranks only the members declared in this class.
    ''' XmlSerializer writes the inherited Response members before these.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property cantidad() As Integer
        Get
            Return Me.cantidadField
        End Get
        Set(ByVal value As Integer)
            Me.cantidadField = value
            Me.RaisePropertyChanged("cantidad")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property cantidadSpecified() As Boolean
        Get
            Return Me.cantidadFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.cantidadFieldSpecified = value
            Me.RaisePropertyChanged("cantidadSpecified")
        End Set
    End Property

    ''' <summary>
    ''' Each entry is written as its own contratosEmisor element, singular and with no wrapper, even
    ''' though the property type is an array of ContratosEmisores.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("contratosEmisor", IsNullable:=True, Order:=1)> _
    Public Property contratosEmisor() As ContratosEmisores()
        Get
            Return Me.contratosEmisorField
        End Get
        Set(ByVal value() As ContratosEmisores)
            Me.contratosEmisorField = value
            Me.RaisePropertyChanged("contratosEmisor")
        End Set
    End Property
End Class

''' <summary>
''' Reply that carries a single date on top of the members inherited from Response.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd"), _
 System.Serializable()> _
Public Class ResponseFecha
    Inherits Response

    Private fechaField As System.Nullable(Of Date)

    Private fechaFieldSpecified As Boolean

    ''' <summary>
    ''' fecha has no DataType here, so it keeps its time of day, unlike ContratosEmisores.fecha.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=0)> _
    Public Property fecha() As System.Nullable(Of Date)
        Get
            Return Me.fechaField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.fechaField = value
            Me.RaisePropertyChanged("fecha")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property fechaSpecified() As Boolean
        Get
            Return Me.fechaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fechaFieldSpecified = value
            Me.RaisePropertyChanged("fechaSpecified")
        End Set
    End Property
End Class

''' <summary>
''' Reply that carries a file's bytes on top of the members inherited from Response.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd"), _
 System.Serializable()> _
Public Class ResponseManifiesto
    Inherits Response

    Private manifiestoContentField() As Byte

    ''' <summary>
    ''' base64Binary turns every 3 bytes into 4 characters, so a 300-byte manifest travels as 400
    ''' characters. Nothing is written as nil rather than as an empty element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=True, Order:=0)> _
    Public Property manifiestoContent() As Byte()
        Get
            Return Me.manifiestoContentField
        End Get
        Set(ByVal value() As Byte)
            Me.manifiestoContentField = value
            Me.RaisePropertyChanged("manifiestoContent")
        End Set
    End Property
End Class

''' <summary>
''' Message contract for getTimbres. IsWrapped puts the three body members inside one getTimbres
''' element in the operation namespace, in Order 0 to 2. Unlike the data classes, these are public
''' fields with no change notification.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ServiceModel.MessageContractAttribute(WrapperName:="getTimbres", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=True)> _
Public Class getTimbresRequest

    ''' <summary>
    ''' Credentials travel as ordinary body elements of each request, so every call must supply them
    ''' again.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0), System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public usuario As String

    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1), System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public password As String

    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2), System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public rfcEmisor As String

    ''' <summary>
    ''' The parameterless constructor lets the serializer create an instance when it reads a
    ''' message. The other constructor is for callers.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The arguments are copied into the fields in the same order as their Order values, with no
    ''' checks. Nothing passes through and is written as nil.
    ''' </summary>
    Public Sub New(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String)
        MyBase.New()
        Me.usuario = usuario
        Me.password = password
        Me.rfcEmisor = rfcEmisor
    End Sub
End Class

''' <summary>
''' Wrapper for the getTimbres reply, with a single body member in the operation namespace.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ServiceModel.MessageContractAttribute(WrapperName:="getTimbresResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=True)> _
Public Class getTimbresResponse

    ''' <summary>
    ''' return is in brackets because it is a reserved word in Visual Basic. The element on the wire
    ''' is still named return.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0), System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public [return] As ResponseTimbres

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal [return] As ResponseTimbres)
        MyBase.New()
        Me.[return] = [return]
    End Sub
End Class

''' <summary>
''' Message contract for buscar. The filter object goes in after the two credential fields, at Order
''' 2.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ServiceModel.MessageContractAttribute(WrapperName:="buscar", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=True)> _
Public Class buscarRequest

    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0), System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public usuario As String

    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1), System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public password As String

    ''' <summary>
    ''' If parametros is Nothing, the element is written as nil and no filter members are sent at
    ''' all.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2), System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public parametros As ParametrosBuscar

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The ParametrosBuscar is stored by reference. Changes made to it before the call is sent are
    ''' still serialized.
    ''' </summary>
    Public Sub New(ByVal usuario As String, ByVal password As String, ByVal parametros As ParametrosBuscar)
        MyBase.New()
        Me.usuario = usuario
        Me.password = password
        Me.parametros = parametros
    End Sub
End Class

''' <summary>
''' Wrapper for the buscar reply.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ServiceModel.MessageContractAttribute(WrapperName:="buscarResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=True)> _
Public Class buscarResponse

    ''' <summary>
    ''' A nil return element leaves this field Nothing. Check it before reading cfdis, cantidad or
    ''' status.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0), System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public [return] As ResponseBuscar

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal [return] As ResponseBuscar)
        MyBase.New()
        Me.[return] = [return]
    End Sub
End Class

''' <summary>
''' Message contract for agregarContrato, with four body members at Orders 0 to 3.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ServiceModel.MessageContractAttribute(WrapperName:="agregarContrato", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=True)> _
Public Class agregarContratoRequest

    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0), System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public usuario As String

    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1), System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public password As String

    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2), System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public rfcEmisor As String

    ''' <summary>
    ''' A Long field without IsNullable and without a Specified flag is always written. If it is
    ''' never set, 0 is sent.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3)> _
    Public timbres As Long

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' timbres comes last to match its Order 3. The three strings are stored unchecked, as in the
    ''' other request constructors.
    ''' </summary>
    Public Sub New(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String, ByVal timbres As Long)
        MyBase.New()
        Me.usuario = usuario
        Me.password = password
        Me.rfcEmisor = rfcEmisor
        Me.timbres = timbres
    End Sub
End Class

''' <summary>
''' Wrapper for the agregarContrato reply.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ServiceModel.MessageContractAttribute(WrapperName:="agregarContratoResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=True)> _
Public Class agregarContratoResponse

    ''' <summary>
    ''' This reply is typed as the base Response only, so no operation-specific data comes back from
    ''' agregarContrato beyond what Response carries.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0), System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public [return] As Response

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal [return] As Response)
        MyBase.New()
        Me.[return] = [return]
    End Sub
End Class
End Namespace
