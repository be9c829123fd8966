/*
 * Defines the fixed choices used by the delinquency-rule configuration: actions, credit bureaus,
 * write-off and inclusion rules, client, document, nature, status and execution kinds. Every
 * member carries an EnumValue attribute with a string code and a display text. In every enum
 * except TipoStatus, the string code equals the member's numeric value, so a number read from the
 * code and one taken by casting the member agree. default(T) for any of these enums is 0. That is
 * a named member in some enums and matches no member in the ones that start at 1.
 */
namespace Talledex.UAU.ConfigInadimplencia.Enumeradores
{
    using Talledex.UAU.ConfigInadimplencia.Helpers;

    /// <summary>
    /// No explicit values are given, so Baixa is 0 and Inclusao is 1, matching their codes; adding
    /// a member before them would shift both numbers and break that match.
    /// </summary>
    public enum Acao { 
        [EnumValue( "0", "Baixa" )] Baixa,
        [EnumValue( "1", "Inclusão" )] Inclusao
    }

    /// <summary>
    /// Integradora and TipoIntegradora list the same three bureaus in a different order. SPC Brasil
    /// is 0 here and 2 in TipoIntegradora, and Serasa is 2 here and 1 there, so casting one enum to
    /// the other by number lands on a different bureau.
    /// </summary>
    public enum Integradora
    {
        [EnumValue( "0", "SPC Brasil" )] SPCBrasil,
        [EnumValue( "1", "SPC Boa Vista" )] SPCBoaVista,
        [EnumValue( "2", "Serasa" )] Serasa
    }

    public enum MotivoBaixa
    {
        /// <summary>
        /// Nulo is -1 to stay apart from the real reasons. However, default(MotivoBaixa) is 0,
        /// which is PgtoDivida, not Nulo, so a field never assigned reads as a debt payment.
        /// </summary>
        [EnumValue( "-1", "" )]                       Nulo = -1,
        /// <summary>
        /// The two-digit prefix in each label is not the enum value: PgtoDivida is 0 with prefix
        /// 01, and AtualizacaoValor is 4 with prefix 06.
        /// </summary>
        [EnumValue( "0", "01 - Pagamento da dívida" )]       PgtoDivida = 0,
        [EnumValue( "1", "02 - Renegociação da dívida" )]    RenegDivida = 1,
        [EnumValue( "2", "03 - Por solicitação do cliente(conveniado)" )]      SolicCliente = 2,
        [EnumValue( "3", "04 - Ordem judicial" )]     OrdemJudicial = 3,
        [EnumValue( "4", "06 - Atualização do valor (valorização)" )]      AtualizacaoValor = 4,
        [EnumValue("5", "13 - Motivo não definido")]     MotivoNaoDefinido = 5,
        [EnumValue("6", "19 - Renegociação por acordo")]   RenegPorAcordo = 6,
        [EnumValue("7", "20 - Pagamento por depósito bancário")]      PgtoDeposito = 7,
        [EnumValue("8", "25 - Devolução ou troca de bem financiado")]   DevTrocaBemFinanciado = 8,
    }
    
    /// <summary>
    /// Numbering starts at 1, so default(RegraBaixa) is 0 and matches no member. DiasAtraso has the
    /// value 3 both here and in RegraInclusao.
    /// </summary>
    public enum RegraBaixa
    {
        [EnumValue("1", "1 - Recebimento parcial")]  RecebimentoParcial = 1,
        [EnumValue("2", "2 - Realizar/aprovar distrato")] Distrato = 2,
        [EnumValue("3", "3 - Dias de atraso")] DiasAtraso = 3,
        [EnumValue("4", "4 - Realizar/aprovar renegociação de venda")] Renegociacao = 4,
        [EnumValue("5", "5 - Realizar recebimento")] Recebimento = 5,
        [EnumValue("6", "6 - Dias de negativação")] DiasNegativacao = 6        
    }

    public enum RegraInclusao
    {
        [EnumValue("1", "1 - Número de parcelas atrasadas do cliente")] NumParcelasCliente       = 1,
        [EnumValue("2", "2 - Número de parcelas atrasadas da venda")] NumParcelasVenda           = 2,
        [EnumValue("3", "3 - Dias de atraso")]                        DiasAtraso                = 3,
        [EnumValue("4", "4 - Valor de parcela")]                      ValorParcela              = 4,
        [EnumValue("5", "5 - Negativar")]                             Negativar                 = 5,
        [EnumValue("6", "6 - Não negativar menor de idade")]          NaoNegativarMenorIdade    = 6,
        [EnumValue("7", "7 - Maior parcela atrasada do cliente")]     MaiorParcelaAtrasadaCliente = 7,
        [EnumValue("8", "8 - Maior valor de parcela atrasada do cliente")] MaiorValorParcelaAtrasadaCliente = 8,
        [EnumValue("9", "9 - Maior parcela atrasada da venda")]       MaiorParcelaAtrasadaVenda = 9,
        [EnumValue("10", "10 - Maior valor de parcela atrasada da venda")] MaiorValorParcelaAtrasadaVenda = 10
    }

