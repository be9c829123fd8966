' Defines the XmlSerializer shape of a signed event document: EFDReinf holds one evtEspDesportivo
' event beside an XML digital signature, and the event holds its ideEvento and ideContri blocks
' plus an id attribute. Each value is written only when its Specified flag is True, and the
' constructors start every flag False.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.EspDesportivo
<Serializable(),
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
   System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class EFDReinf
   Public Property evtEspDesportivo() As ReinfEvtEspDesportivo

   ''' <summary>
   ''' This namespace makes Signature serialize under the W3C XML-DSig namespace, whatever namespace
   ''' the event element uses.
   ''' </summary>
   <XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
   Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType

End Class

<Serializable(),
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
   System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtEspDesportivo
   Public Sub New()
      ideEventoSpecified = False
      ideContriSpecified = False
      idSpecified = False
   End Sub

   Public Property ideEvento() As ReinfEvtEspDesportivoIdeEvento

   <XmlIgnoreAttribute()> _
   Public Property ideEventoSpecified() As Boolean

    Public Property ideContri() As ReinfEvtEspDesportivoIdeContri

   <XmlIgnoreAttribute()> _
   Public Property ideContriSpecified() As Boolean

   ''' <summary>
   ''' Written as an attribute, and only when idSpecified is True.
   ''' </summary>
   <XmlAttributeAttribute()>
   Public Property id() As String

   <XmlIgnoreAttribute()> _
   Public Property idSpecified() As Boolean

End Class

<Serializable(),
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
   System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtEspDesportivoIdeContri
   Public Sub New()
      tpInscSpecified = False
      nrInscSpecified = False
      ideEstabSpecified = False
   End Sub

   ''' <summary>
   ''' tpInsc is a Byte, so its code must fit 0 through 255; nrInsc is a free string whose digits
   ''' and length are not checked here.
   ''' </summary>
   Public Property tpInsc() As Byte

   <XmlIgnoreAttribute()> _
   Public Property tpInscSpecified() As Boolean

   Public Property nrInsc() As String

   <XmlIgnoreAttribute()> _
   Public Property nrInscSpecified() As Boolean

    ''' <summary>
    ''' ideEstab nests a further block inside ideContri and is written only when ideEstabSpecified
    ''' is True and the object is not Nothing.
    ''' </summary>
    Public Property ideEstab() As ReinfEvtEspDesportivoIdeContriIdeEstab

   <XmlIgnoreAttribute()> _
   Public Property ideEstabSpecified() As Boolean

End Class
End Namespace
