' Request and reply types of the IssWebWS proxy in this folder, as the proxy generator writes them: only the members the code uses. The ABRASF complex types they hold are those of the project's namespace.

Namespace WsFiorilli

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcIdentificacaoRps

        ''' <summary>
        ''' Kept as a String, so any number of digits fits without overflow. XmlSerializer writes it
        ''' as the text of the Numero element, and Nothing leaves that element out.
        ''' </summary>
        Private numeroField As String

        ''' <summary>
        ''' Free text. Like every String here, Nothing omits the element and an empty string writes
        ''' an empty Serie element.
        ''' </summary>
        Private serieField As String

        ''' <summary>
        ''' An SByte maps to xs:byte, range -128 to 127. With no Specified companion it is always
        ''' written, as 0 when never set.
        ''' </summary>
        Private tipoField As SByte

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property Numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                ' Stored as given; this class makes no check for digits or sign.
                Me.numeroField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Serie() As String
            Get
                Return Me.serieField
            End Get
            Set
                Me.serieField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Tipo() As SByte
            Get
                Return Me.tipoField
            End Get
            Set
                ' Stored as given; no check that the value is one the service accepts.
                Me.tipoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcLoteRps

        ''' <summary>
        ''' Batch number as a digit string, with the same String-for-nonNegativeInteger pattern as
        ''' Numero in tcIdentificacaoRps.
        ''' </summary>
        Private numeroLoteField As String

        ''' <summary>
        ''' A tcCpfCnpj object; left Nothing, the CpfCnpj element is omitted.
        ''' </summary>
        Private cpfCnpjField As tcCpfCnpj

        ''' <summary>
        ''' Plain text element. Nothing drops it, while an empty string still writes an empty
        ''' InscricaoMunicipal element.
        ''' </summary>
        Private inscricaoMunicipalField As String

        ''' <summary>
        ''' Always written, even as 0. Nothing in this class keeps it equal to ListaRps.Length, so
        ''' set both together, for example 3 for a three-entry array.
        ''' </summary>
        Private quantidadeRpsField As Integer

        ''' <summary>
        ''' Written as a ListaRps wrapper with one Rps child per entry, in array order. Because
        ''' IsNullable is False, Nothing entries produce no Rps element, and a Nothing array drops
        ''' the wrapper.
        ''' </summary>
        Private listaRpsField As tcDeclaracaoPrestacaoServico()

        ''' <summary>
        ''' Serialized as the Id attribute of the batch element, not as a child element. Nothing
        ''' leaves the attribute out.
        ''' </summary>
        Private idField As String

        ''' <summary>
        ''' The versao attribute, of XSD type token, which allows no leading, trailing or doubled
        ''' spaces and no line breaks.
        ''' </summary>
        Private versaoField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property NumeroLote() As String
            Get
                Return Me.numeroLoteField
            End Get
            Set
                Me.numeroLoteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CpfCnpj() As tcCpfCnpj
            Get
                Return Me.cpfCnpjField
            End Get
            Set
                ' Keeps the caller's object itself, so later changes to it show up when the batch
                ' is serialized.
                Me.cpfCnpjField = value
            End Set
        End Property

        '''<remarks/>
        Public Property InscricaoMunicipal() As String
            Get
                Return Me.inscricaoMunicipalField
            End Get
            Set
                Me.inscricaoMunicipalField = value
            End Set
        End Property

        '''<remarks/>
        Public Property QuantidadeRps() As Integer
            Get
                Return Me.quantidadeRpsField
            End Get
            Set
                ' Plain store; QuantidadeRps is not recomputed here.
                Me.quantidadeRpsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Rps", IsNullable:=false)>  _
        Public Property ListaRps() As tcDeclaracaoPrestacaoServico()
            Get
                Return Me.listaRpsField
            End Get
            Set
                ' Keeps the array reference, not a copy. Editing the caller's array afterwards
                ' changes what gets serialized.
                Me.listaRpsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                ' Stored unchanged; nothing here trims or checks the token rule.
                Me.versaoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarNfseServicoPrestadoEnvio

        ''' <summary>
        ''' Identifies the provider whose issued notes are queried. Nothing omits the Prestador
        ''' element.
        ''' </summary>
        Private prestadorField As tcIdentificacaoPrestador

        ''' <summary>
        ''' The query's date range, as an object holding DataInicial and DataFinal. Nothing omits
        ''' PeriodoEmissao.
        ''' </summary>
        Private periodoEmissaoField As ConsultarNfseServicoPrestadoEnvioPeriodoEmissao

        ''' <summary>
        ''' Result page number. As an Integer with no Specified flag it is always sent, as 0 if
        ''' never assigned, so set it before each paged call.
        ''' </summary>
        Private paginaField As Integer

        '''<remarks/>
        Public Property Prestador() As tcIdentificacaoPrestador
            Get
                Return Me.prestadorField
            End Get
            Set
                Me.prestadorField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PeriodoEmissao() As ConsultarNfseServicoPrestadoEnvioPeriodoEmissao
            Get
                Return Me.periodoEmissaoField
            End Get
            Set
                Me.periodoEmissaoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Pagina() As Integer
            Get
                Return Me.paginaField
            End Get
            Set
                Me.paginaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarNfseServicoPrestadoEnvioPeriodoEmissao

        ''' <summary>
        ''' With DataType date only the calendar day is written, as yyyy-MM-dd. The time part is
        ''' dropped, so a value at 14:30 and one at 08:00 on the same day give the same text.
        ''' </summary>
        Private dataInicialField As Date

        ''' <summary>
        ''' Same rule as DataInicial. An unassigned value is Date.MinValue and is still written, and
        ''' no check here keeps DataFinal on or after DataInicial.
        ''' </summary>
        Private dataFinalField As Date

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DataInicial() As Date
            Get
                Return Me.dataInicialField
            End Get
            Set
                Me.dataInicialField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DataFinal() As Date
            Get
                Return Me.dataFinalField
            End Get
            Set
                Me.dataFinalField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarNfseServicoPrestadoResposta

        ''' <summary>
        ''' Wrapper of the returned notes. After deserialization it is Nothing when the reply has no
        ''' ListaNfse element, so test it before reading CompNfse.
        ''' </summary>
        Private listaNfseField As ConsultarNfseServicoPrestadoRespostaListaNfse

        ''' <summary>
        ''' Read from a ListaMensagemRetorno wrapper of MensagemRetorno items. It is Nothing when
        ''' the wrapper is absent, so test for Nothing before looping.
        ''' </summary>
        Private listaMensagemRetornoField As tcMensagemRetorno()

        '''<remarks/>
        Public Property ListaNfse() As ConsultarNfseServicoPrestadoRespostaListaNfse
            Get
                ' Returns the deserialized object as is; no empty default is created for a missing
                ' element.
                Return Me.listaNfseField
            End Get
            Set
                Me.listaNfseField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("MensagemRetorno", IsNullable:=false)>  _
        Public Property ListaMensagemRetorno() As tcMensagemRetorno()
            Get
                Return Me.listaMensagemRetornoField
            End Get
            Set
                Me.listaMensagemRetornoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarNfseServicoPrestadoRespostaListaNfse

        ''' <summary>
        ''' XmlElement on an array means no wrapper: each entry is its own CompNfse element directly
        ''' under ListaNfse. For example, two notes give two sibling CompNfse elements.
        ''' </summary>
        Private compNfseField As tcCompNfse()

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CompNfse")>  _
        Public Property CompNfse() As tcCompNfse()
            Get
                ' Array order follows the order of the CompNfse elements in the reply.
                Return Me.compNfseField
            End Get
            Set
                Me.compNfseField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class CancelarNfseEnvio

        ''' <summary>
        ''' The cancellation request, the only member of this envelope. Nothing yields an envelope
        ''' with no Pedido child.
        ''' </summary>
        Private pedidoField As tcPedidoCancelamento

        '''<remarks/>
        Public Property Pedido() As tcPedidoCancelamento
            Get
                Return Me.pedidoField
            End Get
            Set
                Me.pedidoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class CancelarNfseResposta

        ''' <summary>
        ''' Same wrapper layout and Nothing rule as ListaMensagemRetorno in
        ''' ConsultarNfseServicoPrestadoResposta. Here it is the only member, so it is all this
        ''' reply exposes.
        ''' </summary>
        Private listaMensagemRetornoField As tcMensagemRetorno()

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("MensagemRetorno", IsNullable:=false)>  _
        Public Property ListaMensagemRetorno() As tcMensagemRetorno()
            Get
                ' May return Nothing after deserialization, so check before indexing.
                Return Me.listaMensagemRetornoField
            End Get
            Set
                Me.listaMensagemRetornoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarNfseServicoTomadoEnvio
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarNfseServicoTomadoResposta
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarNfseRpsEnvio
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarNfseRpsResposta
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class EnviarLoteRpsEnvio
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class EnviarLoteRpsResposta
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class GerarNfseEnvio
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class GerarNfseResposta
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class SubstituirNfseEnvio
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class SubstituirNfseResposta
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarLoteRpsEnvio
    End Class

End Namespace
