' Maps the v1_04_02 Reinf envelope, which carries one event of any of ten types plus an optional
' XML signature, for XmlSerializer. Evento holds the event object and EventElementName names the
' element it is written under. The serializer reads the two together when writing, and fills both
' from the element it finds when reading XML.
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.Certificado


Namespace EFDREINF.Eventos.Classes.v1_04_02
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=False),
 System.Xml.Serialization.XmlRoot(IsNullable:=False)>
Partial Public Class Reinf

   ''' <summary>
   ''' The caller must set EventElementName to the value for the element listed with the object's
   ''' type, such as the R2010 value for a ReinfEvtServTom. A mismatch, or a type not listed here,
   ''' makes serialization fail.
   ''' </summary>
   <System.Xml.Serialization.XmlElementAttribute("R1000", GetType(Contribuinte.ReinfEvtInfoContri))>
   <System.Xml.Serialization.XmlElementAttribute("R2010", GetType(Eventos.Classes.v1_04_02.TomadorServicos.ReinfEvtServTom))>
   <System.Xml.Serialization.XmlElementAttribute("R2020", GetType(Eventos.Classes.v1_04_02.PrestadorServicos.ReinfEvtServPrest))>
   <System.Xml.Serialization.XmlElementAttribute("R2060", GetType(Eventos.Classes.v1_04_02.InfoCPRB.ReinfEvtCPRB))>
   <System.Xml.Serialization.XmlElementAttribute("R2070", GetType(Eventos.Classes.v1_04_02.PagamentosDiversos.ReinfEvtPgtosDivs))>
   <System.Xml.Serialization.XmlElementAttribute("R2098", GetType(Eventos.Classes.v1_04_02.ReaberturaEventoPeriodico.ReinfEvtReabreEvPer))>
   <System.Xml.Serialization.XmlElementAttribute("R2099", GetType(Eventos.Classes.v1_04_02.Fechamento.ReinfEvtFechaEvPer))>
   <System.Xml.Serialization.XmlElementAttribute("R1070", GetType(Eventos.Classes.v1_04_02.TabelaProcesso.ReinfEvtTabProcesso))>
   <System.Xml.Serialization.XmlElementAttribute("R9000", GetType(Eventos.Classes.v1_04_02.Exclusao.ReinfEvtExclusao))>
   <System.Xml.Serialization.XmlElementAttribute("R2040", GetType(Eventos.Classes.v1_04_02.RecursoRepassadoAssociacao.ReinfEvtAssocDespRep))>
   <System.Xml.Serialization.XmlChoiceIdentifierAttribute("EventElementName")>
   Public Property Evento As Object

   <System.Xml.Serialization.XmlIgnoreAttribute()>
   Public Property EventElementName As EnEventoREINF

   <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
   Public Property Signature As SignatureType

End Class
End Namespace
