Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization

Namespace DTOs

    ''' <summary>
    ''' Only the DataMember properties go into the data contract, in their Order values 0 to 69, so
    ''' changing an Order number moves that field in the serialized output. DefaultValue only
    ''' describes a value and does not assign it. cdTipoAcesso, clubBanco, cdTipoContrato and
    ''' cdBanco therefore start as Nothing until the caller sets them. Under DataAnnotations,
    ''' Required with AllowEmptyStrings:=True still rejects Nothing, so an unused optional field has
    ''' to hold "" rather than Nothing. StringLength here sets only a maximum length, and an empty
    ''' string passes it.
    ''' </summary>
    <Serializable()>
    <Runtime.InteropServices.ComVisible(True)>
    <Runtime.Serialization.DataContractAttribute()>
    Public Class DTOBoletoEnvioBradesco
        Implements Interfaces.IDTOBoletoEnvioBradesco
        Implements ICloneable

        ''' <summary>
        ''' This holds the validation messages for this instance and is filled through
        ''' EstahConsistente. It is not a DataMember, so it stays out of the data contract. Clone
        ''' copies this reference, which means the original and every copy share the same builder.
        ''' </summary>
        Private _mensagemErro As New Text.StringBuilder
        'Aqui estão todos os itens constantes do layout FC_0103_V04

        ''' <summary>
        ''' Numero de Inscricao da Empresa ou do contratante(CEI+REF+00470)
        ''' </summary>
        <DataMember(Order:=0)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="nuCPFCNPJ não pode ser nulo")>
        <StringLength(9, ErrorMessage:="nuCPFCNPJ tem tamanho máximo de 9 caracteres")>
        Public Property nuCPFCNPJ As String Implements Interfaces.IDTOBoletoEnvioBradesco.nuCPFCNPJ
        ''' <summary>
        ''' Filial do Numero de Inscrição da Empresa (ou codigo de contratante)
        ''' </summary>
        <DataMember(Order:=1)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="filialCPFCNPJ deve conter valor")>
        <StringLength(4, ErrorMessage:="filialCPFCNPJ tem tamanho máximo de 4 caracteres")>
        Public Property filialCPFCNPJ As String Implements Interfaces.IDTOBoletoEnvioBradesco.filialCPFCNPJ

        ''' <summary>
        ''' Digito do Numero de Inscricao da Empresa
        ''' </summary>
        <DataMember(Order:=2)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="ctrlCPFCNPJ deve conter valor")>
        <StringLength(2, ErrorMessage:="ctrlCPFCNPJ tem tamanho máximo de 2 caracteres")>
        Public Property ctrlCPFCNPJ As String Implements Interfaces.IDTOBoletoEnvioBradesco.ctrlCPFCNPJ

        ''' <summary>
        ''' Tipo de Acesso Default via arquivo
        ''' </summary>
        <DataMember(Order:=3)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="cdTipoAcesso deve conter valor")>
        <StringLength(1, ErrorMessage:="cdTipoAcesso tem tamanho máximo de 1 caracter")>
        <DefaultValue("2")>
        Public Property cdTipoAcesso As String Implements Interfaces.IDTOBoletoEnvioBradesco.cdTipoAcesso


        ''' <summary>
        ''' ClubBanco = depende de negociacao com Bradesco
        ''' </summary>
        <DataMember(Order:=4)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        <DefaultValue("2269651")>
        Public Property clubBanco As String Implements Interfaces.IDTOBoletoEnvioBradesco.clubBanco
        ''' <summary>
        ''' Tipo de Contrato
        ''' </summary>
        <DataMember(Order:=5)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="ctrlCPFCNPJ tem tamanho máximo de 3 caracteres")>
        <DefaultValue("48")>
        Public Property cdTipoContrato As String Implements Interfaces.IDTOBoletoEnvioBradesco.cdTipoContrato
        ''' <summary>
        ''' Sequencia do Contrato
        ''' </summary>
        ''' <remarks>GLO 127006 insercao de sequencia contrato</remarks>
        <DataMember(Order:=6)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property nuSequenciaContrato As String Implements Interfaces.IDTOBoletoEnvioBradesco.nuSequenciaContrato

        ''' <summary>
        ''' Codigo de identificacao que distingue o tipo de cobranca ou tipo de contrato
        ''' </summary>
        <DataMember(Order:=7)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(2, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property idProduto As String Implements Interfaces.IDTOBoletoEnvioBradesco.idProduto

        ''' <summary>
        ''' Numero utilizado para identificar o contrato ou a negociacao(como opcionada pelo area do produto)
        ''' complemento adequacao boleto 2279807 22/01/2014
        ''' rotacao de carteiras variaveis bradesco 2019
        ''' </summary>
        <DataMember(Order:=8)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(18, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property nuNegociacao As String Implements Interfaces.IDTOBoletoEnvioBradesco.nuNegociacao

        ''' <summary>
        ''' Numero oficial de registro do banco (237 para Bradesco)
        ''' </summary>
        <DataMember(Order:=9)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        <DefaultValue("237")>
        Public Property cdBanco As String Implements Interfaces.IDTOBoletoEnvioBradesco.cdBanco

        ''' <remarks>Proativo 127006</remarks>
        <DataMember(Order:=10)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property eNuSequenciaContrato As String Implements Interfaces.IDTOBoletoEnvioBradesco.eNuSequenciaContrato

        ''' <summary>
        ''' Tipo de Registro, importante para o Banco Bradesco, número 1 indica inclusão de boletos
        ''' </summary>
        <DataMember(Order:=11)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property tpRegistro As String Implements Interfaces.IDTOBoletoEnvioBradesco.tpRegistro

        ''' <summary>
        ''' Codigo destino do numero de negociacao (negócio)
        ''' </summary>
        <DataMember(Order:=12)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property cdProduto As String Implements Interfaces.IDTOBoletoEnvioBradesco.cdProduto

        ''' <summary>
        ''' Numero que o cliente controla seu titulo internamente e que será impresso no boleto
        ''' </summary>
        <DataMember(Order:=13)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(11, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property nuTitulo As String Implements Interfaces.IDTOBoletoEnvioBradesco.nuTitulo

        ''' <summary>
        ''' Código do cliente no sistema do cedente
        ''' </summary>
        <DataMember(Order:=14)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property nuCliente As String Implements Interfaces.IDTOBoletoEnvioBradesco.nuCliente

        ''' <summary>
        ''' Data de emissão do boleto, formato DDMMAAAA
        ''' </summary>
        ''' <remarks>Erro 2234507</remarks>
        <DataMember(Order:=15)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property dtEmissaoTitulo As String Implements Interfaces.IDTOBoletoEnvioBradesco.dtEmissaoTitulo

        ''' <summary>
        ''' Data do vencimento do boleto
        ''' </summary>
        <DataMember(Order:=16)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property dtVencimentoTitulo As String Implements Interfaces.IDTOBoletoEnvioBradesco.dtVencimentoTitulo

        ''' <summary>
        ''' 1= expresso em reais ; 2 = expresso em qtde de refs ; 3 = variacao cambial
        ''' </summary>
        <DataMember(Order:=17)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property tpVencimento As String Implements Interfaces.IDTOBoletoEnvioBradesco.tpVencimento

        ''' <summary>
        ''' Valor do Titulo.
        ''' Obs arquivo alterado para aceitar 17 caracteres conforme versao 3 e versao 04 p/ 17
        ''' </summary>
        <DataMember(Order:=18)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(17, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property vlNominalTitulo As String Implements Interfaces.IDTOBoletoEnvioBradesco.vlNominalTitulo

        ''' <summary>
        ''' Codigo de identificacao da especie do titulo
        ''' 2313948 - adequação boleto 2
        ''' </summary>
        <DataMember(Order:=19)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(2, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property cdEspecieTitulo As String Implements Interfaces.IDTOBoletoEnvioBradesco.cdEspecieTitulo

        ''' <summary>
        ''' Tipo de Protesto Automatico ou Negativacao
        ''' </summary>
        <DataMember(Order:=20)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(2, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property tpProtestoAutomaticoNegativacao As String Implements Interfaces.IDTOBoletoEnvioBradesco.tpProtestoAutomaticoNegativacao

        ''' <summary>
        ''' Prazo para protesto automatico ou negativacao
        ''' </summary>
        <DataMember(Order:=21)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(2, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property prazoProtestoAutomaticoNegativacao As String Implements Interfaces.IDTOBoletoEnvioBradesco.prazoProtestoAutomaticoNegativacao

        ''' <summary>
        ''' Controle do Participante
        ''' obs foi alterado o tamanho de 50 para 25 
        ''' </summary>
        <DataMember(Order:=22)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(25, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property controleParticipante As String Implements Interfaces.IDTOBoletoEnvioBradesco.controleParticipante

        ''' <summary>
        ''' Codigo do pagamento parcial
        ''' </summary>
        <DataMember(Order:=23)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property cdPagamentoParcial As String Implements Interfaces.IDTOBoletoEnvioBradesco.cdPagamentoParcial

        ''' <summary>
        ''' Quantidade de Pagamentos Parciais
        ''' </summary>
        <DataMember(Order:=24)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property qtdePagamentoParcial As String Implements Interfaces.IDTOBoletoEnvioBradesco.qtdePagamentoParcial

        ''' <summary>
        ''' Percentual de juros por parcela monetaria
        ''' </summary>
        <DataMember(Order:=25)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property percentualJuros As String Implements Interfaces.IDTOBoletoEnvioBradesco.percentualJuros

        ''' <summary>
        ''' Valor de juros por dia de atraso
        ''' Obs arquivo alterado para aceitar 17 caracteres conforme versao 3 e 04, para 17
        ''' </summary>
        <DataMember(Order:=26)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(17, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property vlJuros As String Implements Interfaces.IDTOBoletoEnvioBradesco.vlJuros

        ''' <summary>
        ''' Quantidade de dias de atraso para iniciar cobranca de juros
        ''' </summary>
        <DataMember(Order:=27)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(2, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property qtdeDiasJuros As String Implements Interfaces.IDTOBoletoEnvioBradesco.qtdeDiasJuros

        ''' <summary>
        ''' Percentual a ser debitado a titulo de multa.
        ''' </summary>
        <DataMember(Order:=28)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property percentualMulta As String Implements Interfaces.IDTOBoletoEnvioBradesco.percentualMulta

        ''' <summary>
        ''' Valor a ser debitado de multa
        ''' Obs arquivo alterado para aceitar 17 caracteres conforme versao 3 e 04 para 17
        ''' </summary>
        <DataMember(Order:=29)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(17, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property vlMulta As String Implements Interfaces.IDTOBoletoEnvioBradesco.vlMulta

        ''' <summary>
        ''' Quantidade de dias de atraso para iniciar cobranca de multa
        ''' </summary>
        <DataMember(Order:=30)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property qtdeDiasMulta As String Implements Interfaces.IDTOBoletoEnvioBradesco.qtdeDiasMulta

        ''' <summary>
        ''' Percentual a ser descontado até a data limite informada
        ''' </summary>
        <DataMember(Order:=31)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property percentualDesconto1 As String Implements Interfaces.IDTOBoletoEnvioBradesco.percentualDesconto1

        ''' <summary>
        ''' Valor / Percentual a ser concedido de desconto até a data limite informada
        ''' Obs arquivo alterado para aceitar 17 caracteres conforme versao 3 e versao 04 para 17
        ''' </summary>
        <DataMember(Order:=32)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(17, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property vlDesconto1 As String Implements Interfaces.IDTOBoletoEnvioBradesco.vlDesconto1

        ''' <summary>
        ''' Data limite para concessão de desconto
        ''' </summary>
        <DataMember(Order:=33)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property dataLimiteDesconto1 As String Implements Interfaces.IDTOBoletoEnvioBradesco.dataLimiteDesconto1

        ''' <summary>
        ''' Percentual a ser descontado até a data limite informada
        ''' </summary>
        <DataMember(Order:=34)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property percentualDesconto2 As String Implements Interfaces.IDTOBoletoEnvioBradesco.percentualDesconto2

        ''' <summary>
        ''' Valor / Percentual a ser concedido de desconto até a data limite informada
        ''' Obs arquivo alterado para aceitar 17 caracteres conforme versao 3 e versao 04 p/ 17
        ''' </summary>
        <DataMember(Order:=35)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(17, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property vlDesconto2 As String Implements Interfaces.IDTOBoletoEnvioBradesco.vlDesconto2

        ''' <summary>
        ''' Data limite para concessão de desconto
        ''' </summary>
        <DataMember(Order:=36)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property dataLimiteDesconto2 As String Implements Interfaces.IDTOBoletoEnvioBradesco.dataLimiteDesconto2

        ''' <summary>
        ''' Percentual a ser descontado até a data limite informada
        ''' </summary>
        <DataMember(Order:=37)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property percentualDesconto3 As String Implements Interfaces.IDTOBoletoEnvioBradesco.percentualDesconto3

        ''' <summary>
        ''' Valor / Percentual a ser concedido de desconto até a data limite informada
        ''' Obs arquivo alterado para aceitar 17 caracteres conforme versao 3 e 04 p/ 17
        ''' </summary>
        <DataMember(Order:=38)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(17, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property vlDesconto3 As String Implements Interfaces.IDTOBoletoEnvioBradesco.vlDesconto3

        ''' <summary>
        ''' Data limite para concessão de desconto
        ''' </summary>
        <DataMember(Order:=39)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property dataLimiteDesconto3 As String Implements Interfaces.IDTOBoletoEnvioBradesco.dataLimiteDesconto3


        ''' <summary>
        ''' Nova versao 04 (para uso futuro ) - para bloquetos de credito deverao ser usados
        ''' 2229394 Incluir coberturas 6,7 e 11 para Bradesco
        ''' </summary>
        <DataMember(Order:=40)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(2, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property prazoBonificacao As String Implements Interfaces.IDTOBoletoEnvioBradesco.prazoBonificacao

        ''' <summary>
        ''' Nova versao 04 (para uso futuro ) Valor ou percentual a ser concedido de bonificacao.
        ''' </summary>
        <DataMember(Order:=41)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property percentualBonificacao As String Implements Interfaces.IDTOBoletoEnvioBradesco.percentualBonificacao

        ''' <summary>
        ''' Nova versao 04 (para uso futuro ) Valor ou bonificacao por antecipacao de vencimento.
        ''' </summary>
        <DataMember(Order:=42)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(17, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property vlBonificacao As String Implements Interfaces.IDTOBoletoEnvioBradesco.vlBonificacao

        ''' <summary>
        ''' Nova versao 04 (para uso futuro ) Data limite para concessao de bonificaco.
        ''' </summary>
        <DataMember(Order:=43)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property dtLimiteBonificacao As String Implements Interfaces.IDTOBoletoEnvioBradesco.dtLimiteBonificacao

        ''' <summary>
        ''' Valor do Abatimento
        ''' </summary>
        <DataMember(Order:=44)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(17, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property vlAbatimento As String Implements Interfaces.IDTOBoletoEnvioBradesco.vlAbatimento
        ''' <summary>
        ''' Valor do IOF
        ''' </summary>
        <DataMember(Order:=45)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(17, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property vlIOF As String Implements Interfaces.IDTOBoletoEnvioBradesco.vlIOF

        ''' <summary>
        ''' Nome do cliente a ser impresso no bloqueto
        ''' </summary>
        <DataMember(Order:=46)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(70, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property nomePagador As String Implements Interfaces.IDTOBoletoEnvioBradesco.nomePagador

        ''' <summary>
        ''' Logradouro a ser impresso no bloqueto.
        ''' </summary>
        <DataMember(Order:=47)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property logradouroPagador As String Implements Interfaces.IDTOBoletoEnvioBradesco.logradouroPagador

        ''' <summary>
        ''' Numero a ser impresso no bloqueto.
        ''' </summary>
        <DataMember(Order:=48)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property nuLogradouroPagador As String Implements Interfaces.IDTOBoletoEnvioBradesco.nuLogradouroPagador

        ''' <summary>
        ''' Complemento do logradouro a ser impresso no bloqueto.
        ''' </summary>
        <DataMember(Order:=49)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property complementoLogradouroPagador As String Implements Interfaces.IDTOBoletoEnvioBradesco.complementoLogradouroPagador

        ''' <summary>
        ''' Primeira parte do cep do logradouro a ser impresso. 5 primeiros digitos
        ''' </summary>
        <DataMember(Order:=50)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(5, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property cepPagador As String Implements Interfaces.IDTOBoletoEnvioBradesco.cepPagador

        ''' <summary>
        ''' Segunda parte do cep do logradouro a ser impresso. 3 ultimos digitos.
        ''' </summary>
        <DataMember(Order:=51)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property complementoCepPagador As String Implements Interfaces.IDTOBoletoEnvioBradesco.complementoCepPagador

        ''' <summary>
        ''' Bairro do cliente a ser impresso no bloqueto.
        ''' </summary>
        <DataMember(Order:=52)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property bairroPagador As String Implements Interfaces.IDTOBoletoEnvioBradesco.bairroPagador

        ''' <summary>
        ''' Municipio do cliente a ser impresso no bloqueto.
        ''' </summary>
        <DataMember(Order:=53)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(30, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property municipioPagador As String Implements Interfaces.IDTOBoletoEnvioBradesco.municipioPagador

        ''' <summary>
        ''' UF do cliente a ser impresso no bloqueto.
        ''' </summary>
        <DataMember(Order:=54)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(2, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property ufPagador As String Implements Interfaces.IDTOBoletoEnvioBradesco.ufPagador

        ''' <summary>
        ''' Codigo utilizado para informar o tipo de inscricao do pagador: 1-CNPJ / 2-CPF
        ''' </summary>
        <DataMember(Order:=55)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property cdIndCpfcnpjPagador As String Implements Interfaces.IDTOBoletoEnvioBradesco.cdIndCpfcnpjPagador

        ''' <summary>
        ''' Numero do CPF ou CNPJ do pagador
        ''' </summary>
        <DataMember(Order:=56)>
        <Required(AllowEmptyStrings:=False, ErrorMessage:="{0} deve conter valor.")>
        <StringLength(14, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property nuCpfcnpjPagador As String Implements Interfaces.IDTOBoletoEnvioBradesco.nuCpfcnpjPagador

        ''' <summary>
        ''' Email do pagador 
        ''' </summary>
        <DataMember(Order:=57)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(70, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property endEletronicoPagador As String Implements Interfaces.IDTOBoletoEnvioBradesco.endEletronicoPagador

        ''' <summary>
        ''' Nome do Sacador Avalista
        ''' </summary>
        <DataMember(Order:=58)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property nomeSacadorAvalista As String Implements Interfaces.IDTOBoletoEnvioBradesco.nomeSacadorAvalista

        ''' <summary>
        ''' Logradouro do Sacador Avalista
        ''' </summary>
        <DataMember(Order:=59)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property logradouroSacadorAvalista As String Implements Interfaces.IDTOBoletoEnvioBradesco.logradouroSacadorAvalista

        ''' <summary>
        ''' Numero a ser impresso no bloqueto.
        ''' </summary>
        <DataMember(Order:=60)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property nuLogradouroSacadorAvalista As String Implements Interfaces.IDTOBoletoEnvioBradesco.nuLogradouroSacadorAvalista

        ''' <summary>
        ''' Complemento do logradouro do Sacador Avalista
        ''' </summary>
        <DataMember(Order:=61)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property complementoLogradouroSacadorAvalista As String Implements Interfaces.IDTOBoletoEnvioBradesco.complementoLogradouroSacadorAvalista

        ''' <summary>
        ''' Primeira parte do cep do logradouro a ser impresso. 5 primeiros digitos
        ''' </summary>
        <DataMember(Order:=62)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(5, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property cepSacadorAvalista As String Implements Interfaces.IDTOBoletoEnvioBradesco.cepSacadorAvalista

        ''' <summary>
        ''' Segunda parte do cep do logradouro do Sacador Avalista
        ''' </summary>
        <DataMember(Order:=63)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property complementoCepSacadorAvalista As String Implements Interfaces.IDTOBoletoEnvioBradesco.complementoCepSacadorAvalista

        ''' <summary>
        ''' Bairro do Sacador Avalista
        ''' </summary>
        <DataMember(Order:=64)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property bairroSacadorAvalista As String Implements Interfaces.IDTOBoletoEnvioBradesco.bairroSacadorAvalista

        ''' <summary>
        ''' Municipio do Sacador Avalista
        ''' </summary>
        <DataMember(Order:=65)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property municipioSacadorAvalista As String Implements Interfaces.IDTOBoletoEnvioBradesco.municipioSacadorAvalista

        ''' <summary>
        ''' UF do  Sacador Avalista
        ''' </summary>
        <DataMember(Order:=66)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(2, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property ufSacadorAvalista As String Implements Interfaces.IDTOBoletoEnvioBradesco.ufSacadorAvalista

        ''' <summary>
        ''' 1- CNPJ / 2- CPF Sacador Avalista
        ''' </summary>
        <DataMember(Order:=67)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property cdIndCpfcnpjSacadorAvalista As String Implements Interfaces.IDTOBoletoEnvioBradesco.cdIndCpfcnpjSacadorAvalista

        ''' <summary>
        ''' Numero do CPNJ ou CNPJ do Sacador Avalista
        ''' </summary>
        <DataMember(Order:=68)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(14, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property nuCpfcnpjSacadorAvalista As String Implements Interfaces.IDTOBoletoEnvioBradesco.nuCpfcnpjSacadorAvalista

        ''' <summary>
        ''' Email do Sacador Avalista
        ''' </summary>
        <DataMember(Order:=69)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(70, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres")>
        Public Property endEletronicoSacadorAvalista As String Implements Interfaces.IDTOBoletoEnvioBradesco.endEletronicoSacadorAvalista

        ''' <summary>
        ''' Validates the whole record against the attributes on its properties. Any messages go
        ''' into _mensagemErro, which is also what MensagemErro reads.
        ''' </summary>
        Public Function EstahConsistente() As Boolean Implements Interfaces.IDTOBoletoEnvioBradesco.EstahConsistente
            ' A new validator is built on every call, so no validation state is held between calls
            ' apart from _mensagemErro.
            Dim res As New ValidadorPropriedades(Of DTOBoletoEnvioBradesco)()
            ' The result depends on the values at the moment of the call, so setting a property
            ' afterwards can change the answer on the next call.
            Return res.Validar(Me, _mensagemErro)
        End Function

        ''' <summary>
        ''' Each read returns a new shallow copy, so two reads never give the same object.
        ''' </summary>
        Public ReadOnly Property Copia As Interfaces.IDTOBoletoEnvioBradesco Implements Interfaces.IDTOBoletoEnvioBradesco.Copia
            Get
                ' Clone returns Object, and the cast is needed to expose the copy through the
                ' interface.
                Return CType(Me.Clone(), Interfaces.IDTOBoletoEnvioBradesco)
            End Get
        End Property

        ''' <summary>
        ''' MemberwiseClone makes a shallow copy. Every property is a String, so setting a property
        ''' on the copy leaves the original unchanged. The _mensagemErro builder is still shared, so
        ''' validating the copy writes into the same builder the original reads.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            ' No constructor runs here, so the copy gets the current field values as they are,
            ' including any unset (Nothing) fields.
            Return MemberwiseClone()
        End Function

        'nova propriedade que retornara a consistencia
        Public ReadOnly Property MensagemErro As String Implements Interfaces.IDTOBoletoEnvioBradesco.MensagemErro
            Get
                ' IIf evaluates all of its arguments before it returns. EstahConsistente runs
                ' first, and _mensagemErro.ToString is read after it, so the text reflects that
                ' validation. A valid record yields "", and otherwise the builder's content is
                ' returned. Every read runs validation again.
                Return CStr(IIf(EstahConsistente(), "", _mensagemErro.ToString))
            End Get
        End Property

        ''' <summary>
        ''' Nao mapeado na interface do Bradesco (apenas abstração sobre 3 campos nuCPFCNPJ, filial e crtl. )
        ''' </summary>
        Public Property nuCPFCNPJCompleto() As String Implements Interfaces.IDTOBoletoEnvioBradesco.nuCPFCNPJCompleto
            Get
                ' The getter joins the three parts in layout order. VB's & treats Nothing as "",
                ' so unset parts just shorten the result instead of raising an error. For example,
                ' "12345678", "0001" and "95" give "12345678000195", and the 14-character setter
                ' splits that value back into the same three parts.
                Return nuCPFCNPJ & filialCPFCNPJ & ctrlCPFCNPJ
            End Get
            Set(value As String)
                ' Only lengths 11 and 14 are handled. Any other length leaves nuCPFCNPJ,
                ' filialCPFCNPJ and ctrlCPFCNPJ as they were, with no error. A Nothing value
                ' throws a NullReferenceException here, on .Length. No characters are stripped
                ' beforehand, so a formatted value with dots, slash or dash has a different length
                ' and falls into the unchanged case.
                If value.Length = 11 Then
                    ' The first 9 characters go into nuCPFCNPJ, the base part of an
                    ' 11-character number.
                    nuCPFCNPJ = value.Substring(0, 9)
                    ' An 11-character value has no branch part, so "0000" fills the 4-character
                    ' filialCPFCNPJ. That keeps it non-empty, which its
                    ' Required(AllowEmptyStrings:=False) rule needs.
                    filialCPFCNPJ = "0000"
                    ' This takes the two characters at positions 9 and 10 (zero-based) into
                    ' ctrlCPFCNPJ.
                    ctrlCPFCNPJ = value.Substring(9, 2)
                Else
                    ' This is checked only when the length is not 11, so the two branches never
                    ' both apply.
                    If value.Length = 14 Then
                        ' For "12345678000195" this gives "12345678". Eight characters stay within
                        ' the StringLength(9) on nuCPFCNPJ.
                        nuCPFCNPJ = value.Substring(0, 8)
                        ' For "12345678000195" this gives "0001", which exactly fills the
                        ' 4-character limit of filialCPFCNPJ.
                        filialCPFCNPJ = value.Substring(8, 4)
                        ' For "12345678000195" this gives "95", the last two characters, which
                        ' exactly fill the 2-character limit of ctrlCPFCNPJ.
                        ctrlCPFCNPJ = value.Substring(12, 2)
                    End If
                End If
            End Set
        End Property
    End Class
End Namespace
