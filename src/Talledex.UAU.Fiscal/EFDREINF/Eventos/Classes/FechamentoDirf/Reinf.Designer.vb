Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.ComponentModel
Imports System.Xml
Imports Talledex.UAU.Fiscal.Certificado

Namespace EFDREINF.Eventos.Classes.FechamentoDirf


	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
	 System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4099FechamentoDirf/v2_01_02"), _
	 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4099FechamentoDirf/v2_01_02", IsNullable:=False)> _
	Public Class Reinf

		Private _evtFech As New Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.FechamentoDirf.ReinfEvtFech

		Private _Signature As Talledex.UAU.Fiscal.Certificado.SignatureType

		Public Property evtFech() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.FechamentoDirf.ReinfEvtFech
			Get
				Return Me._evtFech
			End Get
			Set
				Me._evtFech = Value
			End Set
		End Property

		<XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
		Public Property Signature() As Talledex.UAU.Fiscal.Certificado.SignatureType
			Get
				Return Me._Signature
			End Get
			Set
				Me._Signature = Value
			End Set
		End Property
	End Class
End Namespace

Namespace EFDREINF.Eventos.Classes.FechamentoDirf    
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
	 System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4099FechamentoDirf/v2_01_02")> _
	Public Class ReinfEvtFech
		Inherits Object

		Private _ideEvento As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoPeriodico

		Private _ideEventoSpecified As Boolean

		Private _ideContri As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte

		Private _ideContriSpecified As Boolean

		Private _ideRespInf As ReinfEvtFechIdeRespInf

		Private _ideRespInfSpecified As Boolean

		Private _infoFech As ReinfEvtFechInfoFech

		Private _infoFechSpecified As Boolean

		Private _id As String

		Private _idSpecified As Boolean

		Public Sub New()
			ideEventoSpecified = False
			ideContriSpecified = False
			ideRespInfSpecified = False
			infoFechSpecified = False
			idSpecified = False
		End Sub

		Public Property ideEvento() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoPeriodico
			Get
				Return Me._ideEvento
			End Get
			Set
				Me._ideEvento = Value
			End Set
		End Property

		<XmlIgnoreAttribute()> _
		Public Property ideEventoSpecified() As Boolean
			Get
				Return Me._ideEventoSpecified
			End Get
			Set
				Me._ideEventoSpecified = Value
			End Set
		End Property

		Public Property ideContri() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
			Get
				Return Me._ideContri
			End Get
			Set
				Me._ideContri = Value
			End Set
		End Property

		<XmlIgnoreAttribute()> _
		Public Property ideContriSpecified() As Boolean
			Get
				Return Me._ideContriSpecified
			End Get
			Set
				Me._ideContriSpecified = Value
			End Set
		End Property

		Public Property ideRespInf() As ReinfEvtFechIdeRespInf
			Get
				Return Me._ideRespInf
			End Get
			Set
				Me._ideRespInf = Value
			End Set
		End Property

		<XmlIgnoreAttribute()> _
		Public Property ideRespInfSpecified() As Boolean
			Get
				Return Me._ideRespInfSpecified
			End Get
			Set
				Me._ideRespInfSpecified = Value
			End Set
		End Property

		Public Property infoFech() As ReinfEvtFechInfoFech
			Get
				Return Me._infoFech
			End Get
			Set
				Me._infoFech = Value
			End Set
		End Property

		<XmlIgnoreAttribute()> _
		Public Property infoFechSpecified() As Boolean
			Get
				Return Me._infoFechSpecified
			End Get
			Set
				Me._infoFechSpecified = Value
			End Set
		End Property

		<XmlAttributeAttribute(DataType:="ID")> _
		Public Property id() As String
			Get
				Return Me._id
			End Get
			Set
				Me._id = Value
			End Set
		End Property

		<XmlIgnoreAttribute()> _
		Public Property idSpecified() As Boolean
			Get
				Return Me._idSpecified
			End Get
			Set
				Me._idSpecified = Value
			End Set
		End Property
	End Class
End Namespace
