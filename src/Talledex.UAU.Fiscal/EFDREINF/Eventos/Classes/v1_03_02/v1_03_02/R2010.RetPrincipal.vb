' Wraps one event object, of any of ten listed kinds, together with an optional XML-DSig signature
' in a Reinf root element.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.v1_03_02
<Serializable(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 XmlType(AnonymousType:=False),
 XmlRoot(IsNullable:=False)>
Public Class Reinf
   ''' <summary>
   ''' XmlChoiceIdentifier makes the serializer take the element name from EventElementName. Before
   ''' serializing, that property must hold the enum member matching the element whose listed type
   ''' Evento has, for example R2099 with a ReinfEvtFechaEvPer. On reading, the serializer fills
   ''' EventElementName from the element it finds.
   ''' </summary>
   <XmlChoiceIdentifier("EventElementName"),
    XmlElement("R1000", GetType(Contribuinte.ReinfEvtInfoContri)),
    XmlElement("R1070", GetType(TabelaProcesso.ReinfEvtTabProcesso)),
    XmlElement("R2010", GetType(TomadorServicos.ReinfEvtServTom)),
    XmlElement("R2020", GetType(PrestadorServicos.ReinfEvtServPrest)),
    XmlElement("R2040", GetType(RecursoRepassadoAssociacao.ReinfEvtAssocDespRep)),
    XmlElement("R2060", GetType(InfoCPRB.ReinfEvtCPRB)),
    XmlElement("R2070", GetType(PagamentosDiversos.ReinfEvtPgtosDivs)),
    XmlElement("R2098", GetType(ReaberturaEventoPeriodico.ReinfEvtReabreEvPer)),
    XmlElement("R2099", GetType(Fechamento.ReinfEvtFechaEvPer)),
    XmlElement("R9000", GetType(Exclusao.ReinfEvtExclusao))>
   Public Property Evento As Object

   ''' <summary>
   ''' XmlIgnore keeps this choice value out of the XML, so it exists only in memory to steer which
   ''' element name is used.
   ''' </summary>
   <XmlIgnore>
   Public Property EventElementName As EFDREINF.Enumeradores.EnEventoREINF

   <XmlElement(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
   Public Property Signature As Global.Talledex.UAU.Fiscal.Certificado.SignatureType

End Class
End Namespace
