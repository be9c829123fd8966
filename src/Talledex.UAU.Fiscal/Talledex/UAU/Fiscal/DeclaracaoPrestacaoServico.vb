' Complex types of the ABRASF NFS-e schema, version 2 (nfse.xsd), that the web service proxies and the query replies of this project hold, as the schema generator writes them: only the members the code uses.

Namespace Global.Talledex.UAU.Fiscal

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcIdentificacaoPrestador

        ''' <summary>
        ''' CpfCnpj is written before InscricaoMunicipal. When either is Nothing, XmlSerializer
        ''' leaves its element out rather than writing an empty one.
        ''' </summary>
        Private cpfCnpjField As tcCpfCnpj

        ''' <summary>
        ''' InscricaoMunicipal is free text, and nothing here checks its length or its digits before
        ''' it goes into the XML.
        ''' </summary>
        Private inscricaoMunicipalField As String

        '''<remarks/>
        Public Property CpfCnpj() As tcCpfCnpj
            Get
                Return Me.cpfCnpjField
            End Get
            Set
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
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcDeclaracaoPrestacaoServico

        ''' <summary>
        ''' This is the only content of the declaration wrapper, and a reply read without this
        ''' element leaves it Nothing. Code walking InfNfse, DeclaracaoPrestacaoServico,
        ''' InfDeclaracaoPrestacaoServico, Servico and Valores therefore needs a Nothing check at
        ''' each step before it reaches a value such as ValorServicos.
        ''' </summary>
        Private infDeclaracaoPrestacaoServicoField As tcInfDeclaracaoPrestacaoServico

        '''<remarks/>
        Public Property InfDeclaracaoPrestacaoServico() As tcInfDeclaracaoPrestacaoServico
            Get
                Return Me.infDeclaracaoPrestacaoServicoField
            End Get
            Set
                ' Stores the reference it is given, so changes made later to that object appear
                ' when this one is serialized.
                Me.infDeclaracaoPrestacaoServicoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcInfDeclaracaoPrestacaoServico

        ''' <summary>
        ''' Rps, Servico, Prestador and Tomador are references and may be Nothing after
        ''' deserializing. Competencia, OptanteSimplesNacional and IncentivoFiscal are value types
        ''' with no Specified flag, so they are always written, as their defaults when never set.
        ''' </summary>
        Private rpsField As tcInfRps

        ''' <summary>
        ''' Competencia is serialized with DataType date, so only the date part goes out. A
        ''' Competencia never assigned is written as 0001-01-01, and any time of day set on it is
        ''' dropped.
        ''' </summary>
        Private competenciaField As Date

        Private servicoField As tcDadosServico

        ''' <summary>
        ''' Prestador identifies the provider only by CpfCnpj and InscricaoMunicipal through
        ''' tcIdentificacaoPrestador. Tomador carries a fuller tcDadosTomador with a name, an
        ''' address and a contact.
        ''' </summary>
        Private prestadorField As tcIdentificacaoPrestador

        Private tomadorField As tcDadosTomador

        ''' <summary>
        ''' SByte holds -128 to 127, so each of these codes must fit that range, and converting a
        ''' wider integer outside it overflows.
        ''' </summary>
        Private optanteSimplesNacionalField As SByte

        Private incentivoFiscalField As SByte

        ''' <summary>
        ''' Id is an XmlAttribute, so it becomes an attribute of the InfDeclaracaoPrestacaoServico
        ''' element instead of a child element. When left Nothing, the attribute is not written.
        ''' </summary>
        Private idField As String

        '''<remarks/>
        Public Property Rps() As tcInfRps
            Get
                Return Me.rpsField
            End Get
            Set
                Me.rpsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Competencia() As Date
            Get
                Return Me.competenciaField
            End Get
            Set
                Me.competenciaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Servico() As tcDadosServico
            Get
                Return Me.servicoField
            End Get
            Set
                Me.servicoField = value
            End Set
        End Property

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
        Public Property Tomador() As tcDadosTomador
            Get
                Return Me.tomadorField
            End Get
            Set
                Me.tomadorField = value
            End Set
        End Property

        '''<remarks/>
        Public Property OptanteSimplesNacional() As SByte
            Get
                Return Me.optanteSimplesNacionalField
            End Get
            Set
                Me.optanteSimplesNacionalField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IncentivoFiscal() As SByte
            Get
                Return Me.incentivoFiscalField
            End Get
            Set
                Me.incentivoFiscalField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                ' The Id text is whatever the caller assigns, and nothing here builds or checks
                ' it.
                Me.idField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcInfRps

        ''' <summary>
        ''' IdentificacaoRps and RpsSubstituido are references, and each element is left out while
        ''' its value is Nothing.
        ''' </summary>
        Private identificacaoRpsField As tcIdentificacaoRps

        ''' <summary>
        ''' This DataEmissao is date-only, while tcInfNfse.DataEmissao has no DataType and so
        ''' carries both date and time. A value never set goes out as 0001-01-01.
        ''' </summary>
        Private dataEmissaoField As Date

        ''' <summary>
        ''' Status has no Specified flag, so it is always written, as 0 when never set.
        ''' </summary>
        Private statusField As SByte

        ''' <summary>
        ''' RpsSubstituido is typed with the WsFiorilli namespace's tcIdentificacaoRps by its full
        ''' name.
        ''' </summary>
        Private rpsSubstituidoField As Global.Talledex.UAU.Fiscal.WsFiorilli.tcIdentificacaoRps

        '''<remarks/>
        Public Property IdentificacaoRps() As tcIdentificacaoRps
            Get
                Return Me.identificacaoRpsField
            End Get
            Set
                Me.identificacaoRpsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DataEmissao() As Date
            Get
                Return Me.dataEmissaoField
            End Get
            Set
                Me.dataEmissaoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Status() As SByte
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property

        '''<remarks/>
        Public Property RpsSubstituido() As Global.Talledex.UAU.Fiscal.WsFiorilli.tcIdentificacaoRps
            Get
                Return Me.rpsSubstituidoField
            End Get
            Set
                Me.rpsSubstituidoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcDadosServico

        ''' <summary>
        ''' Of the value-type members here, only ResponsavelRetencao and MunicipioIncidencia have
        ''' Specified flags. IssRetido, CodigoMunicipio and ExigibilidadeISS are always written, as
        ''' 0 when never set.
        ''' </summary>
        Private valoresField As tcValoresDeclaracaoServico

        Private issRetidoField As SByte

        Private responsavelRetencaoField As SByte

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. XmlSerializer writes ResponsavelRetencao only
        ''' while the flag is True, and sets the flag to True when it reads the element. Assigning
        ''' ResponsavelRetencao = 1 without setting the flag therefore leaves the element out.
        ''' </summary>
        Private responsavelRetencaoFieldSpecified As Boolean

        ''' <summary>
        ''' ItemListaServico and Discriminacao are plain strings, each written when not Nothing and
        ''' left out otherwise.
        ''' </summary>
        Private itemListaServicoField As String

        Private discriminacaoField As String

        ''' <summary>
        ''' Stored as an Integer, so a municipality code cannot keep leading zeros, unlike
        ''' CodigoPais, which is text.
        ''' </summary>
        Private codigoMunicipioField As Integer

        ''' <summary>
        ''' CodigoPais has no Specified flag; leaving it Nothing is enough to keep it out.
        ''' </summary>
        Private codigoPaisField As String

        Private exigibilidadeISSField As SByte

        Private municipioIncidenciaField As Integer

        ''' <summary>
        ''' MunicipioIncidencia goes out only while this flag is True. Reading a reply without that
        ''' element leaves the flag False and MunicipioIncidencia at 0.
        ''' </summary>
        Private municipioIncidenciaFieldSpecified As Boolean

        '''<remarks/>
        Public Property Valores() As tcValoresDeclaracaoServico
            Get
                Return Me.valoresField
            End Get
            Set
                Me.valoresField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IssRetido() As SByte
            Get
                Return Me.issRetidoField
            End Get
            Set
                Me.issRetidoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResponsavelRetencao() As SByte
            Get
                Return Me.responsavelRetencaoField
            End Get
            Set
                Me.responsavelRetencaoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ResponsavelRetencaoSpecified() As Boolean
            Get
                Return Me.responsavelRetencaoFieldSpecified
            End Get
            Set
                ' Setting this to False after a read drops ResponsavelRetencao from the next
                ' serialization, even though its value stays in the field.
                Me.responsavelRetencaoFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property ItemListaServico() As String
            Get
                Return Me.itemListaServicoField
            End Get
            Set
                Me.itemListaServicoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Discriminacao() As String
            Get
                Return Me.discriminacaoField
            End Get
            Set
                Me.discriminacaoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CodigoMunicipio() As Integer
            Get
                Return Me.codigoMunicipioField
            End Get
            Set
                Me.codigoMunicipioField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CodigoPais() As String
            Get
                Return Me.codigoPaisField
            End Get
            Set
                Me.codigoPaisField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ExigibilidadeISS() As SByte
            Get
                Return Me.exigibilidadeISSField
            End Get
            Set
                Me.exigibilidadeISSField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MunicipioIncidencia() As Integer
            Get
                Return Me.municipioIncidenciaField
            End Get
            Set
                Me.municipioIncidenciaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property MunicipioIncidenciaSpecified() As Boolean
            Get
                Return Me.municipioIncidenciaFieldSpecified
            End Get
            Set
                Me.municipioIncidenciaFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcValoresDeclaracaoServico

        ''' <summary>
        ''' Every amount here is a Decimal. ValorServicos through OutrasRetencoes have no Specified
        ''' flag and are always written. So a service with only ValorServicos set still sends
        ''' ValorDeducoes, ValorPis, ValorCofins, ValorInss, ValorIr, ValorCsll and OutrasRetencoes
        ''' as 0.
        ''' </summary>
        Private valorServicosField As Decimal

        Private valorDeducoesField As Decimal

        ''' <summary>
        ''' ValorPis, ValorCofins, ValorInss, ValorIr and ValorCsll are independent fields. Nothing
        ''' here sums them or checks them against ValorServicos.
        ''' </summary>
        Private valorPisField As Decimal

        Private valorCofinsField As Decimal

        Private valorInssField As Decimal

        Private valorIrField As Decimal

        Private valorCsllField As Decimal

        Private outrasRetencoesField As Decimal

        Private valorIssField As Decimal

        ''' <summary>
        ''' ValorIssSpecified decides whether ValorIss is sent. An ISS value set without turning
        ''' this flag True is not written, and after deserializing, True means the reply carried the
        ''' element.
        ''' </summary>
        Private valorIssFieldSpecified As Boolean

        Private aliquotaField As Decimal

        ''' <summary>
        ''' Aliquota is controlled the same way. For example, Aliquota = 2.5 with AliquotaSpecified
        ''' still False yields XML with no Aliquota element at all.
        ''' </summary>
        Private aliquotaFieldSpecified As Boolean

        '''<remarks/>
        Public Property ValorServicos() As Decimal
            Get
                Return Me.valorServicosField
            End Get
            Set
                Me.valorServicosField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ValorDeducoes() As Decimal
            Get
                Return Me.valorDeducoesField
            End Get
            Set
                Me.valorDeducoesField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ValorPis() As Decimal
            Get
                Return Me.valorPisField
            End Get
            Set
                Me.valorPisField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ValorCofins() As Decimal
            Get
                Return Me.valorCofinsField
            End Get
            Set
                Me.valorCofinsField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ValorInss() As Decimal
            Get
                Return Me.valorInssField
            End Get
            Set
                Me.valorInssField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ValorIr() As Decimal
            Get
                Return Me.valorIrField
            End Get
            Set
                Me.valorIrField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ValorCsll() As Decimal
            Get
                Return Me.valorCsllField
            End Get
            Set
                Me.valorCsllField = value
            End Set
        End Property

        '''<remarks/>
        Public Property OutrasRetencoes() As Decimal
            Get
                Return Me.outrasRetencoesField
            End Get
            Set
                Me.outrasRetencoesField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ValorIss() As Decimal
            Get
                Return Me.valorIssField
            End Get
            Set
                ' Assigning ValorIss does not touch ValorIssSpecified; the two must be set
                ' separately.
                Me.valorIssField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ValorIssSpecified() As Boolean
            Get
                Return Me.valorIssFieldSpecified
            End Get
            Set
                Me.valorIssFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Aliquota() As Decimal
            Get
                Return Me.aliquotaField
            End Get
            Set
                Me.aliquotaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AliquotaSpecified() As Boolean
            Get
                Return Me.aliquotaFieldSpecified
            End Get
            Set
                Me.aliquotaFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcDadosTomador

        ''' <summary>
        ''' IdentificacaoTomador, Endereco and Contato are nested types, and any one left Nothing
        ''' drops its whole subtree from the XML.
        ''' </summary>
        Private identificacaoTomadorField As tcIdentificacaoTomador

        Private razaoSocialField As String

        ''' <summary>
        ''' This Endereco is of type tcEndereco, which has its own Endereco string property, so the
        ''' XML nests an Endereco element inside another Endereco element.
        ''' </summary>
        Private enderecoField As tcEndereco

        ''' <summary>
        ''' When Contato is set but both Telefone and Email are Nothing, an empty Contato element is
        ''' still written.
        ''' </summary>
        Private contatoField As tcContato

        '''<remarks/>
        Public Property IdentificacaoTomador() As tcIdentificacaoTomador
            Get
                Return Me.identificacaoTomadorField
            End Get
            Set
                Me.identificacaoTomadorField = value
            End Set
        End Property

        '''<remarks/>
        Public Property RazaoSocial() As String
            Get
                Return Me.razaoSocialField
            End Get
            Set
                Me.razaoSocialField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Endereco() As tcEndereco
            Get
                Return Me.enderecoField
            End Get
            Set
                Me.enderecoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Contato() As tcContato
            Get
                Return Me.contatoField
            End Get
            Set
                Me.contatoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcEndereco

        ''' <summary>
        ''' Endereco, Numero, Complemento and Bairro are strings, each omitted from the XML while
        ''' Nothing.
        ''' </summary>
        Private enderecoField As String

        Private numeroField As String

        Private complementoField As String

        Private bairroField As String

        ''' <summary>
        ''' Unlike tcDadosServico.CodigoMunicipio, this one is controlled by
        ''' CodigoMunicipioSpecified. An address can therefore omit the municipality, while the
        ''' service always sends one.
        ''' </summary>
        Private codigoMunicipioField As Integer

        Private codigoMunicipioFieldSpecified As Boolean

        Private ufField As String

        Private cepField As String

        '''<remarks/>
        Public Property Endereco() As String
            Get
                Return Me.enderecoField
            End Get
            Set
                Me.enderecoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Complemento() As String
            Get
                Return Me.complementoField
            End Get
            Set
                Me.complementoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Bairro() As String
            Get
                Return Me.bairroField
            End Get
            Set
                Me.bairroField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CodigoMunicipio() As Integer
            Get
                Return Me.codigoMunicipioField
            End Get
            Set
                ' Assigning CodigoMunicipio leaves CodigoMunicipioSpecified as it was, so the
                ' value alone is not enough to send it.
                Me.codigoMunicipioField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CodigoMunicipioSpecified() As Boolean
            Get
                Return Me.codigoMunicipioFieldSpecified
            End Get
            Set
                Me.codigoMunicipioFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Uf() As String
            Get
                ' Uf is free text, and nothing here ties it to CodigoMunicipio.
                Return Me.ufField
            End Get
            Set
                Me.ufField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Cep() As String
            Get
                ' Cep is text, so leading zeros and any formatting stay exactly as assigned.
                Return Me.cepField
            End Get
            Set
                Me.cepField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcContato

        ''' <summary>
        ''' Both contact fields are optional text, and each is written only when not Nothing.
        ''' </summary>
        Private telefoneField As String

        Private emailField As String

        '''<remarks/>
        Public Property Telefone() As String
            Get
                Return Me.telefoneField
            End Get
            Set
                Me.telefoneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcNfse

        ''' <summary>
        ''' InfNfse is the single child of the NFS-e wrapper, and a reply without it leaves it
        ''' Nothing.
        ''' </summary>
        Private infNfseField As tcInfNfse

        '''<remarks/>
        Public Property InfNfse() As tcInfNfse
            Get
                Return Me.infNfseField
            End Get
            Set
                Me.infNfseField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcInfNfse

        ''' <summary>
        ''' Numero carries the schema type nonNegativeInteger but is held as a String, so code
        ''' reading it converts the number itself.
        ''' </summary>
        Private numeroField As String

        Private codigoVerificacaoField As String

        Private dataEmissaoField As Date

        ''' <summary>
        ''' This leads to the declaration the note was issued from: tcDeclaracaoPrestacaoServico,
        ''' then InfDeclaracaoPrestacaoServico with Rps, Servico, Prestador and Tomador.
        ''' </summary>
        Private declaracaoPrestacaoServicoField As tcDeclaracaoPrestacaoServico

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property Numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CodigoVerificacao() As String
            Get
                ' CodigoVerificacao is kept as text, exactly as the reply carries it.
                Return Me.codigoVerificacaoField
            End Get
            Set
                Me.codigoVerificacaoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DataEmissao() As Date
            Get
                ' This DataEmissao is read and written as a dateTime. An unset value is
                ' Date.MinValue, which is 0001-01-01 at midnight.
                Return Me.dataEmissaoField
            End Get
            Set
                Me.dataEmissaoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DeclaracaoPrestacaoServico() As tcDeclaracaoPrestacaoServico
            Get
                Return Me.declaracaoPrestacaoServicoField
            End Get
            Set
                Me.declaracaoPrestacaoServicoField = value
            End Set
        End Property
    End Class

End Namespace
