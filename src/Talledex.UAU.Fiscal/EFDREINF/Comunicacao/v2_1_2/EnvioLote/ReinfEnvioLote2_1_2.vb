' Maps the envioLoteEventos v2_01_02 batch document for XmlSerializer. Reinf is the root element
' and owns one loteEventos, whose list of TArquivoReinf entries is written as repeated evento
' elements. ReinfEnvioLoteEventos is a separate holder of contributor, transmitter, batch and
' grupo values that uses Specified flags and a ShouldSerialize method to decide what gets written.
' Every flag starts True, so none suppresses output until a caller sets it False.
Imports Talledex.UAU.Fiscal
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Web.Services

Namespace Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.v2_1_2.EnvioLote
	''' <summary>
	''' Root of the batch. XmlRoot names the element Reinf in the v2_01_02 namespace. The
	''' constructor creates the single loteEventos child, so events can be added to it straight
	''' away.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
	System.SerializableAttribute(), _
	System.ComponentModel.DesignerCategoryAttribute("code"), _
	System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v2_01_02"), _
	System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v2_01_02", IsNullable:=False)> _
	Public Class Reinf

		Private loteEventosField As ReinfLoteEventos

		Public Sub New()
			MyBase.New()
			Me.loteEventosField = New ReinfLoteEventos()
		End Sub

		<System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
		Public Property loteEventos() As ReinfLoteEventos
			Get
				Return Me.loteEventosField
			End Get
			Set(ByVal value As ReinfLoteEventos)
				Me.loteEventosField = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Has no XmlType, XmlRoot or Order attributes, so element and attribute names come straight
	''' from the property names. Each member has a flag property that the serializer matches by
	''' name; for evento the link goes through ShouldSerializeevento instead.
	''' </summary>
	Public Class ReinfEnvioLoteEventos

		Private _ideContribuinte As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
		Private _ideContribuinteSpecified As Boolean

		Private _ideTransmissor As Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TIdeTransmissor
		Private _ideTransmissorSpecified As Boolean

		Private _evento As ReinfLoteEventos
		Private _eventosSpecified As Boolean

		Private _grupo As Int32
		Private _grupoSpecified As Boolean

		''' <summary>
		''' All four flags start True, so a fresh instance writes every member that holds a value.
		''' grupo, an Int32, is written even when never set, as grupo="0".
		''' </summary>
		Public Sub New()
			ideContribuinteSpecified = True
			ideTransmissorSpecified = True
			eventosSpecified = True
			grupoSpecified = True
		End Sub


		Public Property ideContribuinte() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
			Get
				Return Me._ideContribuinte
			End Get
			Set(ByVal value As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte)
				Me._ideContribuinte = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property ideContribuinteSpecified() As Boolean
			Get
				Return Me._ideContribuinteSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._ideContribuinteSpecified = value
			End Set
		End Property

		Public Property ideTransmissor() As Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TIdeTransmissor
			Get
				Return Me._ideTransmissor
			End Get
			Set(ByVal value As Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TIdeTransmissor)
				Me._ideTransmissor = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property ideTransmissorSpecified() As Boolean
			Get
				Return Me._ideTransmissorSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._ideTransmissorSpecified = value
			End Set
		End Property

		Public Property evento() As ReinfLoteEventos
			Get
				Return Me._evento
			End Get
			Set(ByVal value As ReinfLoteEventos)
				Me._evento = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property eventosSpecified() As Boolean
			Get
				Return Me._eventosSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._eventosSpecified = value
			End Set
		End Property

		''' <summary>
		''' XmlSerializer calls ShouldSerialize plus the member name before writing evento. No
		''' property here is named eventoSpecified, so returning the eventosSpecified flag is what
		''' lets that flag decide whether evento is written.
		''' </summary>
		Public Function ShouldSerializeevento() As Boolean
			Return Me._eventosSpecified
		End Function

		''' <summary>
		''' Written as an attribute of the enclosing element rather than as a child element. Setting
		''' grupoSpecified to False drops the attribute.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()> _
		Public Property grupo() As Int32
			Get
				Return Me._grupo
			End Get
			Set(ByVal value As Int32)
				Me._grupo = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property grupoSpecified() As Boolean
			Get
				Return Me._grupoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._grupoSpecified = value
			End Set
		End Property
	End Class

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
	System.SerializableAttribute(), _
	System.ComponentModel.DesignerCategoryAttribute("code"), _
	System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v2_01_02")> _
	Public Class ReinfLoteEventos

		''' <summary>
		''' Each TArquivoReinf is written as its own evento element directly under loteEventos. The
		''' list starts empty, never Nothing, in both new and deserialized instances.
		''' </summary>
		Private eventoField As System.Collections.Generic.List(Of Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TArquivoReinf)

		Private _eventoSpecified As Boolean

		Public Sub New()
			Me.eventoField = New System.Collections.Generic.List(Of Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TArquivoReinf)
			eventoSpecified = True
		End Sub

		<System.Xml.Serialization.XmlElementAttribute("evento", Order:=0)>
		Public Property evento() As System.Collections.Generic.List(Of Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TArquivoReinf)
			Get
				Return Me.eventoField
			End Get
			Set(ByVal value As System.Collections.Generic.List(Of Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TArquivoReinf))
				Me.eventoField = value
			End Set
		End Property

		''' <summary>
		''' Paired with evento by name, so False leaves out every evento element even when the list
		''' has items.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property eventoSpecified() As Boolean
			Get
				Return Me._eventoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._eventoSpecified = value
			End Set
		End Property
	End Class
End Namespace
