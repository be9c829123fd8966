' Holds the contents of the infEvento element nested inside TEvento: the event's identifying
' fields as child elements, the detEvento payload, and an Id attribute. Each value has a companion
' Specified flag that the serializer checks before writing and sets on reading. A fresh instance
' writes nothing until the caller fills a value and raises its flag. The serializer emits child
' elements in member order, so reordering the properties changes the element order in the output.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' AnonymousType means no schema type name is produced. The element name comes from the
    ''' infEvento property on TEvento.
    ''' </summary>
    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/nfe"), _
     System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TEventoInfEvento
        Inherits Object

        Private _cOrgao As TCOrgaoIBGE

		Private _cOrgaoSpecified As Boolean

		Private _tpAmb As TAmb

		Private _tpAmbSpecified As Boolean

		Private _CpfCnpj As String

		Private _CpfCnpjSpecified As Boolean

		''' <summary>
		''' Chooses the tag written for CpfCnpj. The serializer reaches this member through the
		''' XmlChoiceIdentifier on CpfCnpj and writes CNPJ or CPF according to its value. On
		''' reading, it records which of the two tags was present.
		''' </summary>
		Private _CpfCnpjElementName As ItemChoiceType

		Private _chNFe As String

		Private _chNFeSpecified As Boolean

		Private _dhEvento As String

		Private _dhEventoSpecified As Boolean

		Private _tpEvento As TEventoInfEventoTpEvento

		Private _tpEventoSpecified As Boolean

		Private _nSeqEvento As String

		Private _nSeqEventoSpecified As Boolean

		Private _verEvento As TVerNFe

		Private _verEventoSpecified As Boolean

		Private _detEvento As TEventoInfEventoDetEvento

		Private _detEventoSpecified As Boolean

		Private _Id As String

		Private _IdSpecified As Boolean


		''' <summary>
		''' tpEventoSpecified and tpEvento's flag are not assigned here; tpEventoSpecified stays at
		''' its Boolean default of False, so tpEvento is also omitted until flagged. detEvento is
		''' created last so its own lists exist, but detEventoSpecified keeps it out of the output
		''' until set.
		''' </summary>
		Public Sub New()
			MyBase.New()
			Me.cOrgaoSpecified = False

			Me.tpAmbSpecified = False

			Me.CpfCnpjSpecified = False

			Me.chNFeSpecified = False

			Me.dhEventoSpecified = False

			Me.nSeqEventoSpecified = False

			Me.verEventoSpecified = False

			Me.IdSpecified = False

			Me.detEventoSpecified = False

			Me.detEvento = New TEventoInfEventoDetEvento
		End Sub


		Public Property cOrgao() As TCOrgaoIBGE
			Get
				Return Me._cOrgao
			End Get
			Set(ByVal value As TCOrgaoIBGE)
				Me._cOrgao = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property cOrgaoSpecified() As Boolean
			Get
				Return Me._cOrgaoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._cOrgaoSpecified = value
			End Set
		End Property


		Public Property tpAmb() As TAmb
			Get
				Return Me._tpAmb
			End Get
			Set(ByVal value As TAmb)
				Me._tpAmb = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property tpAmbSpecified() As Boolean
			Get
				Return Me._tpAmbSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._tpAmbSpecified = value
			End Set
		End Property


		''' <summary>
		''' Both tags map to one String, and only CpfCnpjElementName decides which name is written.
		''' Example: with CpfCnpj set to a digit string, CpfCnpjSpecified True and the choice member
		''' set to CNPJ, the output is a CNPJ element holding that same text.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)), _
		 System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)), _
		 System.Xml.Serialization.XmlChoiceIdentifierAttribute("CpfCnpjElementName")> _
		Public Property CpfCnpj() As String
			Get
				Return Me._CpfCnpj
			End Get
			Set(ByVal value As String)
				Me._CpfCnpj = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property CpfCnpjSpecified() As Boolean
			Get
				Return Me._CpfCnpjSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._CpfCnpjSpecified = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property CpfCnpjElementName() As ItemChoiceType
			Get
				Return Me._CpfCnpjElementName
			End Get
			Set(ByVal value As ItemChoiceType)
				Me._CpfCnpjElementName = value
			End Set
		End Property


		Public Property chNFe() As String
			Get
				Return Me._chNFe
			End Get
			Set(ByVal value As String)
				Me._chNFe = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property chNFeSpecified() As Boolean
			Get
				Return Me._chNFeSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._chNFeSpecified = value
			End Set
		End Property


		''' <summary>
		''' dhEvento is plain text, so the caller must format the date and time; the serializer
		''' writes the string unchanged.
		''' </summary>
		Public Property dhEvento() As String
			Get
				Return Me._dhEvento
			End Get
			Set(ByVal value As String)
				Me._dhEvento = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property dhEventoSpecified() As Boolean
			Get
				Return Me._dhEventoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._dhEventoSpecified = value
			End Set
		End Property


		Public Property tpEvento() As TEventoInfEventoTpEvento
			Get
				Return Me._tpEvento
			End Get
			Set(ByVal value As TEventoInfEventoTpEvento)
				Me._tpEvento = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property tpEventoSpecified() As Boolean
			Get
				Return Me._tpEventoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._tpEventoSpecified = value
			End Set
		End Property


		''' <summary>
		''' nSeqEvento is a String, so any numeric formatting such as padding must be done before
		''' assignment.
		''' </summary>
		Public Property nSeqEvento() As String
			Get
				Return Me._nSeqEvento
			End Get
			Set(ByVal value As String)
				Me._nSeqEvento = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property nSeqEventoSpecified() As Boolean
			Get
				Return Me._nSeqEventoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._nSeqEventoSpecified = value
			End Set
		End Property


		Public Property verEvento() As TVerNFe
			Get
				Return Me._verEvento
			End Get
			Set(ByVal value As TVerNFe)
				Me._verEvento = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property verEventoSpecified() As Boolean
			Get
				Return Me._verEventoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._verEventoSpecified = value
			End Set
		End Property


		''' <summary>
		''' The explicit element name equals the property name, so renaming the property would not
		''' change the tag written.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("detEvento", GetType(TEventoInfEventoDetEvento))> _
		Public Property detEvento() As TEventoInfEventoDetEvento
			Get
				Return Me._detEvento
			End Get
			Set(ByVal value As TEventoInfEventoDetEvento)
				Me._detEvento = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property detEventoSpecified() As Boolean
			Get
				Return Me._detEventoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._detEventoSpecified = value
			End Set
		End Property


		''' <summary>
		''' Written as an Id attribute of infEvento rather than a child element, with xs:ID as its
		''' schema data type. It is omitted unless IdSpecified is True.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
		Public Property Id() As String
			Get
				Return Me._Id
			End Get
			Set(ByVal value As String)
				Me._Id = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IdSpecified() As Boolean
			Get
				Return Me._IdSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._IdSpecified = value
			End Set
		End Property
	End Class

End Namespace
