using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// DTO para a consulta da cobrança boleto digital.
    /// </summary>
    public interface IDTOConsultaCobBoletoDigital : IDisposable
    {
        #region Propriedades

        /// <summary>
        /// ID do boleto gerado. 7 digitos + D.V. Módulo 11.
        /// </summary>
        string boletoId { get; set; }
        /// <summary>
        /// ID do upload no arquivo remessa, do titulo pago.
        /// </summary>
        int upload_id { get; set; }
        /// <summary>
        /// Código de barras do título pago.
        /// </summary>
        string codigo_de_barras { get; set; }

        /// <summary>
        /// Tipo de captura do registro de pagamento (Manual ou Automático).
        /// </summary>
        string tipo_de_captura { get; set; }

        /// <summary>
        /// Cooperativa em que o título foi pago.
        /// </summary>
        string agencia_remetente { get; set; }

        /// <summary>
        /// Data em que foi realizado o pagamento.
        /// </summary>
        DateTime data_de_movimentacao { get; set; }

        /// <summary>
        /// Centro processador (número da cooperativa que iniciou a transação de pagamento, quando não for Internet,ou número da cooperativa do beneficiário).
        /// </summary>
        string centro_processador { get; set; }

        /// <summary>
        /// Valor líquido (valor cobrado - valor tarifa)
        /// <remarks>Valor com duas casas decimais.</remarks>
        /// </summary>
        double? valor_liquido { get; set; }

        /// <summary>
        /// Código da instituição recebedora.
        /// </summary>
        string ispb_instituicao_recebedora { get; set; }
          

        /// <summary>
        /// Código da instituição pagadora.
        /// </summary>
        string ispb_instituicao_favorecida { get; set; }

        /// <summary>
        /// Tipo do documento da transação.
        /// <para>TRANSFERÊNCIA.: Transferência entre contas de mesma titularidade ou de mesmo CNPJ raiz.</para>
        /// <para>COM CONTA.: Pagamento em que o favorecido tem relacionamento com o pagador ou o pagamento foi realizado com a utilização do SAC ou do site.</para>
        /// <para>SEM CONTA.: Pagamento em que o favorecido NÃO tem relacionamento com o pagador.</para>
        /// </summary>
        string tipo_de_documento { get; set; }

        /// <summary>
        /// Data da criação do cadastro do título na API.
        /// </summary>
        DateTime criado_em { get; set; }

        /// <summary>
        /// Data da última alteração no cadastro do título na API.
        /// </summary>
        DateTime atualizado_em { get; set; }

        /// <summary>
        /// Número da conta do beneficiário (3 digitos da agência mais os 6 da conta).
        /// </summary>
        string conta_bancaria { get; set; }

        /// <summary>
        /// Número do título (Campo NumeroDocumento).
        /// </summary>
        string nosso_numero { get; set; }

        /// <summary>
        /// USO DA EMPRESA.
        /// <para>OBS: Para melhor controle, preencha-o com o número da conta a receber de Venda do cliente urbano. Este número será retornado no campo uso_da_empresa do arquivo de retorno, e desta forma você terá uma amarração com o título que foi gerado.</para>
        /// </summary>
        string uso_da_empresa { get; set; }

        /// <summary>
        /// Converte os dados da linha do retorno do arquivo na classe de entidade.
        /// </summary>
        string convertDtoLinha { get; set; }

        /// <summary>
        /// Linha do header do arquivo.
        /// </summary>
        string headerArquivo { get; set; }

        /// <summary>
        /// Linha do trailler do arquivo.
        /// </summary>
        string traillerArquivo { get; set; }

        /// <summary>
        /// Código do cliente.
        /// </summary>
        int codigoCliente { get; set; }

        /// <summary>
        /// Nome do cliente.
        /// </summary>
        string nomeClinete { get; set; }

        /// <summary>
        /// Data de Pagamento ou Liquidação.
        /// </summary>
        DateTime dataPagamentoLiquidacao { get; set; }

        /// <summary>
        /// Código ocorrêncoa.
        /// </summary>
        int codigoOcorrencia { get; set; } 

        /// <summary>
        /// Código de erro.
        /// </summary>
        int codigoErro { get; set; } 

        /// <summary>
        /// Conta Corrente onde o pagamento será creditado.
        /// </summary>
        string agenciaDeposito { get; set; } 

        /// <summary>
        /// Número da conta corrente onde o pagamento será creditado.
        /// </summary>
        string numConta { get; set; }

        /// <summary>
        /// Dígito autoconferido da agência e conta corrente (DAC1)
        /// </summary>
        string dac { get; set; }

        /// <summary>
        /// Identificador do boleto no arquivo de retorno (Número Documento).
        /// </summary>
        string identificadorBoleto { get; set; }

        /// <summary>
        /// Valor Título.
        /// </summary>
        double? valorTitulo { get; set; } 

        /// <summary>
        /// Número sequencial atribuído para identificar unicamente um título de cobrança, dentro de um número documento.
        /// </summary>
        int nossoNumero { get; set; }

        /// <summary>
        /// Data Conciliação (Data de Envio do NotificaItem).
        /// </summary>
        DateTime dataConciliacao { get; set; }

        /// <summary>
        /// Indicativo da DDA.
        /// </summary>
        string clienteDDA { get; set; }

        /// <summary>
        /// Quantidade de caracteres, obtêm o valor do campo DBrPix.CodigoPix_QtCaracter_N.
        /// </summary>
        int qtdCaracterCodigo { get; set; }

        /// <summary>
        /// Pix Junto Código de barras.
        /// </summary>
        string pixCopiaCola { get; set; }

        /// <summary>
        /// Flag indicando se é integração com o baixa boleto ou com o boleto
        /// </summary>
        bool flagIntermediarioDigital { get; set; }

        /// <summary>
        /// Número do banco para tratamento do QRCode caso a conta não tenha integração API.
        /// </summary>
        int bancoNumero { get; set; }
        
        /// <summary>
        /// Amount actually paid for the slip. Being nullable, null means no amount was given, which
        /// is different from a payment of zero, so read HasValue before using it in any sum.
        /// valor_liquido above is described as the charged amount minus the fee. For example,
        /// 100.00 charged with a 2.50 fee gives 97.50.
        /// </summary>
        double? valor_pago { get; set; }
        
        /// <summary>
        /// Fee charged by the digital intermediary. Also nullable, so null (no fee given) must stay
        /// apart from a fee of zero. If paid and fee come from the same return, the net amount is
        /// valor_pago minus this fee. For example, 150.00 paid with a 3.00 fee gives 147.00.
        /// </summary>
        double? valorTarifaIntermediario { get; set; }

        #endregion
    }
}