    /// <summary>
    /// TitularPrincipal is 0 in this enum but 1 in TipoClienteReferencia, while Avalista is 2 in
    /// both, so converting between the two enums by number mislabels the principal holder.
    /// </summary>
    public enum TipoCliente
    {
        [EnumValue("0", "Titular principal")]             TitularPrincipal    = 0,
        [EnumValue("1", "Titular não principal")]         TitularNaoPrincipal = 1,
        [EnumValue("2", "Avalista")]                      Avalista            = 2
    }

    public enum TipoClienteReferencia
    {
        [EnumValue("1", "Titular principal")]             TitularPrincipal    = 1,
        [EnumValue("2", "Avalista")]                      Avalista            = 2,
        /// <summary>
        /// Ambos (3) is numerically equal to TitularPrincipal | Avalista (1 | 2).
        /// </summary>
        [EnumValue("3", "Ambos")]                         Ambos               = 3,
    }

    public enum TipoComunicado
    {
        [EnumValue("0", "0 - Carta comunicado - FAC Simples")]             FacSimples       = 0,
        [EnumValue("1", "1 - Carta comunicado - FAC Simples - Com SMS")]   FacSimplesComSms = 1,
    }

    public enum TipoData
    {
        [EnumValue("1", "Data de vencimento")]         DtVencimento = 1,
        [EnumValue("2", "Data de prorrogação")]          DtProrrogacao = 2,
    }

    public enum TipoDiasNegativacao
    {
        /// <summary>
        /// Only one member exists, so any other number cast to this type has no name or code.
        /// </summary>
        [EnumValue("1", "Data da negativação")] DataNegativacao = 1
    }

    public enum TipoDistrato
    {
        [EnumValue("1", "Normal")]               Normal = 1,
        [EnumValue("2", "Administrativo")]       Administrativo = 2,
        /// <summary>
        /// As in TipoClienteReferencia, Ambos (3) is numerically equal to Normal | Administrativo
        /// (1 | 2).
        /// </summary>
        [EnumValue("3", "Ambos")]                Ambos = 3,
    }

    public enum TipoDocumento
    {
        /// <summary>
        /// Nulo is -1 with an empty text; default(TipoDocumento) is 0, which is ContratoCambio, not
        /// Nulo.
        /// </summary>
        [EnumValue("-1", "")]                    Nulo                          = -1,
        [EnumValue("0",  "CB - Contrato de câmbio")]        ContratoCambio                = 0,
        [EnumValue("1",  "DB - Debêntures")]                Debentures                    = 1,
        [EnumValue("2",  "CD - Confissão de dívidas")]      ConfissaoDividas              = 2,
        [EnumValue("3",  "NP - Nota promissória")]          NotaPromissoria               = 3,
        [EnumValue("4",  "CH - Cheque")]                    Cheque                        = 4,
        [EnumValue("5",  "CP - Conhecimento de depósito")]  ConhecimentoDeposito          = 5,
        [EnumValue("6",  "SA - Sem aceite")]                SemAceite                     = 6,
        [EnumValue("7",  "CR - Cédula rural pignoratícia")] CedulaRuralPignoraticia       = 7,
        [EnumValue("8",  "SJ - Sentença judicial")]         SentencaJudicial              = 8,
        [EnumValue("9",  "NE - Nota crédito de exportação")]NotaCreditoExportacao         = 9,
        [EnumValue("10", "VC - Verif. de contas/livro")]    VerifContaLivro               = 10,
        [EnumValue("11", "CS - Contratos (diversos)")]      Contratos                     = 11,
        [EnumValue("12", "FP - Falta de pagamento")]        FaltaDePagamento              = 12,
        [EnumValue("13", "LF - Livro falência")]            LivroFalencia                 = 13,
        [EnumValue("14", "XX - Natureza não especificada")] NaturezaNaoEspecificada       = 14
    }

