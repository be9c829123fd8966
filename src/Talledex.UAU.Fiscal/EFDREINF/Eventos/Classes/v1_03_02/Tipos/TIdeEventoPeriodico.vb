' Has the same tpAmb, procEmi and verProc members as TIdeEvento plus a perApur text value, each a
' property over a private field with an XmlIgnore XSpecified companion. XmlSerializer emits an
' element only when its flag is True and sets the flag when reading. The constructor clears all
' four flags, so a new instance writes nothing until values are opted in.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.Tipos

	<System.Serializable(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class TIdeEventoPeriodico

		Private perApurField As String

		Private tpAmbField As UInteger

		Private procEmiField As UInteger

		Private verProcField As String

		''' <summary>
		''' Setting the flags to False matches the Boolean default. It also states the rule that
		''' nothing is serialized until a caller opts each value in.
		''' </summary>
		Public Sub New()
			perApurSpecified = False
			tpAmbSpecified = False
			procEmiSpecified = False
			verProcSpecified = False
		End Sub

		''' <summary>
		''' perApur is plain text with no format check in this class. Whatever string is assigned is
		''' written verbatim once perApurSpecified is True.
		''' </summary>
		Public Property perApur() As String
			Get
				Return Me.perApurField
			End Get
			Set(value As String)
				Me.perApurField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property perApurSpecified() As Boolean
			Get
				Return Me.perApurSpecifiedField
			End Get
			Set(value As Boolean)
				Me.perApurSpecifiedField = value
			End Set
		End Property
		Private perApurSpecifiedField As Boolean

		Public Property tpAmb() As UInteger
			Get
				Return Me.tpAmbField
			End Get
			Set(value As UInteger)
				Me.tpAmbField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property tpAmbSpecified() As Boolean
			Get
				Return Me.tpAmbSpecifiedField
			End Get
			Set(value As Boolean)
				Me.tpAmbSpecifiedField = value
			End Set
		End Property
		Private tpAmbSpecifiedField As Boolean

		Public Property procEmi() As UInteger
			Get
				Return Me.procEmiField
			End Get
			Set(value As UInteger)
				Me.procEmiField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property procEmiSpecified() As Boolean
			Get
				Return Me.procEmiSpecifiedField
			End Get
			Set(value As Boolean)
				Me.procEmiSpecifiedField = value
			End Set
		End Property
		Private procEmiSpecifiedField As Boolean

		Public Property verProc() As String
			Get
				Return Me.verProcField
			End Get
			Set(value As String)
				Me.verProcField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property verProcSpecified() As Boolean
			Get
				Return Me.verProcSpecifiedField
			End Get
			Set(value As Boolean)
				Me.verProcSpecifiedField = value
			End Set
		End Property
		Private verProcSpecifiedField As Boolean

	End Class
End Namespace
