' Maps the v1_04_02 evtEspDesportivo event and its optional XML signature onto classes for
' XmlSerializer. EFDReinf wraps one ReinfEvtEspDesportivo, whose constructor sets each Specified
' flag to False, so ideEvento, ideContri and id are written only after the caller sets the
' matching flag to True.
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.Certificado
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.EspDesportivo
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategory("code")>
Partial Public Class EFDReinf

   ''' <summary>
   ''' With no Specified flag and no constructor to create it, this is written only once the caller
   ''' assigns it.
   ''' </summary>
   Public Property evtEspDesportivo As ReinfEvtEspDesportivo

   <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
   Public Property Signature As SignatureType

End Class


<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategory("code")>
Partial Public Class ReinfEvtEspDesportivo

   Sub New()
      Me.ideEventoSpecified = False
      Me.ideContriSpecified = False
      Me.idSpecified = False
   End Sub

   Public Property ideEvento As ReinfEvtEspDesportivoIdeEvento

   <XmlIgnoreAttribute()>
   Public Property ideEventoSpecified As Boolean

   Public Property ideContri As ReinfEvtEspDesportivoIdeContri

   <XmlIgnoreAttribute()>
   Public Property ideContriSpecified As Boolean


   ''' <summary>
   ''' id is written as an XML attribute of the event.
   ''' </summary>
   <XmlAttributeAttribute()>
   Public Property id As String

   <XmlIgnoreAttribute()>
   Public Property idSpecified As Boolean


End Class

End Namespace