    public enum TipoExecucao
    {
        /// <summary>
        /// Inclusion kinds take 0 and 1, and write-off kinds take 2 to 5.
        /// </summary>
        [EnumValue("0", "Inclusão normal")]             InclusaoNormal = 0,
        [EnumValue("1", "Inclusão personalizada")]      InclusaoPerson = 1,
        [EnumValue("2", "Baixa normal")]                BaixaNormal = 2,
        [EnumValue("3", "Baixa distrato")]              BaixaDistrato = 3,
        [EnumValue("4", "Baixa renegociação")]          BaixaRenegociacao = 4,
        [EnumValue("5", "Baixa ProUAU")]                BaixaProUau = 5,
    }

    public enum TipoExecucaoAutomatica
    {
        /// <summary>
        /// Here Nulo is 0, so default(TipoExecucaoAutomatica) is Nulo, unlike the enums whose Nulo
        /// is -1.
        /// </summary>
        [EnumValue("0", "Nulo")]                        Nulo = 0,
        [EnumValue("1", "Distrato")]                    Distrato = 1,
        [EnumValue("2", "Renegociação")]                Renegociacao = 2,
    }

    public enum TipoIntegradora
    {
        [EnumValue("0", "SPC Boa Vista")]                 SPCBoaVista = 0,
        [EnumValue("1", "Serasa Experian")]               SerasaExperian = 1,
        [EnumValue("2", "SPC Brasil")]                    SPCBrasil = 2
    }

    public enum TipoNatureza
    {
        /// <summary>
        /// default(TipoNatureza) is 0, which is Aluguel, not Nulo.
        /// </summary>
        [EnumValue("-1", "")]                    Nulo                          = -1,
        [EnumValue("0", "AL - Aluguel")]                Aluguel                       = 0,
        [EnumValue("1", "CC - Condomínio")]             Condominio                    = 1,
        [EnumValue("2", "C1 - Cons. Imóveis")]          ConsImoveis                   = 2,
        [EnumValue("3", "DP - Duplicata")]              Duplicata                     = 3,
        [EnumValue("4", "FI - Financiamento")]          Financiamento                 = 4,
        [EnumValue("5", "IM - Operação imobiliária")]   OperacaoImob                  = 5,
        [EnumValue("6", "OO - Outras operações")]       OutrasOperacoes               = 6,
        [EnumValue("7", "TR - Reneg.dívida")]           RenegDivida                   = 7
    }

    public enum TipoQualificacao
    {
        [EnumValue("1", "Funcionário")]         Funcionario = 1,
        [EnumValue("2", "Cliente")]             Cliente = 2,
        [EnumValue("3", "Fornecedor")]          Fornecedor = 3,
    }

    public enum TipoRecebimento
    {
        [EnumValue("1", "Percentual")]          Percentual = 1,
        [EnumValue("2", "Valor")]               Valor = 2,
    }

    /// <summary>
    /// Sim is 1 and Nao is 2, so a 0/1 flag does not map onto it: 0 matches no member and 1 is Sim,
    /// never Nao.
    /// </summary>
    public enum TipoSimNao
    {
        [EnumValue("1", "Sim")]                 Sim = 1,
        [EnumValue("2", "Não")]                 Nao = 2,
    }

    public enum TipoSistema
    {
        /// <summary>
        /// default(TipoSistema) is 0, which is Integra, not Nulo.
        /// </summary>
        [EnumValue("-1", "")]                   Nulo    = -1,
        [EnumValue("0" , "0 - Integra")]        Integra = 0,
        [EnumValue("1" , "1 - Sophus")]         Sophus  = 1,
    }

    /// <summary>
    /// The string codes here run one below the numeric values. NaoProcessado is 0 with code -1,
    /// Ativo is 1 with code 0, and BaixadoManualmente is 3 with code 2. A number parsed from the
    /// code and a number from casting the member therefore differ by one, for example (int)Baixado
    /// is 2 while its code is 1. Because NaoProcessado is 0, it is also default(TipoStatus).
    /// </summary>
    public enum TipoStatus
    {
        [EnumValue("-1", "Não Processado")]     NaoProcessado = 0,
        [EnumValue("0" , "Ativo")]              Ativo = 1,
        [EnumValue("1" , "Baixado")]            Baixado = 2,
        [EnumValue("2" , "Baixado manualmente")] BaixadoManualmente = 3
    }

    public enum TipoValor
    {
        [EnumValue("1", "Valor principal")]     ValorPrincipal = 1,
        [EnumValue("2", "Valor reajustado")]    ValorReajustado = 2
    }
}
