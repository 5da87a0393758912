Option Strict Off
Option Explicit On

Imports System.Xml

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

    ' Nodo y atributo de trabajo al armar el complemento nomina12 sobre NominaComplemento.
    Private NodoXML As XmlElement
    Private atrCuenta As XmlAttribute

End Class
