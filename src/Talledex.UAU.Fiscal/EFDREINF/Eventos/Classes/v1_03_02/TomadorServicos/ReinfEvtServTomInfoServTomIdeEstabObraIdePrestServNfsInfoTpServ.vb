' Holds ten values for XML serialization, tpServico and nine vlr-prefixed values, all typed as
' String and all auto-implemented properties. Each value is paired with an XmlIgnore XSpecified
' Boolean over an explicit private field. XmlSerializer writes an element only when its flag is
' True and sets the flag when it reads that element. The constructor clears all ten flags, so
' every element is optional and absent by default. Because every value is a string, no numeric
' parsing, rounding or decimal-separator handling happens here: the text assigned is the text
' written, and text that is read is kept as is.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.TomadorServicos

	<System.Serializable(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ

		''' <summary>
		''' The property setters do not touch the flags, so each flag must be turned on separately
		''' after its value is assigned. For example, setting vlrBaseRet to "100.00" alone still
		''' leaves it out of the XML.
		''' </summary>
		Public Sub New()
			tpServicoSpecified = False
			vlrBaseRetSpecified = False
			vlrRetencaoSpecified = False
			vlrRetSubSpecified = False
			vlrNRetPrincSpecified = False
			vlrServicos15Specified = False
			vlrServicos20Specified = False
			vlrServicos25Specified = False
			vlrAdicionalSpecified = False
			vlrNRetAdicSpecified = False
		End Sub

		''' <summary>
		''' tpServico is auto-implemented, while its flag keeps an explicit backing field;
		''' XmlSerializer treats both forms the same way.
		''' </summary>
		Public Property tpServico() As String

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property tpServicoSpecified() As Boolean
			Get
				Return Me.tpServicoSpecifiedField
			End Get
			Set(value As Boolean)
				Me.tpServicoSpecifiedField = value
			End Set
		End Property
		Private tpServicoSpecifiedField As Boolean

		''' <summary>
		''' As a String, vlrBaseRet carries whatever formatting the caller chose, and the serializer
		''' neither validates nor reformats it.
		''' </summary>
		Public Property vlrBaseRet() As String

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vlrBaseRetSpecified() As Boolean
			Get
				Return Me.vlrBaseRetSpecifiedField
			End Get
			Set(value As Boolean)
				Me.vlrBaseRetSpecifiedField = value
			End Set
		End Property
		Private vlrBaseRetSpecifiedField As Boolean

		Public Property vlrRetencao() As String

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vlrRetencaoSpecified() As Boolean
			Get
				Return Me.vlrRetencaoSpecifiedField
			End Get
			Set(value As Boolean)
				Me.vlrRetencaoSpecifiedField = value
			End Set
		End Property
		Private vlrRetencaoSpecifiedField As Boolean

		Public Property vlrRetSub() As String

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vlrRetSubSpecified() As Boolean
			Get
				Return Me.vlrRetSubSpecifiedField
			End Get
			Set(value As Boolean)
				Me.vlrRetSubSpecifiedField = value
			End Set
		End Property
		Private vlrRetSubSpecifiedField As Boolean

		Public Property vlrNRetPrinc() As String

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vlrNRetPrincSpecified() As Boolean
			Get
				Return Me.vlrNRetPrincSpecifiedField
			End Get
			Set(value As Boolean)
				Me.vlrNRetPrincSpecifiedField = value
			End Set
		End Property
		Private vlrNRetPrincSpecifiedField As Boolean

		''' <summary>
		''' vlrServicos15, vlrServicos20 and vlrServicos25 are separate elements, each with its own
		''' flag, so any subset of them can be emitted.
		''' </summary>
		Public Property vlrServicos15() As String

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vlrServicos15Specified() As Boolean
			Get
				Return Me.vlrServicos15SpecifiedField
			End Get
			Set(value As Boolean)
				Me.vlrServicos15SpecifiedField = value
			End Set
		End Property
		Private vlrServicos15SpecifiedField As Boolean

		Public Property vlrServicos20() As String

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vlrServicos20Specified() As Boolean
			Get
				Return Me.vlrServicos20SpecifiedField
			End Get
			Set(value As Boolean)
				Me.vlrServicos20SpecifiedField = value
			End Set
		End Property
		Private vlrServicos20SpecifiedField As Boolean

		Public Property vlrServicos25() As String

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vlrServicos25Specified() As Boolean
			Get
				Return Me.vlrServicos25SpecifiedField
			End Get
			Set(value As Boolean)
				Me.vlrServicos25SpecifiedField = value
			End Set
		End Property
		Private vlrServicos25SpecifiedField As Boolean

		Public Property vlrAdicional() As String

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vlrAdicionalSpecified() As Boolean
			Get
				Return Me.vlrAdicionalSpecifiedField
			End Get
			Set(value As Boolean)
				Me.vlrAdicionalSpecifiedField = value
			End Set
		End Property
		Private vlrAdicionalSpecifiedField As Boolean

		Public Property vlrNRetAdic() As String

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vlrNRetAdicSpecified() As Boolean
			Get
				Return Me.vlrNRetAdicSpecifiedField
			End Get
			Set(value As Boolean)
				Me.vlrNRetAdicSpecifiedField = value
			End Set
		End Property
		Private vlrNRetAdicSpecifiedField As Boolean

	End Class
End Namespace
