' Holds one optional text value, perApur, for XML serialization, paired with a perApurSpecified
' flag. XmlSerializer reads that flag to decide whether the element is written, and the
' constructor starts the flag at False.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.Tipos

	<System.Serializable(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class ReinfEvtTotalIdeEvento

		Public Sub New()
			perApurSpecified = False
		End Sub

		Public Property perApur() As String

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

	End Class
End Namespace
