' Holds the party data that the XmlSerializer writes as one element: an identifier, name, address,
' indicator, registration numbers and email. Each member has a paired ...Specified flag that
' decides whether it is written, and the constructor leaves every flag False. One string value can
' be written as a CNPJ, CPF or idEstrangeiro element, and CpfCnpjElementName chooses which.
Imports Talledex.UAU.Fiscal.NFe.Classes.Convert
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)> ' VB para COM.
Public Class TNFeInfNFeDest


	''' <summary>
	''' _CpfCnpj holds the text and _CpfCnpjElementName names the element it is written under, so
	''' the two must be changed together.
	''' </summary>
	Private _CpfCnpj As String

	Private _CpfCnpjSpecified As Boolean

	Private _CpfCnpjElementName As ItemChoiceType



	Private _xNome As String

	Private _xNomeSpecified As Boolean



	Private _enderDest As TEndereco

	Private _enderDestSpecified As Boolean



	Private _indIEDest As TNFeInfNFeDestIndIEDest

	Private _indIEDestSpecified As Boolean



	Private _IE As String

	Private _IESpecified As Boolean



	Private _ISUF As String

	Private _ISUFSpecified As Boolean



	Private _IM As String

	Private _IMSpecified As Boolean



	Private _email As String

	Private _emailSpecified As Boolean

	''' <summary>
	''' Creates the address object so its fields can be filled at once, but enderDestSpecified stays
	''' False, so no address element is written until that flag is set; _CpfCnpjElementName is not
	''' assigned and keeps its enum default.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Me.CpfCnpjSpecified = False
		Me.xNomeSpecified = False
		Me.enderDest = New Talledex.UAU.Fiscal.NFe.Classes.Serializar.TEndereco
		Me.enderDestSpecified = False
		Me.indIEDestSpecified = False
		Me.IESpecified = False
		Me.ISUFSpecified = False
		Me.IMSpecified = False
		Me.emailSpecified = False
	End Sub

	''' <summary>
	''' The three XmlElement attributes list the allowed element names, and XmlChoiceIdentifier
	''' tells the serializer to read CpfCnpjElementName, whose enum member name must match one of
	''' them when writing; when reading, the serializer records there which of the three it found.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)),
		 System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)),
		 System.Xml.Serialization.XmlElementAttribute("idEstrangeiro", GetType(String)),
		 System.Xml.Serialization.XmlChoiceIdentifierAttribute("CpfCnpjElementName")>
	Public Property CpfCnpj() As String
		Get
			Return Me._CpfCnpj
		End Get
		Set
			Me._CpfCnpj = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property CpfCnpjSpecified() As Boolean
		Get
			Return Me._CpfCnpjSpecified
		End Get
		Set
			Me._CpfCnpjSpecified = value
		End Set
	End Property

	''' <summary>
	''' Kept out of the XML as its own element because its only job is to pick the element name used
	''' for CpfCnpj.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property CpfCnpjElementName() As ItemChoiceType
		Get
			Return Me._CpfCnpjElementName
		End Get
		Set
			Me._CpfCnpjElementName = value
		End Set
	End Property

	Public Property xNome() As String
		Get
			Return Me._xNome
		End Get
		Set
			Me._xNome = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property xNomeSpecified() As Boolean
		Get
			Return Me._xNomeSpecified
		End Get
		Set
			Me._xNomeSpecified = value
		End Set
	End Property

	Public Property enderDest() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TEndereco
		Get
			Return Me._enderDest
		End Get
		Set
			Me._enderDest = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property enderDestSpecified() As Boolean
		Get
			Return Me._enderDestSpecified
		End Get
		Set
			Me._enderDestSpecified = value
		End Set
	End Property

	''' <summary>
	''' An enum is a value type and can never be Nothing, so indIEDestSpecified is the only way to
	''' leave this element out; while the flag is False, the default enum value is never written.
	''' </summary>
	Public Property indIEDest() As TNFeInfNFeDestIndIEDest
		Get
			Return Me._indIEDest
		End Get
		Set
			Me._indIEDest = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property indIEDestSpecified() As Boolean
		Get
			Return Me._indIEDestSpecified
		End Get
		Set
			Me._indIEDestSpecified = value
		End Set
	End Property

	Public Property IE() As String
		Get
			Return Me._IE
		End Get
		Set
			Me._IE = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property IESpecified() As Boolean
		Get
			Return Me._IESpecified
		End Get
		Set
			Me._IESpecified = value
		End Set
	End Property

	Public Property ISUF() As String
		Get
			Return Me._ISUF
		End Get
		Set
			Me._ISUF = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property ISUFSpecified() As Boolean
		Get
			Return Me._ISUFSpecified
		End Get
		Set
			Me._ISUFSpecified = value
		End Set
	End Property

	Public Property IM() As String
		Get
			Return Me._IM
		End Get
		Set
			Me._IM = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property IMSpecified() As Boolean
		Get
			Return Me._IMSpecified
		End Get
		Set
			Me._IMSpecified = value
		End Set
	End Property

	Public Property email() As String
		Get
			Return Me._email
		End Get
		Set
			Me._email = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnoreAttribute()>
	Public Property emailSpecified() As Boolean
		Get
			Return Me._emailSpecified
		End Get
		Set
			Me._emailSpecified = value
		End Set
	End Property
End Class
End Namespace
