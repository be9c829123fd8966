' Models the detEvento element of an MDFe event for XmlSerializer: the event-specific payload is
' one untyped XmlElement, with the versaoEvento attribute beside it. Each member is written only
' when its Specified flag is True, and that flag is set when the member is read.
Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.RecepcaoEvento.Envio
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
	Public Class TEventoInfEventoDetEvento
		
		Private _Any As System.Xml.XmlElement
		
		Private _AnySpecified As Boolean
		
		Private _versaoEvento As String
		
		Private _versaoEventoSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			Me.versaoEventoSpecified = false
			Me.AnySpecified = false
		End Sub
		
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.versaoEventoSpecified = specified
			Me.AnySpecified = specified
		End Sub
		
		''' <summary>
		''' XmlAnyElement lets this property take a child element of any name and namespace, so
		''' different event payloads fit this one class. The caller builds or inspects that
		''' XmlElement itself.
		''' </summary>
		<System.Xml.Serialization.XmlAnyElementAttribute()>  _
		Public Property Any As System.Xml.XmlElement
			Get
				Return Me._Any
			End Get
			Set
				Me._Any = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property AnySpecified As Boolean
			Get
				Return Me._AnySpecified
			End Get
			Set
				Me._AnySpecified = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property versaoEvento As String
			Get
				Return Me._versaoEvento
			End Get
			Set
				Me._versaoEvento = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property versaoEventoSpecified As Boolean
			Get
				Return Me._versaoEventoSpecified
			End Get
			Set
				Me._versaoEventoSpecified = value
			End Set
		End Property
	End Class
	
End Namespace
