' Represents the procEventoMDFe document, which pairs a sent event (TEvento) with its reply
' (TRetEvento), plus versao, ipTransmissor, nPortaCon and dhConexao as root attributes. Writing
' and reading go through XmlSerializer. Every member has a Specified flag that decides whether it
' is written and records whether it was present when read. The two constructors only set these
' flags, either all False or all to one given value, and leave every value Nothing.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.RecepcaoEvento.RetornoEnvio

Namespace MDFe.Comunicacao.Classes.v3_0_0.RecepcaoEvento.Envio
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe"),  _
	 System.Xml.Serialization.XmlRootAttribute("procEventoMDFe", [Namespace]:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=false)>  _
	Public Class TProcEvento
		
		Private _eventoMDFe As TEvento
		
		Private _eventoMDFeSpecified As Boolean
		
		Private _retEventoMDFe As TRetEvento
		
		''' <summary>
		''' This one field backs both retEventoSpecified and retEventoMDFeSpecified, so the two
		''' properties always read and write the same flag.
		''' </summary>
		Private _retEventoSpecified As Boolean
		
		Private _versao As String
		
		Private _versaoSpecified As Boolean
		
		Private _ipTransmissor As String
		
		Private _ipTransmissorSpecified As Boolean
		
		Private _nPortaCon As String
		
		Private _nPortaConSpecified As Boolean
		
		Private _dhConexao As String
		
		Private _dhConexaoSpecified As Boolean
		
		''' <summary>
		''' Leaves all six flags False, matching New(False). A default instance serializes to a bare
		''' procEventoMDFe element.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.eventoMDFeSpecified = false
			Me.retEventoSpecified = false
			Me.versaoSpecified = false
			Me.ipTransmissorSpecified = false
			Me.nPortaConSpecified = false
			Me.dhConexaoSpecified = false
		End Sub
		
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.eventoMDFeSpecified = specified
			Me.retEventoSpecified = specified
			Me.versaoSpecified = specified
			Me.ipTransmissorSpecified = specified
			Me.nPortaConSpecified = specified
			Me.dhConexaoSpecified = specified
		End Sub
		
		Public Property eventoMDFe As TEvento
			Get
				Return Me._eventoMDFe
			End Get
			Set
				Me._eventoMDFe = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property eventoMDFeSpecified As Boolean
			Get
				Return Me._eventoMDFeSpecified
			End Get
			Set
				Me._eventoMDFeSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Written and read as the retEventoMDFe element. XmlSerializer pairs it by name with
		''' retEventoMDFeSpecified, not with retEventoSpecified.
		''' </summary>
		Public Property retEventoMDFe As TRetEvento
			Get
				Return Me._retEventoMDFe
			End Get
			Set
				Me._retEventoMDFe = value
			End Set
		End Property
		
		''' <summary>
		''' No property named retEvento exists to pair with, so the serializer does not use this
		''' flag by convention. It affects output only because it shares _retEventoSpecified. For
		''' example, setting it True makes retEventoMDFeSpecified return True as well.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property retEventoSpecified As Boolean
			Get
				Return Me._retEventoSpecified
			End Get
			Set
				Me._retEventoSpecified = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property retEventoMDFeSpecified As Boolean
			Get
				Return Me._retEventoSpecified
			End Get
			Set
				Me._retEventoSpecified = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property versao As String
			Get
				Return Me._versao
			End Get
			Set
				Me._versao = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property versaoSpecified As Boolean
			Get
				Return Me._versaoSpecified
			End Get
			Set
				Me._versaoSpecified = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property ipTransmissor As String
			Get
				Return Me._ipTransmissor
			End Get
			Set
				Me._ipTransmissor = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property ipTransmissorSpecified As Boolean
			Get
				Return Me._ipTransmissorSpecified
			End Get
			Set
				Me._ipTransmissorSpecified = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property nPortaCon As String
			Get
				Return Me._nPortaCon
			End Get
			Set
				Me._nPortaCon = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nPortaConSpecified As Boolean
			Get
				Return Me._nPortaConSpecified
			End Get
			Set
				Me._nPortaConSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Kept as a plain string, so the text is written and read exactly as held, with no parsing
		''' or format check.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property dhConexao As String
			Get
				Return Me._dhConexao
			End Get
			Set
				Me._dhConexao = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property dhConexaoSpecified As Boolean
			Get
				Return Me._dhConexaoSpecified
			End Get
			Set
				Me._dhConexaoSpecified = value
			End Set
		End Property
	End Class
	
End Namespace
