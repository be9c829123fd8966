' Maps the root evento element for XmlSerializer. It holds the infEvento child and a versao
' attribute, each paired with a Specified flag that the serializer checks before writing the
' member and sets when it reads one. Construction builds the nested tree down to
' TEventoInfEventoDetEvento, but the flags start False, so callers must raise the flag at each
' level they fill.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace NFe.Classes.Serializar

    <Serializable(), _
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.18060"), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/nfe"), _
    System.Xml.Serialization.XmlRootAttribute("evento", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
    System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TEvento

        Private _infEvento As TEventoInfEvento

		Private _infEventoSpecified As Boolean

		Private _versao As TVerNFe

		Private _versaoSpecified As Boolean


		''' <summary>
		''' infEvento is created here so callers can fill it without a null check.
		''' infEventoSpecified stays False, so an unflagged object writes an empty evento element.
		''' </summary>
		Public Sub New()
			MyBase.New()
			infEvento = New TEventoInfEvento

			Me.versaoSpecified = False

			Me.infEventoSpecified = False
		End Sub


		Public Property infEvento() As TEventoInfEvento
			Get
				Return Me._infEvento
			End Get
			Set(ByVal value As TEventoInfEvento)
				Me._infEvento = value
			End Set
		End Property


		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property infEventoSpecified() As Boolean
			Get
				Return Me._infEventoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._infEventoSpecified = value
			End Set
		End Property


		''' <summary>
		''' versao is written as an attribute of evento, and only when versaoSpecified is True.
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
