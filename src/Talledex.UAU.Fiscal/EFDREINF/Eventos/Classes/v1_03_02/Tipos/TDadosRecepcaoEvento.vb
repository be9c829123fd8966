' Has the same layout as TDadosProcessamentoEvento without nrProtEntr: dhProcess, tpEv, idEv and
' hash, each behind a property over a private field. Each value is paired with an XmlIgnore
' XSpecified flag, which XmlSerializer checks before writing the element and sets when it reads
' one. The constructor clears all four flags, so a fresh instance serializes empty until both a
' value and its flag are set.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.Tipos

	<System.Serializable(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class TDadosRecepcaoEvento

		Private dhProcessField As Date

		Private tpEvField As String

		Private idEvField As String

		Private hashField As String

		''' <summary>
		''' The property setters never change these flags, so this reset holds until a caller sets
		''' each flag on purpose.
		''' </summary>
		Public Sub New()
			dhProcessSpecified = False
			tpEvSpecified = False
			idEvSpecified = False
			hashSpecified = False
		End Sub

		''' <summary>
		''' Date is a value type and can never be Nothing, so only dhProcessSpecified decides
		''' whether it appears in the XML. An unassigned dhProcess reads as Date.MinValue.
		''' </summary>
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
