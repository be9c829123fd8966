' Declares four data holders that the XmlSerializer maps to and from XML: a record of returned
' values, an address, a request for queries and cancellations, and a block of IbsCbs codes. Every
' value property has a matching Boolean ...Specified property marked XmlIgnore. The serializer
' reads that flag to decide whether to write the element, and sets it to True when it reads the
' element back. All flags start False, so a caller that fills a value must also raise its flag, or
' the value stays out of the XML. Beyond this, the classes hold no logic, and the reference-typed
' children in DadosRetorno and Consultas start as fresh instances.
Namespace NFSe.Talledex
    
    ''' <summary>
    ''' Serializable permits runtime serialization of instances. DebuggerStepThrough makes the
    ''' debugger step over these accessors. DesignerCategory("code") keeps designers from opening
    ''' the class as a component, and ComVisible(False) hides it from COM. The same attribute set
    ''' sits on each class in this file. DadosRetorno holds the values named by its properties, such
    ''' as protocol, invoice, batch and RPS numbers, status texts and codes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Runtime.InteropServices.ComVisible(False)>  _
    Public Class DadosRetorno
        
        ''' <summary>
        ''' Backing fields hold values exactly as assigned: no property trims, validates or converts
        ''' them, and String fields stay Nothing until set or read from XML.
        ''' </summary>
        Private protocoloValue As String
        
        ''' <summary>
        ''' Date is a value type, so before any assignment this field holds Date.MinValue; only
        ''' DataSpecified tells a real date apart from that default.
        ''' </summary>
        Private dataValue As Date
        
        Private numeroNFValue As String
        
        Private numeroLoteValue As String
        
        Private numeroRPSValue As String
        
        ''' <summary>
        ''' Starts as a new Mensagens instance, so Mensagem returns an object rather than Nothing on
        ''' a fresh DadosRetorno; having the instance does not put it in the XML, because
        ''' MensagemSpecified still starts False.
        ''' </summary>
        Private mensagemValue As Mensagens = New Mensagens
        
        Private statusValue As String
        
        Private situacaoValue As String
        
        Private tipoEnvioValue As String
        
        Private codigoVerificacaoValue As String
        
        Private codigoCancelamentoValue As String
        
        Private numeroNfSubstituidoraValue As String
        
        Private numeroNfSubstitutaValue As String
        
        Private chaveNFSeNacionalValue As String
        
        Private arquivoXmlValue As String
        
        ''' <summary>
        ''' Each flag below pairs with the field of the same stem above and starts False; the
        ''' matching public ...Specified property exposes it to the serializer by name.
        ''' </summary>
        Private protocoloValueSpecified As Boolean = False
        
        Private dataValueSpecified As Boolean = False
        
        Private numeroNFValueSpecified As Boolean = False
        
        Private numeroLoteValueSpecified As Boolean = False
        
        Private numeroRPSValueSpecified As Boolean = False
        
        Private mensagemValueSpecified As Boolean = False
        
        Private statusValueSpecified As Boolean = False
        
        Private situacaoValueSpecified As Boolean = False
        
        Private tipoEnvioValueSpecified As Boolean = False
        
        Private codigoVerificacaoValueSpecified As Boolean = False
        
        Private codigoCancelamentoValueSpecified As Boolean = False
        
        Private numeroNfSubstituidoraValueSpecified As Boolean = False
        
        Private numeroNfSubstitutaValueSpecified As Boolean = False
        
        Private chaveNFSeNacionalValueSpecified As Boolean = False
        
        Private arquivoXmlValueSpecified As Boolean = False
        
        ''' <summary>
        ''' Setting a value property never touches its flag. For example, assigning Protocolo =
        ''' "ABC" while ProtocoloSpecified stays False makes the serializer write no Protocolo
        ''' element at all.
        ''' </summary>
        Public Property Protocolo() As String
            Get
                Return Me.protocoloValue
            End Get
            Set
                Me.protocoloValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' No XmlElement attribute renames it, so it is written under the element name Data.
        ''' Renaming this or any other unattributed property in the file changes the XML element
        ''' name as well.
        ''' </summary>
        Public Property Data() As Date
            Get
                Return Me.dataValue
            End Get
            Set
                Me.dataValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as String, so the number travels as text; zeros or other characters in front are
        ''' preserved exactly as received or assigned.
        ''' </summary>
        Public Property NumeroNF() As String
            Get
                Return Me.numeroNFValue
            End Get
            Set
                Me.numeroNFValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' Here NumeroLote is a String, while Consultas types its NumeroLote as Integer, so copying
        ''' between the two classes converts the value, and non-numeric text cannot become an
        ''' Integer.
        ''' </summary>
        Public Property NumeroLote() As String
            Get
                Return Me.numeroLoteValue
            End Get
            Set
                Me.numeroLoteValue = value
            End Set
        End Property
        
        Public Property NumeroRPS() As String
            Get
                Return Me.numeroRPSValue
            End Get
            Set
                Me.numeroRPSValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning Nothing replaces the default instance, after which the getter returns Nothing,
        ''' so code that reaches into Mensagem must then check for it.
        ''' </summary>
        Public Property Mensagem() As Mensagens
            Get
                Return Me.mensagemValue
            End Get
            Set
                Me.mensagemValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' Status and Situacao are separate free strings with separate flags; no code here maps one
        ''' onto the other or restricts their values.
        ''' </summary>
        Public Property Status() As String
            Get
                Return Me.statusValue
            End Get
            Set
                Me.statusValue = value
            End Set
        End Property
        
        Public Property Situacao() As String
            Get
                Return Me.situacaoValue
            End Get
            Set
                Me.situacaoValue = value
            End Set
        End Property
        
        Public Property TipoEnvio() As String
            Get
                Return Me.tipoEnvioValue
            End Get
            Set
                Me.tipoEnvioValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored and written as given; nothing here checks its length or characters.
        ''' </summary>
        Public Property CodigoVerificacao() As String
            Get
                Return Me.codigoVerificacaoValue
            End Get
            Set
                Me.codigoVerificacaoValue = value
            End Set
        End Property
        
        Public Property CodigoCancelamento() As String
            Get
                Return Me.codigoCancelamentoValue
            End Get
            Set
                Me.codigoCancelamentoValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' NumeroNfSubstituidora and NumeroNfSubstituta are two independent strings, and nothing
        ''' here links either of them to NumeroNF.
        ''' </summary>
        Public Property NumeroNfSubstituidora() As String
            Get
                Return Me.numeroNfSubstituidoraValue
            End Get
            Set
                Me.numeroNfSubstituidoraValue = value
            End Set
        End Property
        
        Public Property NumeroNfSubstituta() As String
            Get
                Return Me.numeroNfSubstitutaValue
            End Get
            Set
                Me.numeroNfSubstitutaValue = value
            End Set
        End Property
        
        Public Property ChaveNFSeNacional() As String
            Get
                Return Me.chaveNFSeNacionalValue
            End Get
            Set
                Me.chaveNFSeNacionalValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as a plain string. When it is serialized, XmlSerializer escapes markup characters
        ''' inside it instead of embedding them as child elements, so the text reads back unchanged.
        ''' </summary>
        Public Property ArquivoXml() As String
            Get
                Return Me.arquivoXmlValue
            End Get
            Set
                Me.arquivoXmlValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, while the serializer still consults it
        ''' by name: it reads the flag before writing Protocolo and sets it to True when a Protocolo
        ''' element is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ProtocoloSpecified() As Boolean
            Get
                Return Me.protocoloValueSpecified
            End Get
            Set
                Me.protocoloValueSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be True for Data to be written. After reading, an absent Data element leaves this
        ''' flag False and Data at Date.MinValue.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DataSpecified() As Boolean
            Get
                Return Me.dataValueSpecified
            End Get
            Set
                Me.dataValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property NumeroNFSpecified() As Boolean
            Get
                Return Me.numeroNFValueSpecified
            End Get
            Set
                Me.numeroNFValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property NumeroLoteSpecified() As Boolean
            Get
                Return Me.numeroLoteValueSpecified
            End Get
            Set
                Me.numeroLoteValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property NumeroRPSSpecified() As Boolean
            Get
                Return Me.numeroRPSValueSpecified
            End Get
            Set
                Me.numeroRPSValueSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Controls only whether Mensagem is written; it neither creates nor clears the Mensagens
        ''' instance behind the property.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property MensagemSpecified() As Boolean
            Get
                Return Me.mensagemValueSpecified
            End Get
            Set
                Me.mensagemValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StatusSpecified() As Boolean
            Get
                Return Me.statusValueSpecified
            End Get
            Set
                Me.statusValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property SituacaoSpecified() As Boolean
            Get
                Return Me.situacaoValueSpecified
            End Get
            Set
                Me.situacaoValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TipoEnvioSpecified() As Boolean
            Get
                Return Me.tipoEnvioValueSpecified
            End Get
            Set
                Me.tipoEnvioValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CodigoVerificacaoSpecified() As Boolean
            Get
                Return Me.codigoVerificacaoValueSpecified
            End Get
            Set
                Me.codigoVerificacaoValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CodigoCancelamentoSpecified() As Boolean
            Get
                Return Me.codigoCancelamentoValueSpecified
            End Get
            Set
                Me.codigoCancelamentoValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property NumeroNfSubstituidoraSpecified() As Boolean
            Get
                Return Me.numeroNfSubstituidoraValueSpecified
            End Get
            Set
                Me.numeroNfSubstituidoraValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property NumeroNfSubstitutaSpecified() As Boolean
            Get
                Return Me.numeroNfSubstitutaValueSpecified
            End Get
            Set
                Me.numeroNfSubstitutaValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ChaveNFSeNacionalSpecified() As Boolean
            Get
                Return Me.chaveNFSeNacionalValueSpecified
            End Get
            Set
                Me.chaveNFSeNacionalValueSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same pattern as the flags above; nothing resets it when ArquivoXml changes, so the
        ''' caller keeps the pair consistent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ArquivoXmlSpecified() As Boolean
            Get
                Return Me.arquivoXmlValueSpecified
            End Get
            Set
                Me.arquivoXmlValueSpecified = value
            End Set
        End Property
    End Class
    
    
    ''' <summary>
    ''' Holds one address: street text, number, complement, district, city number and name, UF, CEP
    ''' and several code strings. Each is optional in the XML through its own flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Runtime.InteropServices.ComVisible(False)>  _
    Public Class Endereco
        
        ''' <summary>
        ''' Backs property xy; the field name matches the Endereco element it is serialized as, not
        ''' the property name.
        ''' </summary>
        Private EnderecoValue As String
        
        Private NumeroValue As String
        
        Private ComplementoValue As String
        
        Private BairroValue As String
        
        ''' <summary>
        ''' CodigoIBGEValue and NumeroCidadeValue are Integers, unlike the string codes further
        ''' down. They read 0 until assigned, and while their flags stay False that 0 is never
        ''' written.
        ''' </summary>
        Private CodigoIBGEValue As Integer
        
        Private NumeroCidadeValue As Integer
        
        Private NomeCidadeValue As String
        
        Private UFValue As String
        
        Private CEPValue As String
        
        ''' <summary>
        ''' EnderecoValueSpecified is the only flag read and written by two properties, xySpecified
        ''' and EnderecoSpecified.
        ''' </summary>
        Private EnderecoValueSpecified As Boolean = False
        
        Private NumeroValueSpecified As Boolean = False
        
        Private ComplementoValueSpecified As Boolean = False
        
        Private BairroValueSpecified As Boolean = False
        
        Private CodigoIBGEValueSpecified As Boolean = False
        
        Private NumeroCidadeValueSpecified As Boolean = False
        
        Private NomeCidadeValueSpecified As Boolean = False
        
        Private UFValueSpecified As Boolean = False
        
        Private CEPValueSpecified As Boolean = False
        
        ''' <summary>
        ''' The underscore-named fields from here down back five string properties and their flags,
        ''' following the same value-plus-flag pattern as the fields above.
        ''' </summary>
        Private _CodigoSIAF As String
        
        Private _CodigoMunicipio As String
        
        Private _TipoLogradouroEndereco As String
        
        Private _TipoLogradouroBairro As String
        
        Private _CodigoPais As String
        
        Private _CodigoSIAFSpecified As Boolean
        
        Private _CodigoMunicipioSpecified As Boolean
        
        Private _TipoLogradouroEnderecoSpecified As Boolean
        
        Private _TipoLogradouroBairroSpecified As Boolean
        
        Private _CodigoPaisSpecified As Boolean
        
        ''' <summary>
        ''' The XmlElement attribute makes the serializer read and write this property as an element
        ''' named Endereco. Renaming xy therefore leaves the XML unchanged, while removing the
        ''' attribute turns the element name into xy.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Endereco")>  _
        Public Property xy() As String
            Get
                Return Me.EnderecoValue
            End Get
            Set
                Me.EnderecoValue = value
            End Set
        End Property
        
        Public Property Numero() As String
            Get
                Return Me.NumeroValue
            End Get
            Set
                Me.NumeroValue = value
            End Set
        End Property
        
        Public Property Complemento() As String
            Get
                Return Me.ComplementoValue
            End Get
            Set
                Me.ComplementoValue = value
            End Set
        End Property
        
        Public Property Bairro() As String
            Get
                Return Me.BairroValue
            End Get
            Set
                Me.BairroValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' No check ties this number to CodigoMunicipio, CodigoSIAF or NumeroCidade; each is stored
        ''' and written independently of the others.
        ''' </summary>
        Public Property CodigoIBGE() As Integer
            Get
                Return Me.CodigoIBGEValue
            End Get
            Set
                Me.CodigoIBGEValue = value
            End Set
        End Property
        
        Public Property CodigoSIAF() As String
            Get
                Return Me._CodigoSIAF
            End Get
            Set
                Me._CodigoSIAF = value
            End Set
        End Property
        
        Public Property NumeroCidade() As Integer
            Get
                Return Me.NumeroCidadeValue
            End Get
            Set
                Me.NumeroCidadeValue = value
            End Set
        End Property
        
        Public Property NomeCidade() As String
            Get
                Return Me.NomeCidadeValue
            End Get
            Set
                Me.NomeCidadeValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' UF and CEP are written exactly as stored; the class does no padding, masking or length
        ''' check, so any format rule is up to the caller.
        ''' </summary>
        Public Property UF() As String
            Get
                Return Me.UFValue
            End Get
            Set
                Me.UFValue = value
            End Set
        End Property
        
        Public Property CEP() As String
            Get
                Return Me.CEPValue
            End Get
            Set
                Me.CEPValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' Typed String, unlike the Integer CodigoIBGE, so a value with zeros in front round-trips
        ''' unchanged here but not there.
        ''' </summary>
        Public Property CodigoMunicipio() As String
            Get
                Return Me._CodigoMunicipio
            End Get
            Set
                Me._CodigoMunicipio = value
            End Set
        End Property
        
        Public Property TipoLogradouroEndereco() As String
            Get
                Return Me._TipoLogradouroEndereco
            End Get
            Set
                Me._TipoLogradouroEndereco = value
            End Set
        End Property
        
        Public Property TipoLogradouroBairro() As String
            Get
                Return Me._TipoLogradouroBairro
            End Get
            Set
                Me._TipoLogradouroBairro = value
            End Set
        End Property
        
        Public Property CodigoPais() As String
            Get
                Return Me._CodigoPais
            End Get
            Set
                Me._CodigoPais = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer pairs this flag with xy by name. It reads and writes the same field as
        ''' EnderecoSpecified, so setting either one changes what the other returns.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xySpecified() As Boolean
            Get
                Return Me.EnderecoValueSpecified
            End Get
            Set
                Me.EnderecoValueSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A second accessor over EnderecoValueSpecified. For example, after EnderecoSpecified =
        ''' True, xySpecified also returns True, and xy is then written as the Endereco element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EnderecoSpecified() As Boolean
            Get
                Return Me.EnderecoValueSpecified
            End Get
            Set
                Me.EnderecoValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property NumeroSpecified() As Boolean
            Get
                Return Me.NumeroValueSpecified
            End Get
            Set
                Me.NumeroValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ComplementoSpecified() As Boolean
            Get
                Return Me.ComplementoValueSpecified
            End Get
            Set
                Me.ComplementoValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property BairroSpecified() As Boolean
            Get
                Return Me.BairroValueSpecified
            End Get
            Set
                Me.BairroValueSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Needed for a 0 to appear in the XML: with CodigoIBGE = 0 and this flag True, the
        ''' serializer writes the element with value 0; with the flag False, it writes nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CodigoIBGESpecified() As Boolean
            Get
                Return Me.CodigoIBGEValueSpecified
            End Get
            Set
                Me.CodigoIBGEValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CodigoSIAFSpecified() As Boolean
            Get
                Return Me._CodigoSIAFSpecified
            End Get
            Set
                Me._CodigoSIAFSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same rule as CodigoIBGESpecified: it decides whether the Integer NumeroCidade, including
        ''' a 0, is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property NumeroCidadeSpecified() As Boolean
            Get
                Return Me.NumeroCidadeValueSpecified
            End Get
            Set
                Me.NumeroCidadeValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property NomeCidadeSpecified() As Boolean
            Get
                Return Me.NomeCidadeValueSpecified
            End Get
            Set
                Me.NomeCidadeValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property UFSpecified() As Boolean
            Get
                Return Me.UFValueSpecified
            End Get
            Set
                Me.UFValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CEPSpecified() As Boolean
            Get
                Return Me.CEPValueSpecified
            End Get
            Set
                Me.CEPValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CodigoMunicipioSpecified() As Boolean
            Get
                Return Me._CodigoMunicipioSpecified
            End Get
            Set
                Me._CodigoMunicipioSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TipoLogradouroEnderecoSpecified() As Boolean
            Get
                Return Me._TipoLogradouroEnderecoSpecified
            End Get
            Set
                Me._TipoLogradouroEnderecoSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TipoLogradouroBairroSpecified() As Boolean
            Get
                Return Me._TipoLogradouroBairroSpecified
            End Get
            Set
                Me._TipoLogradouroBairroSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CodigoPaisSpecified() As Boolean
            Get
                Return Me._CodigoPaisSpecified
            End Get
            Set
                Me._CodigoPaisSpecified = value
            End Set
        End Property
    End Class
    
    
    ''' <summary>
    ''' Gathers the inputs named by its properties: control and batch numbers, protocol, a date
    ''' range, a cancellation reason and description, an Rps of type NotaFiscal and a PessoaConsulta
    ''' of type Pessoa.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Runtime.InteropServices.ComVisible(False)>  _
    Public Class Consultas
        
        ''' <summary>
        ''' Both numbers are Integers and default to 0, so a 0 here is only meaningful when its flag
        ''' is True.
        ''' </summary>
        Private NumeroControleValue As Integer
        
        Private numeroLoteValue As Integer
        
        Private protocoloValue As String
        
        ''' <summary>
        ''' DataInicio and DataFinal are independent Date fields. Nothing here checks that the start
        ''' comes before the end, and each holds Date.MinValue until set.
        ''' </summary>
        Private dataInicioValue As Date
        
        Private dataFinalValue As Date
        
        Private motivoCancelamentoValue As String
        
        ''' <summary>
        ''' Starts as a new NotaFiscal, just as pessoaConsultaValue starts as a new Pessoa, so Rps
        ''' and PessoaConsulta can be filled member by member right after construction without a
        ''' Nothing check.
        ''' </summary>
        Private RpsValue As NotaFiscal = New NotaFiscal
        
        Private pessoaConsultaValue As Pessoa = New Pessoa
        
        Private descricaoMotivoCancelamentoValue As String
        
        Private NumeroControleValueSpecified As Boolean = False
        
        Private numeroLoteValueSpecified As Boolean = False
        
        Private protocoloValueSpecified As Boolean = False
        
        Private dataInicioValueSpecified As Boolean = False
        
        Private dataFinalValueSpecified As Boolean = False
        
        Private motivoCancelamentoValueSpecified As Boolean = False
        
        Private RpsValueSpecified As Boolean = False
        
        Private pessoaConsultaValueSpecified As Boolean = False
        
        Private descricaoMotivoCancelamentoValueSpecified As Boolean = False
        
        Public Property NumeroControle() As Integer
            Get
                Return Me.NumeroControleValue
            End Get
            Set
                Me.NumeroControleValue = value
            End Set
        End Property
        
        Public Property NumeroLote() As Integer
            Get
                Return Me.numeroLoteValue
            End Get
            Set
                Me.numeroLoteValue = value
            End Set
        End Property
        
        Public Property Protocolo() As String
            Get
                Return Me.protocoloValue
            End Get
            Set
                Me.protocoloValue = value
            End Set
        End Property
        
        Public Property DataInicio() As Date
            Get
                Return Me.dataInicioValue
            End Get
            Set
                Me.dataInicioValue = value
            End Set
        End Property
        
        Public Property DataFinal() As Date
            Get
                Return Me.dataFinalValue
            End Get
            Set
                Me.dataFinalValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' MotivoCancelamento and DescricaoMotivoCancelamento are stored apart, each with its own
        ''' flag, so either can be written without the other.
        ''' </summary>
        Public Property MotivoCancelamento() As String
            Get
                Return Me.motivoCancelamentoValue
            End Get
            Set
                Me.motivoCancelamentoValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property is named Rps while its type is NotaFiscal; the serializer uses the property
        ''' name, so the element is written as Rps.
        ''' </summary>
        Public Property Rps() As NotaFiscal
            Get
                Return Me.RpsValue
            End Get
            Set
                Me.RpsValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning Nothing here or to Rps drops the default instance, and later member access
        ''' through the property then needs a Nothing check.
        ''' </summary>
        Public Property PessoaConsulta() As Pessoa
            Get
                Return Me.pessoaConsultaValue
            End Get
            Set
                Me.pessoaConsultaValue = value
            End Set
        End Property
        
        Public Property DescricaoMotivoCancelamento() As String
            Get
                Return Me.descricaoMotivoCancelamentoValue
            End Get
            Set
                Me.descricaoMotivoCancelamentoValue = value
            End Set
        End Property
        
        ''' <summary>
        ''' Lets an Integer 0 be told apart from no value: keep it False to leave NumeroControle out
        ''' of the XML entirely.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property NumeroControleSpecified() As Boolean
            Get
                Return Me.NumeroControleValueSpecified
            End Get
            Set
                Me.NumeroControleValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property NumeroLoteSpecified() As Boolean
            Get
                Return Me.numeroLoteValueSpecified
            End Get
            Set
                Me.numeroLoteValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ProtocoloSpecified() As Boolean
            Get
                Return Me.protocoloValueSpecified
            End Get
            Set
                Me.protocoloValueSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataInicioSpecified and DataFinalSpecified are independent, so a range can be written
        ''' with only one bound present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DataInicioSpecified() As Boolean
            Get
                Return Me.dataInicioValueSpecified
            End Get
            Set
                Me.dataInicioValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DataFinalSpecified() As Boolean
            Get
                Return Me.dataFinalValueSpecified
            End Get
            Set
                Me.dataFinalValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property MotivoCancelamentoSpecified() As Boolean
            Get
                Return Me.motivoCancelamentoValueSpecified
            End Get
            Set
                Me.motivoCancelamentoValueSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Although Rps always starts as an object, it is written only when this flag is True, so
        ''' the empty NotaFiscal from construction is not written by default.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property RpsSpecified() As Boolean
            Get
                Return Me.RpsValueSpecified
            End Get
            Set
                Me.RpsValueSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same rule for PessoaConsulta: the default Pessoa instance is left out of the XML until
        ''' this flag is raised.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property PessoaConsultaSpecified() As Boolean
            Get
                Return Me.pessoaConsultaValueSpecified
            End Get
            Set
                Me.pessoaConsultaValueSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DescricaoMotivoCancelamentoSpecified() As Boolean
            Get
                Return Me.descricaoMotivoCancelamentoValueSpecified
            End Get
            Set
                Me.descricaoMotivoCancelamentoValueSpecified = value
            End Set
        End Property
    End Class
    
    
    ''' <summary>
    ''' Holds nine values for the IbsCbs element: three Byte codes, one Boolean indicator and five
    ''' strings, each with its own flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Runtime.InteropServices.ComVisible(False)>  _
    Public Class IbsCbs
        
        Private finalidadeEmissaoNFSeValue As Byte
        
        Private indConsumoFinalValue As Boolean
        
        Private indOperacaoValue As String
        
        Private tipoOperacaoValue As Byte
        
        Private indDestinatarioValue As Byte
        
        Private codSituacaoTribValue As String
        
        Private codClassTribValue As String
        
        Private codSituacaoTribRegularValue As String
        
        Private codClassTribRegularValue As String
        
        Private finalidadeEmissaoNFSeValueSpecified As Boolean = False
        
        Private indConsumoFinalValueSpecified As Boolean = False
        
        Private indOperacaoValueSpecified As Boolean = False
        
        Private tipoOperacaoValueSpecified As Boolean = False
        
        Private indDestinatarioValueSpecified As Boolean = False
        
        Private codSituacaoTribValueSpecified As Boolean = False
        
        Private codClassTribValueSpecified As Boolean = False
        
        Private codSituacaoTribRegularValueSpecified As Boolean = False
        
        Private codClassTribRegularValueSpecified As Boolean = False
        
        ''' <summary>
        ''' The public properties below read and write these underscore fields and their flags. Byte
        ''' fields take 0 to 255 and start at 0, so a Byte property left unset but flagged True is
        ''' written as 0.
        ''' </summary>
        Private _FinalidadeEmissaoNFSe As Byte
        
        ''' <summary>
        ''' Starts False; with IndConsumoFinalSpecified True, the serializer writes it in xs:boolean
        ''' form as lowercase true or false.
        ''' </summary>
        Private _IndConsumoFinal As Boolean
        
        Private _IndOperacao As String
        
        Private _TipoOperacao As Byte
        
        Private _IndDestinatario As Byte
        
        Private _CodSituacaoTrib As String
        
        Private _CodClassTrib As String
        
        Private _CodSituacaoTribRegular As String
        
        Private _CodClassTribRegular As String
        
        Private _FinalidadeEmissaoNFSeSpecified As Boolean
        
        Private _IndConsumoFinalSpecified As Boolean
        
        Private _IndOperacaoSpecified As Boolean
        
        Private _TipoOperacaoSpecified As Boolean
        
        Private _IndDestinatarioSpecified As Boolean
        
        Private _CodSituacaoTribSpecified As Boolean
        
        Private _CodClassTribSpecified As Boolean
        
        Private _CodSituacaoTribRegularSpecified As Boolean
        
        Private _CodClassTribRegularSpecified As Boolean
        
        ''' <summary>
        ''' Typed Byte: assigning an Integer above 255, such as 300, raises OverflowException when
        ''' VB's default overflow checking is on, instead of storing a truncated value.
        ''' </summary>
        Public Property FinalidadeEmissaoNFSe() As Byte
            Get
                Return Me._FinalidadeEmissaoNFSe
            End Get
            Set
                Me._FinalidadeEmissaoNFSe = value
            End Set
        End Property
        
        Public Property IndConsumoFinal() As Boolean
            Get
                Return Me._IndConsumoFinal
            End Get
            Set
                Me._IndConsumoFinal = value
            End Set
        End Property
        
        ''' <summary>
        ''' A String rather than a number, so a value such as "01" keeps its zero on a round trip,
        ''' unlike the Byte members, where "01" reads back as 1 and is written as "1".
        ''' </summary>
        Public Property IndOperacao() As String
            Get
                Return Me._IndOperacao
            End Get
            Set
                Me._IndOperacao = value
            End Set
        End Property
        
        ''' <summary>
        ''' TipoOperacao and IndDestinatario share FinalidadeEmissaoNFSe's Byte range and its
        ''' overflow rule on assignment.
        ''' </summary>
        Public Property TipoOperacao() As Byte
            Get
                Return Me._TipoOperacao
            End Get
            Set
                Me._TipoOperacao = value
            End Set
        End Property
        
        Public Property IndDestinatario() As Byte
            Get
                Return Me._IndDestinatario
            End Get
            Set
                Me._IndDestinatario = value
            End Set
        End Property
        
        ''' <summary>
        ''' Code strings are kept exactly as assigned; nothing here checks them against a list of
        ''' allowed codes or a fixed length.
        ''' </summary>
        Public Property CodSituacaoTrib() As String
            Get
                Return Me._CodSituacaoTrib
            End Get
            Set
                Me._CodSituacaoTrib = value
            End Set
        End Property
        
        Public Property CodClassTrib() As String
            Get
                Return Me._CodClassTrib
            End Get
            Set
                Me._CodClassTrib = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored independently of CodSituacaoTrib; no code here requires one of them or derives
        ''' one from the other.
        ''' </summary>
        Public Property CodSituacaoTribRegular() As String
            Get
                Return Me._CodSituacaoTribRegular
            End Get
            Set
                Me._CodSituacaoTribRegular = value
            End Set
        End Property
        
        Public Property CodClassTribRegular() As String
            Get
                Return Me._CodClassTribRegular
            End Get
            Set
                Me._CodClassTribRegular = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be True before FinalidadeEmissaoNFSe is written, even when its value is 0. After
        ''' reading, False means the element was absent and the property's 0 is only the default.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property FinalidadeEmissaoNFSeSpecified() As Boolean
            Get
                Return Me._FinalidadeEmissaoNFSeSpecified
            End Get
            Set
                Me._FinalidadeEmissaoNFSeSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Distinguishes an explicit False from an absent element, since both leave IndConsumoFinal
        ''' False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IndConsumoFinalSpecified() As Boolean
            Get
                Return Me._IndConsumoFinalSpecified
            End Get
            Set
                Me._IndConsumoFinalSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IndOperacaoSpecified() As Boolean
            Get
                Return Me._IndOperacaoSpecified
            End Get
            Set
                Me._IndOperacaoSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TipoOperacaoSpecified() As Boolean
            Get
                Return Me._TipoOperacaoSpecified
            End Get
            Set
                Me._TipoOperacaoSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IndDestinatarioSpecified() As Boolean
            Get
                Return Me._IndDestinatarioSpecified
            End Get
            Set
                Me._IndDestinatarioSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CodSituacaoTribSpecified() As Boolean
            Get
                Return Me._CodSituacaoTribSpecified
            End Get
            Set
                Me._CodSituacaoTribSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CodClassTribSpecified() As Boolean
            Get
                Return Me._CodClassTribSpecified
            End Get
            Set
                Me._CodClassTribSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CodSituacaoTribRegularSpecified() As Boolean
            Get
                Return Me._CodSituacaoTribRegularSpecified
            End Get
            Set
                Me._CodSituacaoTribRegularSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' As with every flag in this file, nothing resets it when the value changes; the caller
        ''' keeps each value and its flag in step.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CodClassTribRegularSpecified() As Boolean
            Get
                Return Me._CodClassTribRegularSpecified
            End Get
            Set
                Me._CodClassTribRegularSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
