' Holds five values (nrProtEntr, dhProcess, tpEv, idEv and hash), each kept in a private field
' behind a plain property. Every value has a matching XSpecified Boolean marked XmlIgnore, so the
' flag itself never appears in the XML. XmlSerializer reads the flag to decide whether the element
' is written, and sets it to True when it reads that element back. The constructor clears all five
' flags, so a new instance serializes with no child elements until a caller assigns a value and
' also sets its flag. Assigning a value alone leaves it out of the output.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.Tipos

	<System.Serializable(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class TDadosProcessamentoEvento

		Private nrProtEntrField As String

		''' <summary>
		''' XmlSerializer writes a Date in xs:dateTime form. The default value is Date.MinValue,
		''' which is emitted as is if dhProcessSpecified is set to True before any date has been
		''' assigned.
		''' </summary>
		Private dhProcessField As Date

		Private tpEvField As String

		Private idEvField As String

		Private hashField As String

		Public Sub New()
			nrProtEntrSpecified = False
			dhProcessSpecified = False
			tpEvSpecified = False
			idEvSpecified = False
			hashSpecified = False
		End Sub

		Public Property nrProtEntr() As String
			Get
				Return Me.nrProtEntrField
			End Get
			Set(value As String)
				Me.nrProtEntrField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property nrProtEntrSpecified() As Boolean
			Get
				Return Me.nrProtEntrSpecifiedField
			End Get
			Set(value As Boolean)
				Me.nrProtEntrSpecifiedField = value
			End Set
		End Property
		Private nrProtEntrSpecifiedField As Boolean

		Public Property dhProcess() As Date
			Get
				Return Me.dhProcessField
			End Get
			Set(value As Date)
				Me.dhProcessField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property dhProcessSpecified() As Boolean
			Get
				Return Me.dhProcessSpecifiedField
			End Get
			Set(value As Boolean)
				Me.dhProcessSpecifiedField = value
			End Set
		End Property
		Private dhProcessSpecifiedField As Boolean

		Public Property tpEv() As String
			Get
				Return Me.tpEvField
			End Get
			Set(value As String)
				Me.tpEvField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property tpEvSpecified() As Boolean
			Get
				Return Me.tpEvSpecifiedField
			End Get
			Set(value As Boolean)
				Me.tpEvSpecifiedField = value
			End Set
		End Property
		Private tpEvSpecifiedField As Boolean

		Public Property idEv() As String
			Get
				Return Me.idEvField
			End Get
			Set(value As String)
				Me.idEvField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property idEvSpecified() As Boolean
			Get
				Return Me.idEvSpecifiedField
			End Get
			Set(value As Boolean)
				Me.idEvSpecifiedField = value
			End Set
		End Property
		Private idEvSpecifiedField As Boolean

		Public Property hash() As String
			Get
				Return Me.hashField
			End Get
			Set(value As String)
				Me.hashField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property hashSpecified() As Boolean
			Get
				Return Me.hashSpecifiedField
			End Get
			Set(value As Boolean)
				Me.hashSpecifiedField = value
			End Set
		End Property
		Private hashSpecifiedField As Boolean

	End Class
End Namespace
