' Models the root element of an EFD-Reinf XML message, which carries one event and an XML digital
' signature. XmlSerializer writes Evento under the element name selected by EventElementName, so
' callers must set both to match before serializing.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.Certificado
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Contribuinte
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.InfoCPRB
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.PagamentosDiversos
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.PrestadorServicos
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.TomadorServicos
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.ReaberturaEventoPeriodico
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Fechamento
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.TabelaProcesso
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Exclusao
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.RecursoRepassadoAssociacao
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores

Namespace EFDREINF.Eventos.Classes

	<Serializable()>
	<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
	<System.ComponentModel.DesignerCategory("code")>
	<XmlType(AnonymousType:=False)>
	<XmlRoot(IsNullable:=False)>
	Public Class Reinf

		''' <summary>
		''' The XmlSerializer picks the element name from the EventElementName enum value that maps
		''' to one of these names. For example, a ReinfEvtServTom paired with the R2010 value is
		''' written as an R2010 element. A type that doesn't fit the chosen name makes serialization
		''' fail. On reading, the serializer fills EventElementName from the element it found.
		''' </summary>
		<XmlElementAttribute("R1000", GetType(ReinfEvtInfoContri))>
		<XmlElementAttribute("R2010", GetType(ReinfEvtServTom))>
		<XmlElementAttribute("R2020", GetType(ReinfEvtServPrest))>
		<XmlElementAttribute("R2060", GetType(ReinfEvtCPRB))>
		<XmlElementAttribute("R2070", GetType(ReinfEvtPgtosDivs))>
		<XmlElementAttribute("R2098", GetType(ReinfEvtReabreEvPer))>
		<XmlElementAttribute("R2099", GetType(ReinfEvtFechaEvPer))>
		<XmlElementAttribute("R1070", GetType(ReinfEvtTabProcesso))>
		<XmlElementAttribute("R9000", GetType(ReinfEvtExclusao))>
		<XmlElementAttribute("R2040", GetType(ReinfEvtAssocDespRep))>
		<XmlChoiceIdentifierAttribute("EventElementName")>
		Public Property Evento As Object

		''' <summary>
		''' This is kept out of the XML and only steers the choice mapping above.
		''' </summary>
		<XmlIgnoreAttribute()>
		Public Property EventElementName As EnEventoREINF

		''' <summary>
		''' The signature is written in the W3C XML-DSig namespace rather than the message's own
		''' namespace.
		''' </summary>
		<XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
		Public Property Signature As SignatureType

	End Class
End Namespace
