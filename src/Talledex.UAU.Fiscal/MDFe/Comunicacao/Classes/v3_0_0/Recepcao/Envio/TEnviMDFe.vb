' Holds one enviMDFe submission for XmlSerializer: a lot identifier and a single TMDFe as child
' elements, plus a versao attribute on the root. Each value has a Boolean flag that XmlSerializer
' matches by the name-plus-Specified convention. It writes the member only when the flag is True,
' and sets the flag to True when the member is found while reading. Before serializing, callers
' must assign a value and also raise its flag, or build the object with New(True).
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.TiposGerais

Namespace MDFe.Comunicacao.Classes.v3_0_0.Recepcao.Envio
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe"),  _
	 System.Xml.Serialization.XmlRootAttribute("enviMDFe", [Namespace]:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=false)>  _
	Public Class TEnviMDFe
		
		Private _idLote As String
		
		Private _idLoteSpecified As Boolean
		
		Private _MDFe As TMDFe
		
		Private _MDFeSpecified As Boolean
		
		Private _versao As String
		
		Private _versaoSpecified As Boolean
		
		''' <summary>
		''' Leaves every flag False, the same state as New(False). An instance serialized without
		''' further changes produces an empty enviMDFe root with no versao attribute.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.idLoteSpecified = false
			Me.MDFeSpecified = false
			Me.versaoSpecified = false
		End Sub
		
		''' <summary>
		''' New(True) makes each member eligible for output in one step. A string or object member
		''' still holding Nothing is left out by the serializer.
		''' </summary>
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.idLoteSpecified = specified
			Me.MDFeSpecified = specified
			Me.versaoSpecified = specified
		End Sub
		
		Public Property idLote As String
			Get
				Return Me._idLote
			End Get
			Set
				Me._idLote = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property idLoteSpecified As Boolean
			Get
				Return Me._idLoteSpecified
			End Get
			Set
				Me._idLoteSpecified = value
			End Set
		End Property
		
		Public Property MDFe As TMDFe
			Get
				Return Me._MDFe
			End Get
			Set
				Me._MDFe = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property MDFeSpecified As Boolean
			Get
				Return Me._MDFeSpecified
			End Get
			Set
				Me._MDFeSpecified = value
			End Set
		End Property
		
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property versao As String
            Get
                Return Me._versao
            End Get
            Set(value As String)
                Me._versao = value
            End Set
        End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property versaoSpecified As Boolean
			Get
				Return Me._versaoSpecified
			End Get
			Set
				Me._versaoSpecified = value
			End Set
		End Property
	End Class
	
End Namespace
