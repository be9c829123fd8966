' Models the detEvento payload inside TEventoInfEvento, combining named fields with catch-all
' members. On reading, child elements and attributes that match no named property are collected
' into Any and AnyAttr; on writing, their contents are emitted as they are. Every named field has
' a Specified flag that starts False, so only flagged values reach the output.
Imports System.Xml
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

	''' <summary>
	''' Anonymous type: the element name comes from the detEvento member of TEventoInfEvento, while
	''' the namespace is fixed here.
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/nfe"), _
	 System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TEventoInfEventoDetEvento

		Private _Any As List(Of XmlElement)

		Private _AnySpecified As Boolean

		Private _AnyAttr As List(Of XmlAttribute)

		Private _AnyAttrSpecified As Boolean

		Private _descEvento As TEventoInfEventoDetEventoDescEvento

		Private _descEventoSpecified As Boolean

		Private _nProt As String

		Private _nProtSpecified As Boolean

		Private _xJust As String

		Private _xJustSpecified As Boolean

		Private _xCorrecao As String

		Private _xCorrecaoSpecified As Boolean

		Private _xCondUso As TEventoInfEventoDetEventoXCondUso

		Private _xCondUsoSpecified As Boolean

		Private _versao As TVerNFe

		Private _versaoSpecified As Boolean


		''' <summary>
		''' Both lists are created first so callers can append nodes directly. After that, every
		''' flag, including AnySpecified and AnyAttrSpecified, is set to False.
		''' </summary>
		Public Sub New()
			MyBase.New()
			Me.Any = New List(Of XmlElement)()
			Me.AnyAttr = New List(Of XmlAttribute)()

			Me.AnySpecified = False

			Me.AnyAttrSpecified = False

			Me.nProtSpecified = False

			Me.xJustSpecified = False

			Me.descEventoSpecified = False

			Me.versaoSpecified = False

			Me.xCondUsoSpecified = False

			Me.xCorrecaoSpecified = False
		End Sub


		''' <summary>
		''' Receives every child element not claimed by descEvento, nProt, xJust, xCorrecao or
		''' xCondUso. This lets event payloads with other fields pass through without a dedicated
		''' property.
		''' </summary>
		<System.Xml.Serialization.XmlAnyElementAttribute()> _
		Public Property Any() As List(Of XmlElement)
			Get
				Return Me._Any
			End Get
			Set(ByVal value As List(Of XmlElement))
				Me._Any = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property AnySpecified() As Boolean
			Get
				Return Me._AnySpecified
			End Get
			Set(ByVal value As Boolean)
				Me._AnySpecified = value
			End Set
		End Property


		''' <summary>
		''' Collects attributes other than versao, which is the only attribute mapped by name in
		''' this class.
		''' </summary>
		<System.Xml.Serialization.XmlAnyAttributeAttribute()> _
		Public Property AnyAttr() As List(Of XmlAttribute)
			Get
				Return Me._AnyAttr
			End Get
			Set(ByVal value As List(Of XmlAttribute))
				Me._AnyAttr = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property AnyAttrSpecified() As Boolean
			Get
				Return Me._AnyAttrSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._AnyAttrSpecified = value
			End Set
		End Property


		''' <summary>
		''' descEvento and xCondUso use their own types, so the text written for them comes from
		''' those types rather than from a free string.
		''' </summary>
		Public Property descEvento() As TEventoInfEventoDetEventoDescEvento
			Get
				Return Me._descEvento
			End Get
			Set(ByVal value As TEventoInfEventoDetEventoDescEvento)
				Me._descEvento = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property descEventoSpecified() As Boolean
			Get
				Return Me._descEventoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._descEventoSpecified = value
			End Set
		End Property


		''' <summary>
		''' nProt, xJust and xCorrecao are free text; no length or format check happens in this
		''' class, so the caller supplies the final text.
		''' </summary>
		Public Property nProt() As String
			Get
				Return Me._nProt
			End Get
			Set(ByVal value As String)
				Me._nProt = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property nProtSpecified() As Boolean
			Get
				Return Me._nProtSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._nProtSpecified = value
			End Set
		End Property


		Public Property xJust() As String
			Get
				Return Me._xJust
			End Get
			Set(ByVal value As String)
				Me._xJust = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property xJustSpecified() As Boolean
			Get
				Return Me._xJustSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._xJustSpecified = value
			End Set
		End Property


		Public Property xCorrecao() As String
			Get
				Return Me._xCorrecao
			End Get
			Set(ByVal value As String)
				Me._xCorrecao = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property xCorrecaoSpecified() As Boolean
			Get
				Return Me._xCorrecaoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._xCorrecaoSpecified = value
			End Set
		End Property


		Public Property xCondUso() As TEventoInfEventoDetEventoXCondUso
			Get
				Return Me._xCondUso
			End Get
			Set(ByVal value As TEventoInfEventoDetEventoXCondUso)
				Me._xCondUso = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property xCondUsoSpecified() As Boolean
			Get
				Return Me._xCondUsoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._xCondUsoSpecified = value
			End Set
		End Property


		''' <summary>
		''' This versao is an attribute of detEvento, separate from the versao attribute on TEvento,
		''' and each has its own flag.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()> _
		Public Property versao() As TVerNFe
			Get
				Return Me._versao
			End Get
			Set(ByVal value As TVerNFe)
				Me._versao = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property versaoSpecified() As Boolean
			Get
				Return Me._versaoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._versaoSpecified = value
			End Set
		End Property
	End Class

End Namespace
