/*
 * Describes the bank-neutral boleto that RegistrarBoletoOnLine takes: a single mutable object
 * holding bank and environment settings, the parties (beneficiary, payer, guarantor), amounts and
 * dates, and nested charge rules built from the other disposable interfaces here. Callers fill it
 * in and pass it to the service.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
    public interface IBoletoGenerico : IDisposable
    {
      #region Dados Coplementares

    IArquivo Arquivo { get; set; }
    int CodEmpresa { get; set; }
    int CodBanco { get; set; }
    string IdCliente { get; set; }
    string CodigoMovimento { get; set; }
    /// <summary>
    /// A plain int, not EnTipoOperacao, so any number is accepted at compile time.
    /// </summary>
    int TipoOperacao { get; set; }
    string Identificador { get; set; }
    string CodigoBanco { get; set; }
    string TipoAmbiente { get; set; }
    string Url { get; set; }
    string TipoRegistro { get; set; }
    string TipoCobranca { get; set; }
    string TipoProduto { get; set; }
    string SubProduto { get; set; }
    /// <summary>
    /// Free-form bank settings keyed by string; the interface sets no required keys.
    /// </summary>
    Dictionary<string, string> ConfigBanco { get; set; }
    #endregion

    #region Objetos Padrao
    IBeneficiario Beneficiario { get; set; }
    IDebito Debito { get; set; }

    string IdentificadorTituloEmpresa { get; set; }
    string UsoBanco { get; set; }
    string TituloAceite { get; set; }

    IPagador Pagador { get; set; }
    ISacadorAvalista SacadorAvalista { get; set; }
    string TipoCarteiraTitulo { get; set; }

    IMoeda Moeda { get; set; }

    string NossoNumero { get; set; }
    string DigitoVerificadorNossoNumero { get; set; }
    string CodigoBarras { get; set; }
    DateTime DataVencimento { get; set; }
    /// <summary>
    /// Amounts here are double, so values such as 0.1 are held as binary approximations; round
    /// before formatting to two decimal places.
    /// </summary>
    double ValorCobrado { get; set; }

    double ValorIof { get; set; }
    string SeuNumero { get; set; }
    string Especie { get; set; }
    DateTime DataEmissao { get; set; }
    DateTime DataLimitePagamento { get; set; }

    string TipoPagamento { get; set; } //-> Boleto de pagamento parcial (Aceita Parcial ou Divergente)
    int QuantidadePagamento { get; set; } //-> Boleto de pagamento parcial
    string IndicadorPagamentoParcial { get; set; } //-> Boleto de pagamento parcial
    string QuantidadePagamentoParcial { get; set; } //-> Boleto de pagamento parcial

    int QuantidadeParcelas { get; set; }

    double ValorAbatimento { get; set; }

    IPosVencimento PosVencimento { get; set; }
    IJuros Juros { get; set; }
    IMulta Multa { get; set; }
    IRecebimentoDivergente RecebimentoDivergente { get; set; }
    string UsuarioServico { get; set; }
    string SistemaOrigem { get; set; }
    string CampoLivre { get; set; }
    bool Hibrido { get; set; }

    /// <summary>
    /// These lists may be null until a caller assigns them, since an interface gives no initial
    /// value.
    /// </summary>
    List<IGrupoDesconto> GruposDescontos { get; set; }
    List<IGrupoRateio> GruposRateio { get; set; }
    List<IInstrucao> InstrucoesCobranca { get; set; }

    List<IReciboPagador> ReciboPagador { get; set; }

    /// <summary>
    /// Authentication data for the bank request, carried per boleto.
    /// </summary>
    IDadosAuth DadosAuth { get; set; }
    #endregion

    /// <summary>
    /// Registration status a bank service reports; the numbers follow Enums.EnStatusRegistro
    /// where the meaning is the same (0 none, 6 registered, 9 pending).
    /// </summary>
    enum EnStatusRegistro
    {
      StatusNenhum = 0,
      StatusIncluido = 6,
      StatusWarning = 9,
      /// <summary>
      /// StatusBaixado (10) has no match in Enums.EnStatusRegistro, where 10 is unused.
      /// </summary>
      StatusBaixado = 10
    }
  }
}
