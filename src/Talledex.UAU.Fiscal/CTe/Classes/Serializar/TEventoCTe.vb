' A serializable root type whose XML carries an infEvento child element and a versao attribute,
' each gated by its own XmlIgnore'd Specified flag. XmlRoot with IsNullable makes a Nothing root
' serialize as a nil element.
#Region "Namespaces"
Imports System.Xml.Serialization
#End Region

Namespace CTe.Classes.Serializar

	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte"), _
	 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=True)> _
	Public Class TEventoCTe
		
		Private _infEvento As TEventoInfEventoCTe
		
		Private _infEventoSpecified As Boolean
		
		Private _versao As String
		
		Private _versaoSpecified As Boolean

		
		''' <summary>
		''' Both flags start False, so a freshly built instance serializes with neither the versao
		''' attribute nor the infEvento element, even though infEvento already holds a new
		''' TEventoInfEventoCTe; to get them written, fill them and set both flags to True.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.infEvento = New TEventoInfEventoCTe
			Me.versaoSpecified = false
			Me.infEventoSpecified = false
		End Sub

		
		Public Property infEvento() As TEventoInfEventoCTe
			Get
				Return Me._infEvento
			End Get
			Set
				Me._infEvento = value
			End Set
		End Property

		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property infEventoSpecified() As Boolean
			Get
				Return Me._infEventoSpecified
			End Get
			Set
				Me._infEventoSpecified = value
			End Set
		End Property

		
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property versao() As String
			Get
				Return Me._versao
			End Get
			Set
				Me._versao = value
			End Set
		End Property

		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property versaoSpecified() As Boolean
			Get
				Return Me._versaoSpecified
			End Get
			Set
				Me._versaoSpecified = value
			End Set
		End Property
	End Class

End Namespace
