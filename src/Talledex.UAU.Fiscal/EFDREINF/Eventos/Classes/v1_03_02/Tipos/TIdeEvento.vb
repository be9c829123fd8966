' Holds tpAmb and procEmi as unsigned integers and verProc as text, each behind a property over a
' private field and paired with an XmlIgnore XSpecified flag. XmlSerializer writes an element only
' when its flag is True and sets the flag when it reads the element back. The constructor clears
' all three flags, so a caller must set each value and then its flag for it to reach the XML.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.Tipos

	<System.Serializable(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class TIdeEvento

		Private tpAmbField As UInteger

		Private procEmiField As UInteger

		Private verProcField As String

		Public Sub New()
			tpAmbSpecified = False
			procEmiSpecified = False
			verProcSpecified = False
		End Sub

		''' <summary>
		''' An unset tpAmb reads as 0, the UInteger default, which looks the same as an assigned 0.
		''' Check tpAmbSpecified to tell whether the value came from the XML.
		''' </summary>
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
