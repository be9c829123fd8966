' Maps the envioLoteEventosAssincrono v1_00_00 batch for XmlSerializer. ReinfEnvioLoteEventos
' holds the contributor identification and one eventos block, and ReinfEnvioLoteEventosEventos
' holds the TArquivoEnvReinf entries, written as repeated evento elements. Each Specified flag
' starts True, so nothing is suppressed until a caller sets one False.
Imports Talledex.UAU.Fiscal
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Xml.Serialization

Namespace Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.v2_1_2.EnvioLoteEventosAssincrono
	''' <summary>
	''' Anonymous type in the v1_00_00 namespace, and DebuggerStepThrough makes the debugger step
	''' over its accessors. Its members have no Order, so element names come from the property
	''' names.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
	System.SerializableAttribute(), _
	System.Diagnostics.DebuggerStepThroughAttribute(), _
	System.ComponentModel.DesignerCategoryAttribute("code"), _
	System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventosAssincrono/v1_00_00")> _
	Public Class ReinfEnvioLoteEventos

		Private _ideContribuinte As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
		Private _ideContribuinteSpecified As Boolean

		Private _eventos As ReinfEnvioLoteEventosEventos
		Private _eventosSpecified As Boolean

		''' <summary>
		''' Both flags start True, so ideContribuinte and eventos are written whenever they hold an
		''' object. eventos itself starts Nothing and must be assigned before any events can be
		''' added.
		''' </summary>
		Public Sub New()
			ideContribuinteSpecified = True
			eventosSpecified = True
		End Sub

		Public Property ideContribuinte() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
			Get
				Return Me._ideContribuinte
			End Get
			Set(ByVal value As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte)
				Me._ideContribuinte = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property ideContribuinteSpecified() As Boolean
			Get
				Return Me._ideContribuinteSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._ideContribuinteSpecified = value
			End Set
		End Property

		Public Property eventos() As ReinfEnvioLoteEventosEventos
			Get
				Return Me._eventos
			End Get
			Set(ByVal value As ReinfEnvioLoteEventosEventos)
				Me._eventos = value
			End Set
		End Property

		''' <summary>
		''' Matched to eventos by name, so False drops the whole eventos block, whatever it
		''' contains.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property eventosSpecified() As Boolean
			Get
				Return Me._eventosSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._eventosSpecified = value
			End Set
		End Property
	End Class

	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
	System.SerializableAttribute(),
	System.Diagnostics.DebuggerStepThroughAttribute(),
	System.ComponentModel.DesignerCategoryAttribute("code"),
	System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventosAssincrono/v1_00_00")>
	Public Class ReinfEnvioLoteEventosEventos

		Private eventoField As System.Collections.Generic.List(Of TArquivoEnvReinf)

		Private _eventoSpecified As Boolean

		''' <summary>
		''' The list is created here, so a new eventos block accepts Add calls directly, and a block
		''' read with no evento elements holds an empty list.
		''' </summary>
		Public Sub New()
			Me.eventoField = New System.Collections.Generic.List(Of TArquivoEnvReinf)
			eventoSpecified = True
		End Sub

		''' <summary>
		''' Each TArquivoEnvReinf is written as a separate evento element inside eventos, with no
		''' further wrapper element.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("evento", Order:=0)>
		Public Property evento() As System.Collections.Generic.List(Of TArquivoEnvReinf)
			Get
				Return Me.eventoField
			End Get
			Set
				Me.eventoField = value
			End Set
		End Property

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
