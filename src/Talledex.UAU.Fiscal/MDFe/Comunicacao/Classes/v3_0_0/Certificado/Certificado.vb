' Maps the XML digital-signature elements (Signature, SignedInfo, Reference, DigestMethod,
' SignatureValue, KeyInfo) in the xmldsig namespace to classes that XmlSerializer reads and
' writes. SignatureType is the outer element. It nests a SignedInfoType, a SignatureValueType and
' a KeyInfoType, and SignedInfoType in turn holds one ReferenceType with its DigestMethod, digest
' bytes and Transforms. Every data property is paired with an XxxSpecified flag: the serializer
' checks the flag to decide whether to write the member and sets it when it reads the member. To
' send a value, a caller must set both the value and its flag. The constructors do nothing except
' initialize these flags.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.Certificado

	'''<remarks/>
	<Serializable(),
	 GeneratedCode("xsd", "4.7.2558.0"),
	 DebuggerStepThrough(),
	 DesignerCategory("code"),
	 XmlType(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
	Partial Public Class KeyInfoType

		''' <summary>
		''' The certificate data carried under KeyInfo. It is written only while _x509DataSpecified
		''' is True, even if a value has been assigned.
		''' </summary>
		Private _x509Data As X509DataType
		Private _x509DataSpecified As Boolean

		Private _Id As String
		Private _IdSpecified As Boolean

		''' <summary>
		''' XmlSerializer uses the parameterless constructor when reading. Because every flag starts
		''' False, a member absent from the input keeps its flag False, which lets callers tell an
		''' absent member from a present but empty one.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.X509DataSpecified = false
			Me.IdSpecified = false
		End Sub

		''' <summary>
		''' Sets every flag to the same value. New(True) makes each member eligible for output
		''' without setting the flags one by one, and New(False) behaves like New().
		''' </summary>
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.X509DataSpecified = specified
			Me.IdSpecified = specified
		End Sub

		Public Property X509Data As X509DataType
			Get
				Return Me._x509Data
			End Get
			Set
				Me._x509Data = value
			End Set
		End Property

		''' <summary>
		''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer still finds it by the
		''' XxxSpecified naming pattern, uses it to decide whether X509Data is written, and sets it
		''' to True when X509Data is read.
		''' </summary>
		<XmlIgnore()>
		Public Property X509DataSpecified As Boolean
			Get
				Return Me._x509DataSpecified
			End Get
			Set
				Me._x509DataSpecified = value
			End Set
		End Property

		''' <summary>
		''' Id is written as an attribute typed xs:ID, not as a child element. Like the other
		''' members, it is emitted only when IdSpecified is True.
		''' </summary>
		<XmlAttribute(DataType:="ID")>
		Public Property Id As String
			Get
				Return Me._Id
			End Get
			Set
				Me._Id = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property IdSpecified As Boolean
			Get
				Return Me._IdSpecified
			End Get
			Set
				Me._IdSpecified = value
			End Set
		End Property
	End Class

	'''<remarks/>
	<Serializable(),
	 GeneratedCode("xsd", "4.7.2558.0"),
	 DebuggerStepThrough(),
	 DesignerCategory("code"),
	 XmlType(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
	Partial Public Class ReferenceType

		''' <summary>
		''' Transforms are written inside a Transforms wrapper element, with one Transform child per
		''' array entry. The wrapper appears only while TransformsSpecified is True.
		''' </summary>
		Private _Transforms() As TransformType
		Private _TransformsSpecified As Boolean

		Private _DigestMethod As ReferenceTypeDigestMethod
		Private _DigestMethodSpecified As Boolean

		''' <summary>
		''' Raw digest bytes. The serializer writes them as base64 text and decodes that text back
		''' when reading; for example, the three bytes 1, 2, 3 become AQID.
		''' </summary>
		Private _DigestValue() As Byte
		Private _DigestValueSpecified As Boolean

		Private _Id As String
		Private _IdSpecified As Boolean

		Private _URI As String
		Private _URISpecified As Boolean

		Private _Type As String
		Private _TypeSpecified As Boolean

		''' <summary>
		''' All six flags start False, so an instance built this way serializes as a bare Reference
		''' element until each wanted member's flag is set.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.TransformsSpecified = false
			Me.DigestMethodSpecified = false
			Me.DigestValueSpecified = false
			Me.IdSpecified = false
			Me.URISpecified = false
			Me.TypeSpecified = false
		End Sub

		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.TransformsSpecified = specified
			Me.DigestMethodSpecified = specified
			Me.DigestValueSpecified = specified
			Me.IdSpecified = specified
			Me.URISpecified = specified
			Me.TypeSpecified = specified
		End Sub

		''' <summary>
		''' IsNullable:=False means a Nothing entry in the array is not written as an xsi:nil
		''' Transform element.
		''' </summary>
		<XmlArrayItem("Transform", IsNullable:=false)>
		Public Property Transforms As TransformType()
			Get
				Return Me._Transforms
			End Get
			Set
				Me._Transforms = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property TransformsSpecified As Boolean
			Get
				Return Me._TransformsSpecified
			End Get
			Set
				Me._TransformsSpecified = value
			End Set
		End Property

		Public Property DigestMethod As ReferenceTypeDigestMethod
			Get
				Return Me._DigestMethod
			End Get
			Set
				Me._DigestMethod = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property DigestMethodSpecified As Boolean
			Get
				Return Me._DigestMethodSpecified
			End Get
			Set
				Me._DigestMethodSpecified = value
			End Set
		End Property

		<XmlElement(DataType:="base64Binary")>
		Public Property DigestValue As Byte()
			Get
				Return Me._DigestValue
			End Get
			Set
				Me._DigestValue = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property DigestValueSpecified As Boolean
			Get
				Return Me._DigestValueSpecified
			End Get
			Set
				Me._DigestValueSpecified = value
			End Set
		End Property

		<XmlAttribute(DataType:="ID")>
		Public Property Id As String
			Get
				Return Me._Id
			End Get
			Set
				Me._Id = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property IdSpecified As Boolean
			Get
				Return Me._IdSpecified
			End Get
			Set
				Me._IdSpecified = value
			End Set
		End Property

		''' <summary>
		''' URI and Type are both anyURI attributes and differ only by name. Each is written only
		''' when its own flag is True, so setting URI alone, without URISpecified, leaves it out of
		''' the XML.
		''' </summary>
		<XmlAttribute(DataType:="anyURI")>
		Public Property URI As String
			Get
				Return Me._URI
			End Get
			Set
				Me._URI = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property URISpecified As Boolean
			Get
				Return Me._URISpecified
			End Get
			Set
				Me._URISpecified = value
			End Set
		End Property

		<XmlAttribute(DataType:="anyURI")>
		Public Property Type As String
			Get
				Return Me._Type
			End Get
			Set
				Me._Type = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property TypeSpecified As Boolean
			Get
				Return Me._TypeSpecified
			End Get
			Set
				Me._TypeSpecified = value
			End Set
		End Property
	End Class

	'''<remarks/>
	<Serializable(),
	 GeneratedCode("xsd", "4.7.2558.0"),
	 DebuggerStepThrough(),
	 DesignerCategory("code"),
	 XmlType(AnonymousType:=True, Namespace:="http://www.w3.org/2000/09/xmldsig#")>
	Partial Public Class ReferenceTypeDigestMethod

		''' <summary>
		''' AnonymousType means this class has no XML type name of its own. It appears as the
		''' DigestMethod element of a Reference, and Algorithm is its only attribute.
		''' </summary>
		Private _Algorithm As String
		Private _AlgorithmSpecified As Boolean

		Public Sub New()
			MyBase.New
			Me.AlgorithmSpecified = false
		End Sub

		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.AlgorithmSpecified = specified
		End Sub

		''' <summary>
		''' If AlgorithmSpecified is False, the DigestMethod element is written with no Algorithm
		''' attribute, even when this property holds a string.
		''' </summary>
		<XmlAttribute(DataType:="anyURI")>
		Public Property Algorithm As String
			Get
				Return Me._Algorithm
			End Get
			Set
				Me._Algorithm = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property AlgorithmSpecified As Boolean
			Get
				Return Me._AlgorithmSpecified
			End Get
			Set
				Me._AlgorithmSpecified = value
			End Set
		End Property
	End Class

	'''<remarks/>
	<Serializable(),
	 GeneratedCode("xsd", "4.7.2558.0"),
	 DebuggerStepThrough(),
	 DesignerCategory("code"),
	 XmlType(Namespace:="http://www.w3.org/2000/09/xmldsig#"),
	 XmlRoot("Signature", Namespace:="http://www.w3.org/2000/09/xmldsig#", IsNullable:=false)>
	Partial Public Class SignatureType

		''' <summary>
		''' XmlRoot lets this class be the top element of a document, named Signature in the xmldsig
		''' namespace. Its three child elements and the Id attribute each depend on their own
		''' Specified flag.
		''' </summary>
		Private _SignedInfo As SignedInfoType
		Private _SignedInfoSpecified As Boolean

		Private _SignatureValue As SignatureValueType
		Private _SignatureValueSpecified As Boolean

		Private _KeyInfo As KeyInfoType
		Private _KeyInfoSpecified As Boolean

		Private _Id As String
		Private _IdSpecified As Boolean

		Public Sub New()
			MyBase.New
			Me.SignedInfoSpecified = false
			Me.SignatureValueSpecified = false
			Me.KeyInfoSpecified = false
			Me.IdSpecified = false
		End Sub

		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.SignedInfoSpecified = specified
			Me.SignatureValueSpecified = specified
			Me.KeyInfoSpecified = specified
			Me.IdSpecified = specified
		End Sub

		Public Property SignedInfo As SignedInfoType
			Get
				Return Me._SignedInfo
			End Get
			Set
				Me._SignedInfo = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property SignedInfoSpecified As Boolean
			Get
				Return Me._SignedInfoSpecified
			End Get
			Set
				Me._SignedInfoSpecified = value
			End Set
		End Property

		Public Property SignatureValue As SignatureValueType
			Get
				Return Me._SignatureValue
			End Get
			Set
				Me._SignatureValue = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property SignatureValueSpecified As Boolean
			Get
				Return Me._SignatureValueSpecified
			End Get
			Set
				Me._SignatureValueSpecified = value
			End Set
		End Property

		Public Property KeyInfo As KeyInfoType
			Get
				Return Me._KeyInfo
			End Get
			Set
				Me._KeyInfo = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property KeyInfoSpecified As Boolean
			Get
				Return Me._KeyInfoSpecified
			End Get
			Set
				Me._KeyInfoSpecified = value
			End Set
		End Property

		<XmlAttribute(DataType:="ID")>
		Public Property Id As String
			Get
				Return Me._Id
			End Get
			Set
				Me._Id = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property IdSpecified As Boolean
			Get
				Return Me._IdSpecified
			End Get
			Set
				Me._IdSpecified = value
			End Set
		End Property
	End Class

	'''<remarks/>
	<Serializable(),
	 GeneratedCode("xsd", "4.7.2558.0"),
	 DebuggerStepThrough(),
	 DesignerCategory("code"),
	 XmlType(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
	Partial Public Class SignatureValueType

		Private _Id As String
		Private _IdSpecified As Boolean

		Private _Value() As Byte
		Private _ValueSpecified As Boolean

		Public Sub New()
			MyBase.New
			Me.IdSpecified = false
			Me.ValueSpecified = false
		End Sub

		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.IdSpecified = specified
			Me.ValueSpecified = specified
		End Sub

		<XmlAttribute(DataType:="ID")>
		Public Property Id As String
			Get
				Return Me._Id
			End Get
			Set
				Me._Id = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property IdSpecified As Boolean
			Get
				Return Me._IdSpecified
			End Get
			Set
				Me._IdSpecified = value
			End Set
		End Property

		''' <summary>
		''' XmlText makes the bytes the text content of SignatureValue itself, not a child element.
		''' The signature therefore appears as base64 directly inside the element, alongside the
		''' optional Id attribute.
		''' </summary>
		<XmlText(DataType:="base64Binary")>
		Public Property Value As Byte()
			Get
				Return Me._Value
			End Get
			Set
				Me._Value = value
			End Set
		End Property

		''' <summary>
		''' When this flag is False, the SignatureValue element carries no text even if Value holds
		''' bytes.
		''' </summary>
		<XmlIgnore()>
		Public Property ValueSpecified As Boolean
			Get
				Return Me._ValueSpecified
			End Get
			Set
				Me._ValueSpecified = value
			End Set
		End Property
	End Class

	'''<remarks/>
	<Serializable(),
	 GeneratedCode("xsd", "4.7.2558.0"),
	 DebuggerStepThrough(),
	 DesignerCategory("code"),
	 XmlType(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
	Partial Public Class SignedInfoType

		Private _CanonicalizationMethod As SignedInfoTypeCanonicalizationMethod
		Private _CanonicalizationMethodSpecified As Boolean

		Private _SignatureMethod As SignedInfoTypeSignatureMethod
		Private _SignatureMethodSpecified As Boolean

		''' <summary>
		''' A single field rather than an array, so a SignedInfo built from this class carries at
		''' most one Reference element.
		''' </summary>
		Private _Reference As ReferenceType
		Private _ReferenceSpecified As Boolean

		Private _Id As String
		Private _IdSpecified As Boolean

		Public Sub New()
			MyBase.New
			Me.CanonicalizationMethodSpecified = false
			Me.SignatureMethodSpecified = false
			Me.ReferenceSpecified = false
			Me.IdSpecified = false
		End Sub

		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.CanonicalizationMethodSpecified = specified
			Me.SignatureMethodSpecified = specified
			Me.ReferenceSpecified = specified
			Me.IdSpecified = specified
		End Sub

		Public Property CanonicalizationMethod As SignedInfoTypeCanonicalizationMethod
			Get
				Return Me._CanonicalizationMethod
			End Get
			Set
				Me._CanonicalizationMethod = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property CanonicalizationMethodSpecified As Boolean
			Get
				Return Me._CanonicalizationMethodSpecified
			End Get
			Set
				Me._CanonicalizationMethodSpecified = value
			End Set
		End Property

		Public Property SignatureMethod As SignedInfoTypeSignatureMethod
			Get
				Return Me._SignatureMethod
			End Get
			Set
				Me._SignatureMethod = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property SignatureMethodSpecified As Boolean
			Get
				Return Me._SignatureMethodSpecified
			End Get
			Set
				Me._SignatureMethodSpecified = value
			End Set
		End Property

		Public Property Reference As ReferenceType
			Get
				Return Me._Reference
			End Get
			Set
				Me._Reference = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property ReferenceSpecified As Boolean
			Get
				Return Me._ReferenceSpecified
			End Get
			Set
				Me._ReferenceSpecified = value
			End Set
		End Property

		<XmlAttribute(DataType:="ID")>
		Public Property Id As String
			Get
				Return Me._Id
			End Get
			Set
				Me._Id = value
			End Set
		End Property

		<XmlIgnore()>
		Public Property IdSpecified As Boolean
			Get
				Return Me._IdSpecified
			End Get
			Set
				Me._IdSpecified = value
			End Set
		End Property
	End Class

End Namespace
