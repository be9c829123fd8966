' Maps the asynchronous lot-return document to classes for XmlSerializer.
' ReinfRetornoLoteEventosAssincrono groups the contributor identity, a status, reception data,
' processing data and the returned events. The status carries a response code, a description and
' an occurrence list. None of these fields is created up front, so every reference property,
' including status.ocorrencias, is Nothing until a caller assigns it or deserialization finds the
' element, and code reading a parsed response must check each level. No member carries an Order
' value, so the element sequence is left to the serializer's member ordering.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoLoteEventosAssincrono
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00")> _
  Public Class ReinfRetornoLoteEventosAssincrono

    ''' <summary>
    ''' Left as Nothing at construction, unlike the fields of the synchronous return classes. A
    ''' property that is still Nothing is omitted when serialized.
    ''' </summary>
    Private ideContribuinteField As TIdeContribuinte

    Private statusField As TStatusRetornoAssincrono

    Private dadosRecepcaoLoteField As TDadosRecepcao

    Private dadosProcessamentoLoteField As TDadosProcessamento

    Private retornoEventosField As ReinfRetornoLoteEventosAssincronoRetornoEventos

    Public Property ideContribuinte() As TIdeContribuinte
      Get
        Return Me.ideContribuinteField
      End Get
      Set(ByVal value As TIdeContribuinte)
        Me.ideContribuinteField = value
      End Set
    End Property

    Public Property status() As TStatusRetornoAssincrono
      Get
        Return Me.statusField
      End Get
      Set(ByVal value As TStatusRetornoAssincrono)
        Me.statusField = value
      End Set
    End Property

    Public Property dadosRecepcaoLote() As TDadosRecepcao
      Get
        Return Me.dadosRecepcaoLoteField
      End Get
      Set(ByVal value As TDadosRecepcao)
        Me.dadosRecepcaoLoteField = value
      End Set
    End Property

    Public Property dadosProcessamentoLote() As TDadosProcessamento
      Get
        Return Me.dadosProcessamentoLoteField
      End Get
      Set(ByVal value As TDadosProcessamento)
        Me.dadosProcessamentoLoteField = value
      End Set
    End Property

    Public Property retornoEventos() As ReinfRetornoLoteEventosAssincronoRetornoEventos
      Get
        Return Me.retornoEventosField
      End Get
      Set(ByVal value As ReinfRetornoLoteEventosAssincronoRetornoEventos)
        Me.retornoEventosField = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Holds one text value, versaoAplicativoProcessamentoLote, which is Nothing until it is set or
  ''' read from XML.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
   System.SerializableAttribute(), _
   System.Diagnostics.DebuggerStepThroughAttribute(), _
   System.ComponentModel.DesignerCategoryAttribute("code"), _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00")> _
  Public Class TDadosProcessamento

    Private versaoAplicativoProcessamentoLoteField As String

    Public Property versaoAplicativoProcessamentoLote() As String
      Get
        Return Me.versaoAplicativoProcessamentoLoteField
      End Get
      Set(ByVal value As String)
        Me.versaoAplicativoProcessamentoLoteField = value
      End Set
    End Property
  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
   System.SerializableAttribute(), _
   System.Diagnostics.DebuggerStepThroughAttribute(), _
   System.ComponentModel.DesignerCategoryAttribute("code"), _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00")> _
  Public Class TDadosRecepcao

    ''' <summary>
    ''' A Date with no DataType is written as xs:dateTime. As a value type it is always written,
    ''' giving Date.MinValue when never set.
    ''' </summary>
    Private dhRecepcaoField As Date

    Private versaoAplicativoRecepcaoField As String

    Private protocoloEnvioField As String

    Public Property dhRecepcao() As Date
      Get
        Return Me.dhRecepcaoField
      End Get
      Set(ByVal value As Date)
        Me.dhRecepcaoField = value
      End Set
    End Property

    Public Property versaoAplicativoRecepcao() As String
      Get
        Return Me.versaoAplicativoRecepcaoField
      End Get
      Set(ByVal value As String)
        Me.versaoAplicativoRecepcaoField = value
      End Set
    End Property

    Public Property protocoloEnvio() As String
      Get
        Return Me.protocoloEnvioField
      End Get
      Set(ByVal value As String)
        Me.protocoloEnvioField = value
      End Set
    End Property
  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
   System.SerializableAttribute(), _
   System.Diagnostics.DebuggerStepThroughAttribute(), _
   System.ComponentModel.DesignerCategoryAttribute("code"), _
   System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00")> _
  Public Class TOcorrenciasOcorrencia

    Private codigoField As String

    Private descricaoField As String

    ''' <summary>
    ''' Byte, so an unset tipo writes 0, and a value above 255 in the response fails
    ''' deserialization.
    ''' </summary>
    Private tipoField As Byte

    Private localizacaoField As String

    Public Property codigo() As String
      Get
        Return Me.codigoField
      End Get
      Set(ByVal value As String)
        Me.codigoField = value
      End Set
    End Property

    Public Property descricao() As String
      Get
        Return Me.descricaoField
      End Get
      Set(ByVal value As String)
        Me.descricaoField = value
      End Set
    End Property

    Public Property tipo() As Byte
      Get
        Return Me.tipoField
      End Get
      Set(ByVal value As Byte)
        Me.tipoField = value
      End Set
    End Property

    Public Property localizacao() As String
      Get
        Return Me.localizacaoField
      End Get
      Set(ByVal value As String)
        Me.localizacaoField = value
      End Set
    End Property
  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
   System.SerializableAttribute(), _
   System.Diagnostics.DebuggerStepThroughAttribute(), _
   System.ComponentModel.DesignerCategoryAttribute("code"), _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00")> _
  Public Class TStatusRetornoAssincrono

    ''' <summary>
    ''' Integer, so a missing cdResposta element reads as 0. Callers cannot tell an explicit 0 from
    ''' an absent code.
    ''' </summary>
    Private cdRespostaField As Integer

    Private descRespostaField As String

    Private ocorrenciasField As List(Of TOcorrenciasOcorrencia)

    Public Property cdResposta() As Integer
      Get
        Return Me.cdRespostaField
      End Get
      Set(ByVal value As Integer)
        Me.cdRespostaField = value
      End Set
    End Property

    Public Property descResposta() As String
      Get
        Return Me.descRespostaField
      End Get
      Set(ByVal value As String)
        Me.descRespostaField = value
      End Set
    End Property

    ''' <summary>
    ''' XmlArrayItem makes ocorrencias a wrapper whose children are named ocorrencia. Because the
    ''' list starts as Nothing, a missing wrapper leaves it Nothing rather than an empty list, so
    ''' check it before looping.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("ocorrencia", IsNullable:=False)> _
    Public Property ocorrencias() As List(Of TOcorrenciasOcorrencia)
      Get
        Return Me.ocorrenciasField
      End Get
      Set(ByVal value As List(Of TOcorrenciasOcorrencia))
        Me.ocorrenciasField = value
      End Set
    End Property
  End Class
End Namespace
