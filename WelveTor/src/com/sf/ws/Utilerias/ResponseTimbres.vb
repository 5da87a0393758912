Namespace com.sf.ws.Utilerias

''' <summary>
''' Response of getTimbres, getTimbresImplementacion, getFoliosEmisor and getFoliosImplementacion.
''' No caller reads more than the inherited status and message.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.7905"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com/xsd"), _
 System.Serializable()> _
Public Class ResponseTimbres
    Inherits Response
End Class

End Namespace
