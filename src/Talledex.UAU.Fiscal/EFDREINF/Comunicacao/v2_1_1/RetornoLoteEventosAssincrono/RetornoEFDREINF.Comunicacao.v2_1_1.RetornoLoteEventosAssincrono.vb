' Maps the asynchronous batch-return XML of the retornoLoteEventosAssincrono v1_00_00 namespace
' onto classes that XmlSerializer fills through their public properties. The root groups a
' contributor identification, a status, reception and processing data, and the per-event returns.
' TDadosProcessamento and TOcorrenciasOcorrencia are small leaf classes. No class here has a
' constructor or Order attributes, so a nested object stays Nothing whenever its element is
' absent, and element names come straight from the property names.
Namespace EFDREINF.Comunicacao.v2_1_1.RetornoLoteEventosAssincrono

    ''' <summary>
    ''' Nothing is pre-created here, so each of the five properties is Nothing until it is set or
    ''' read from XML. Test for Nothing before dereferencing any of them.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00")>
    Public Class ReinfRetornoLoteEventosAssincrono

        ''' <summary>
        ''' The Global prefix makes the name resolve from the root namespace. This places the type
        ''' in the shared Eventos.Classes.Tipos namespace, not in anything nested under this one.
        ''' </summary>
        Private ideContribuinteField As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte

        Private statusField As TStatusRetornoAssincrono

        Private dadosRecepcaoLoteField As TDadosRecepcao

        Private dadosProcessamentoLoteField As TDadosProcessamento

        Private retornoEventosField As ReinfRetornoLoteEventosAssincronoRetornoEventos

        Public Property ideContribuinte() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
            Get
                Return Me.ideContribuinteField
            End Get
            Set(value As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte)
                Me.ideContribuinteField = value
            End Set
        End Property

        Public Property status() As TStatusRetornoAssincrono
            Get
                Return Me.statusField
            End Get
            Set(value As TStatusRetornoAssincrono)
                Me.statusField = value
            End Set
        End Property

        Public Property dadosRecepcaoLote() As TDadosRecepcao
            Get
                Return Me.dadosRecepcaoLoteField
            End Get
            Set(value As TDadosRecepcao)
                Me.dadosRecepcaoLoteField = value
            End Set
        End Property

        Public Property dadosProcessamentoLote() As TDadosProcessamento
            Get
                Return Me.dadosProcessamentoLoteField
            End Get
            Set(value As TDadosProcessamento)
                Me.dadosProcessamentoLoteField = value
            End Set
        End Property

        Public Property retornoEventos() As ReinfRetornoLoteEventosAssincronoRetornoEventos
            Get
                Return Me.retornoEventosField
            End Get
            Set(value As ReinfRetornoLoteEventosAssincronoRetornoEventos)
                Me.retornoEventosField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A named schema type, since AnonymousType is not set, that carries a single text property.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00")>
    Public Class TDadosProcessamento

        Private versaoAplicativoProcessamentoLoteField As String

        Public Property versaoAplicativoProcessamentoLote() As String
            Get
                Return Me.versaoAplicativoProcessamentoLoteField
            End Get
            Set(value As String)
                Me.versaoAplicativoProcessamentoLoteField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One occurrence entry. tipo is a Byte, so an absent tipo element reads as 0, and text that is
    ''' non-numeric or outside 0 to 255 makes deserialization throw.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00")>
    Public Class TOcorrenciasOcorrencia

        ''' <summary>
        ''' codigo is held as text, so a code such as "007" keeps its leading zeros after reading.
        ''' </summary>
        Private codigoField As String

        Private descricaoField As String

        Private tipoField As Byte

        Private localizacaoField As String

        Public Property codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set(value As String)
                Me.codigoField = value
            End Set
        End Property

        Public Property descricao() As String
            Get
                Return Me.descricaoField
            End Get
            Set(value As String)
                Me.descricaoField = value
            End Set
        End Property

        Public Property tipo() As Byte
            Get
                Return Me.tipoField
            End Get
            Set(value As Byte)
                Me.tipoField = value
            End Set
        End Property

        ''' <summary>
        ''' localizacao is free text and is left out of the output while it is Nothing.
        ''' </summary>
        Public Property localizacao() As String
            Get
                Return Me.localizacaoField
            End Get
            Set(value As String)
                Me.localizacaoField = value
            End Set
        End Property

    End Class

End Namespace
