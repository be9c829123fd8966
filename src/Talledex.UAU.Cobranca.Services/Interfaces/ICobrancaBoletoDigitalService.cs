/*
 * Boleto-billing service contract: register, query, write off, change due date or value, notify
 * payment, and manage workspaces. Unlike IServiceFactoryBoletoDigital, each call carries company,
 * bank and billing-standard codes instead of relying on earlier configuration calls. Batch
 * operations take sequences of IBoletoGenericoDto, and most operations return sequences of
 * IResultadoBoletoDigital.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    public interface ICobrancaBoletoDigitalService
    {
        /// <summary>
        /// Takes a sequence of generic boleto DTOs, which may mix companies and billing standards,
        /// and returns a sequence of results rather than a single one.
        /// </summary>
        IEnumerable<IResultadoBoletoDigital> RegistrarCobranca(IEnumerable<IBoletoGenericoDto> dtoCobrancas);

        /// <summary>
        /// Same input shape as RegistrarCobranca, for registration done in asynchronous form.
        /// </summary>
        IEnumerable<IResultadoBoletoDigital> RegistrarCobrancaAssincrono(IEnumerable<IBoletoGenericoDto> dtoCobrancas);

        /// <summary>
        /// Query by page, account and movement date, with company, bank and billing standard
        /// choosing the configuration to use.
        /// </summary>
        List<RespostaCobrancaBoletoDigital> ConsultarCobranca(int codigoEmpresa, int banco, int page, string conta, DateTime movimentacao, int codigoPadraoCobranca);

        /// <summary>
        /// Consulta o boleto registrado via ambiente Sistema - PENDENTE / Processamento / Finalizado e Cancelado
        /// </summary>
        /// <param name="codigoEmpresa">Número da Empresa</param>
        /// <param name="banco">Código do banco</param>
        /// <param name="numeroLote">Número do Lote de envio</param>
        /// <param name="seuNumero">Número do boleto no sistema (Primeiro Get - Codigo do Sistema UAU)</param>
        /// <param name="codigoPadraoCobranca"></param>
        /// <param name="mensagemErro"></param>
        /// <returns></returns>
        IResultadoBoletoDigital ConsultarBoletoEmProcessamento(int codigoEmpresa, int banco, string numeroLote, string seuNumero, int codigoPadraoCobranca, out string mensagemErro);

        /// <summary>
        /// Consulta de Lote PENDENTE - Trinus
        /// </summary>
        /// <param name="codigoEmpresa"></param>
        /// <param name="banco"></param>
        /// <param name="numeroLote"></param>
        /// <param name="codigoPadraoCobranca"></param>
        /// <param name="mensagemErro"></param>
        /// <returns></returns>
        List<ResultadoBoletoDigital> ConsultarLotePendente(int codigoEmpresa, int banco, string numeroLote, int codigoPadraoCobranca, out string mensagemErro);

        /// <summary>
        /// id_guid is optional and null by default; the other keys choose the company, bank and
        /// billing standard.
        /// </summary>
        IEnumerable<IResultadoBoletoDigital> BaixarBoleto(int boleto_id, int codigoEmpresa, int banco, int codigoPadraoCobranca, string id_guid = null);

        /// <summary>
        /// boleto_id and baixa_id are int here, while the factory method they match takes long.
        /// Agency, account, carteira and nosso_numero are optional.
        /// </summary>
        IEnumerable<IResultadoBoletoDigital> ConsultarBaixa(int boleto_id, int baixa_id, int codigoEmpresa, int banco, int codigoPadraoCobranca, string agencia = null, string conta_corrente = null, string carteira = null, string nosso_numero = null);

        /// <summary>
        /// nova_data is passed as text. valor_corrigido is a double, while interest, fine and
        /// discount are decimals that default to 0m.
        /// </summary>
        IEnumerable<IResultadoBoletoDigital> AlterarDataVencimentoBoleto(int boleto_id, int banco, string conta_corrente, string carteira, string nosso_numero, string nova_data, double valor_corrigido, int empresa, int cod_padrao_cobranca, string bankSlipId = null, decimal valorJuros = 0m, decimal valorMulta = 0m, decimal valorDesconto = 0m);

        /// <summary>
        /// Same key set as the due-date change, including nova_data, although only the value is
        /// named in the operation.
        /// </summary>
        IEnumerable<IResultadoBoletoDigital> AlterarValorBoleto(int boleto_id, int banco, string conta_corrente, string carteira, string nosso_numero, string nova_data, double valor_corrigido, int empresa, int cod_padrao_cobranca);

        /// <summary>
        /// Returns one result for one hashId, not a sequence. The optional amounts default to 0.
        /// </summary>
        IResultadoBoletoDigital NotificarPagamento(int empresa, int cod_padrao_cobranca, string hashId, DateTime dataPagamento, decimal valor, decimal valorJuros = 0, decimal valorMulta = 0, decimal valorAbatimento = 0, decimal valorDesconto = 0);

        /// <summary>
        /// No parameters and no return value: it acts on authentication state held by the
        /// implementation.
        /// </summary>
        void LimparListaAutenticacao();

        /// <summary>
        /// GerarWorkspace and ExcluirWorkspace take the same five values, so a workspace is
        /// identified by company, billing standard, convênio, account and agency.
        /// </summary>
        IResultadoBoletoDigital GerarWorkspace(int empresa, int codigoPadraoCobranca, string convenio, string conta, string agencia);

        IResultadoBoletoDigital ExcluirWorkspace(int empresa, int codigoPadraoCobranca, string convenio, string conta, string agencia);
    }
}
