Imports System.Xml.Serialization

Namespace ImportaDados
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class tcPessoa
        
        Private descricaoField As String
        
        Private fisJurField As Short
        
        Private cpfCnpjField As tcCpfCnpj
        
        Private dtNascField As Date
        
        Private dtNascFieldSpecified As Boolean
        
        Private nomeFantasiaField As String
        
        Private inscMunicipalField As String
        
        Private inscEstadualField As String
        
        Private emailField As String
        
        Private homePageField As String
        
        Private enderecoField As String
        
        Private numeroField As String
        
        Private setorField As String
        
        Private ufField As String
        
        Private cidadeField As String
        
        Private cepField As String
        
        Private referenciaField As String
        
        Private complementoField As String
        
        Private habilitariscosacadoField As Byte
        
        Private codigoField As Integer
        
        Private telefonesField As List(Of tcTelefone)
        
        Private pessoaJuridicaField As tcPessoaJuridica
        
        Private pessoaFisicaField As tcPessoaFisica
        
        Private enderecoCobrancaField As tcPessoaEndereco
        
        Private pessoaVendaField As tcPessoaVenda
        
        Private _EnderecoCobrancaSpecified As Boolean
        
        Private _PessoaVendaSpecified As Boolean
        
        '''<summary>
        '''Initializes a new instance of the <see cref="tcPessoa"/> class.
        '''</summary>
        Public Sub New()
            MyBase.New
            Me.enderecoCobrancaField = New tcPessoaEndereco()
            Me.pessoaFisicaField = New tcPessoaFisica()
            Me.pessoaJuridicaField = New tcPessoaJuridica()
            Me.cpfCnpjField = New tcCpfCnpj()
            Me.telefonesField = New System.Collections.Generic.List(Of tcTelefone)()
            Me.pessoaVendaField = New tcPessoaVenda()
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Descricao() As String
            Get
                Return Me.descricaoField
            End Get
            Set
                Me.descricaoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property FisJur() As Short
            Get
                Return Me.fisJurField
            End Get
            Set
                Me.fisJurField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property CpfCnpj() As tcCpfCnpj
            Get
                Return Me.cpfCnpjField
            End Get
            Set
                Me.cpfCnpjField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>  _
        Public Property DtNasc() As Date
            Get
                Return Me.dtNascField
            End Get
            Set
                Me.dtNascField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DtNascSpecified() As Boolean
            Get
                Return Me.dtNascFieldSpecified
            End Get
            Set
                Me.dtNascFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property NomeFantasia() As String
            Get
                Return Me.nomeFantasiaField
            End Get
            Set
                Me.nomeFantasiaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property InscMunicipal() As String
            Get
                Return Me.inscMunicipalField
            End Get
            Set
                Me.inscMunicipalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property InscEstadual() As String
            Get
                Return Me.inscEstadualField
            End Get
            Set
                Me.inscEstadualField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property HomePage() As String
            Get
                Return Me.homePageField
            End Get
            Set
                Me.homePageField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Endereco() As String
            Get
                Return Me.enderecoField
            End Get
            Set
                Me.enderecoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Setor() As String
            Get
                Return Me.setorField
            End Get
            Set
                Me.setorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Uf() As String
            Get
                Return Me.ufField
            End Get
            Set
                Me.ufField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Cidade() As String
            Get
                Return Me.cidadeField
            End Get
            Set
                Me.cidadeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Cep() As String
            Get
                Return Me.cepField
            End Get
            Set
                Me.cepField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Referencia() As String
            Get
                Return Me.referenciaField
            End Get
            Set
                Me.referenciaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Complemento() As String
            Get
                Return Me.complementoField
            End Get
            Set
                Me.complementoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property HabilitaRiscoSacado() As Byte
            Get
                Return Me.habilitariscosacadoField
            End Get
            Set
                Me.habilitariscosacadoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Codigo() As Integer
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Telefone", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Telefones() As List(Of tcTelefone)
            Get
                Return Me.telefonesField
            End Get
            Set
                Me.telefonesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property PessoaJuridica() As tcPessoaJuridica
            Get
                Return Me.pessoaJuridicaField
            End Get
            Set
                Me.pessoaJuridicaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property PessoaFisica() As tcPessoaFisica
            Get
                Return Me.pessoaFisicaField
            End Get
            Set
                Me.pessoaFisicaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property EnderecoCobranca() As tcPessoaEndereco
            Get
                Return Me.enderecoCobrancaField
            End Get
            Set
                Me.enderecoCobrancaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EnderecoCobrancaSpecified() As Boolean
            Get
                Return Me._EnderecoCobrancaSpecified
            End Get
            Set
                Me._EnderecoCobrancaSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property PessoaVenda() As tcPessoaVenda
            Get
                Return Me.pessoaVendaField
            End Get
            Set
                Me.pessoaVendaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property PessoaVendaSpecified() As Boolean
            Get
                Return Me._PessoaVendaSpecified
            End Get
            Set
                Me._PessoaVendaSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class tcPessoaEndereco
        
        Private enderecoField As String
        
        Private bairroField As String
        
        Private cidadeField As String
        
        Private ufField As String
        
        Private cepField As String
        
        Private numeroField As String
        
        Private complementoField As String
        
        Private referenciaField As String
        
        Private codEmpField As String
        
        Private nomeEmpField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property Endereco() As String
            Get
                Return Me.enderecoField
            End Get
            Set
                Me.enderecoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property Bairro() As String
            Get
                Return Me.bairroField
            End Get
            Set
                Me.bairroField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property Cidade() As String
            Get
                Return Me.cidadeField
            End Get
            Set
                Me.cidadeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property Uf() As String
            Get
                Return Me.ufField
            End Get
            Set
                Me.ufField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property Cep() As String
            Get
                Return Me.cepField
            End Get
            Set
                Me.cepField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property Numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property Complemento() As String
            Get
                Return Me.complementoField
            End Get
            Set
                Me.complementoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property Referencia() As String
            Get
                Return Me.referenciaField
            End Get
            Set
                Me.referenciaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property CodEmp() As String
            Get
                Return Me.codEmpField
            End Get
            Set
                Me.codEmpField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property NomeEmp() As String
            Get
                Return Me.nomeEmpField
            End Get
            Set
                Me.nomeEmpField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class tcPessoaFisica
        
        Private numeroRGField As String
        
        Private dataEmissaoRGField As Date
        
        Private dataEmissaoRGFieldSpecified As Boolean
        
        Private orgaoExpRGField As String
        
        Private ufRGField As String
        
        Private profissaoField As String
        
        Private profissaoFieldSpecified As Boolean
        
        Private codigoEmpresaField As String
        
        Private nomeEmpresaField As String
        
        Private cargoField As String
        
        Private dataAdmissaoField As Date
        
        Private dataAdmissaoFieldSpecified As Boolean
        
        Private sexoField As String
        
        Private estadoCivilField As String
        
        Private regimeCasamentoField As String
        
        Private naturalidadeField As String
        
        Private uFNaturalidadeField As String
        
        Private nacionalidadeField As String
        
        Private nomeMaeField As String
        
        Private nomePaiField As String
        
        Private uniaoEstavelField As Short
        
        Private uniaoEstavelFieldSpecified As Boolean
        
        Private moedaField As String
        
        Private valorField As Decimal
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property NumeroRG() As String
            Get
                Return Me.numeroRGField
            End Get
            Set
                Me.numeroRGField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>  _
        Public Property DataEmissaoRG() As Date
            Get
                Return Me.dataEmissaoRGField
            End Get
            Set
                Me.dataEmissaoRGField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DataEmissaoRGSpecified() As Boolean
            Get
                Return Me.dataEmissaoRGFieldSpecified
            End Get
            Set
                Me.dataEmissaoRGFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property OrgaoExpRG() As String
            Get
                Return Me.orgaoExpRGField
            End Get
            Set
                Me.orgaoExpRGField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property UfRG() As String
            Get
                Return Me.ufRGField
            End Get
            Set
                Me.ufRGField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Profissao() As String
            Get
                Return Me.profissaoField
            End Get
            Set
                Me.profissaoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ProfissaoSpecified() As Boolean
            Get
                Return Me.profissaoFieldSpecified
            End Get
            Set
                Me.profissaoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property CodigoEmpresa() As String
            Get
                Return Me.codigoEmpresaField
            End Get
            Set
                Me.codigoEmpresaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property NomeEmpresa() As String
            Get
                Return Me.nomeEmpresaField
            End Get
            Set
                Me.nomeEmpresaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Cargo() As String
            Get
                Return Me.cargoField
            End Get
            Set
                Me.cargoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>  _
        Public Property DataAdmissao() As Date
            Get
                Return Me.dataAdmissaoField
            End Get
            Set
                Me.dataAdmissaoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DataAdmissaoSpecified() As Boolean
            Get
                Return Me.dataAdmissaoFieldSpecified
            End Get
            Set
                Me.dataAdmissaoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Sexo() As String
            Get
                Return Me.sexoField
            End Get
            Set
                Me.sexoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property EstadoCivil() As String
            Get
                Return Me.estadoCivilField
            End Get
            Set
                Me.estadoCivilField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property RegimeCasamento() As String
            Get
                Return Me.regimeCasamentoField
            End Get
            Set
                Me.regimeCasamentoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Naturalidade() As String
            Get
                Return Me.naturalidadeField
            End Get
            Set
                Me.naturalidadeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property UFNaturalidade() As String
            Get
                Return Me.uFNaturalidadeField
            End Get
            Set
                Me.uFNaturalidadeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Nacionalidade() As String
            Get
                Return Me.nacionalidadeField
            End Get
            Set
                Me.nacionalidadeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property NomeMae() As String
            Get
                Return Me.nomeMaeField
            End Get
            Set
                Me.nomeMaeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property NomePai() As String
            Get
                Return Me.nomePaiField
            End Get
            Set
                Me.nomePaiField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property UniaoEstavel() As Short
            Get
                Return Me.uniaoEstavelField
            End Get
            Set
                Me.uniaoEstavelField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property UniaoEstavelSpecified() As Boolean
            Get
                Return Me.uniaoEstavelFieldSpecified
            End Get
            Set
                Me.uniaoEstavelFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Moeda() As String
            Get
                Return Me.moedaField
            End Get
            Set
                Me.moedaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Valor() As Decimal
            Get
                Return Me.valorField
            End Get
            Set
                Me.valorField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class tcPessoaJuridica
        
        Private contato1Field As String
        
        Private contato2Field As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Contato1() As String
            Get
                Return Me.contato1Field
            End Get
            Set
                Me.contato1Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Contato2() As String
            Get
                Return Me.contato2Field
            End Get
            Set
                Me.contato2Field = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class tcTelefone
        
        Private dDDField As String
        
        Private foneField As String
        
        Private ramalField As String
        
        Private tipoField As Short
        
        Private principalField As Short
        
        Private tipoFieldSpecified As Boolean
        
        Private principalFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property DDD() As String
            Get
                Return Me.dDDField
            End Get
            Set
                Me.dDDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Fone() As String
            Get
                Return Me.foneField
            End Get
            Set
                Me.foneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Ramal() As String
            Get
                Return Me.ramalField
            End Get
            Set
                Me.ramalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Tipo() As Short
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Principal() As Short
            Get
                Return Me.principalField
            End Get
            Set
                Me.principalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TipoSpecified() As Boolean
            Get
                Return Me.tipoFieldSpecified
            End Get
            Set
                Me.tipoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property PrincipalSpecified() As Boolean
            Get
                Return Me.principalFieldSpecified
            End Get
            Set
                Me.principalFieldSpecified = value
            End Set
        End Property
    End Class
End Namespace
