using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.Dal.Interfaces.Dto;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Fabricas
{
    /// <summary>
    /// Operations for one digital bank-slip provider. Authentication and sending data are
    /// configured first, through ConfigurarDadosAutenticacao and ConfigurarDadosEnvioBoleto, and
    /// then used by Registrar and the other calls.
    /// </summary>
    public interface IServiceFactoryBoletoDigital
    {

        /// <summary>
        /// Faz a autenticacao com os bancos para cada cobrança
        /// </summary>
        /// <returns></returns>
        IResultadoBoletoDigital Autenticar();

        /// <summary>
        /// Registra a cobrança no goodcob3 e remete os dados para o banco 
        ///  que retorna os acessos ao boleto e envia um email caso 
        ///  o parâmetro envio_email seja true
        /// </summary>
        /// <returns></returns>
        IResultadoBoletoDigital Registrar();

        /// <summary>
        /// Registra as cobranças de forma assíncrona
        /// Utilizado na trinus, alerar método caso precise de mais alistas de assíncrono
        /// </summary>
        /// <returns></returns>
        IResultadoBoletoDigital RegistrarAssincrono(TrinusEmissaoCobrancaAssincrono boletos);
        /// <summary>
        /// Baixa um boleto do sistema
        /// </summary>
        /// <param name="boleto_id">Identificador Goodcob ou Bradesco - Sicredi/Sicoob será via processo Guid no banco abaixo</param>
        /// <param name="banco">Banco que está sendo dado baixa</param>
        /// <param name="id_guid"></param>
        /// <returns></returns>
        IResultadoBoletoDigital BaixarBoleto(int boleto_id, int banco, string id_guid = null);

        /// <summary>
        /// Consulta o status de uma baixa do sistema
        /// </summary>
        /// <param name="boleto_id">Identificador Goodcob</param>
        /// <param name="baixa_id">Identificador Goodcob</param>
        /// <param name="agencia">Agência Bancária</param>
        /// <param name="conta_corrente">Número da conta corrente</param>
        /// <param name="carteira">Número da carteira</param>
        /// <param name="nosso_numero"></param>
        /// <returns></returns>
        IResultadoBoletoDigital ConsultarBaixa(long boleto_id, long baixa_id, string agencia = null, string conta_corrente = null, string carteira = null, string nosso_numero = null);

        /// <summary>
        /// Altera a data de vencimento do boleto
        /// </summary>
        /// <param name="boleto_id"></param>
        /// <param name="banco"></param>
        /// <param name="conta_corrente"></param>
        /// <param name="carteira"></param>
        /// <param name="nosso_numero"></param>
        /// <param name="nova_data">Data de vencimento que deverá ser alterada no boleto</param>
        /// <param name="valor_corrigido">Valor corrigido do boleto</param>
        /// <param name="bankSlipId"></param>
        /// <param name="valorJuros"></param>
        /// <param name="valorMulta"></param>
        /// <param name="valorDesconto"></param>
        /// <returns></returns>
        IResultadoBoletoDigital AlterarDataVencimentoBoleto(int boleto_id, int banco, string conta_corrente, string carteira, string nosso_numero, string nova_data, double valor_corrigido, string bankSlipId = null, decimal valorJuros = 0m, decimal valorMulta = 0m, decimal valorDesconto = 0m);

        /// <summary>
        /// Altera o valor de um boleto
        /// </summary>
        /// <param name="boleto_id"></param>
        /// <param name="valor_corrigido"></param>
        /// <returns></returns>
        IResultadoBoletoDigital AlterarValorBoleto(int boleto_id, double valor_corrigido);

        /// <summary>
        /// Sets the slip that the next Registrar call will send.
        /// </summary>
        void ConfigurarDadosEnvioBoleto(IBoletoGenericoDto item);

        /// <summary>
        /// Configura para envio de lote - Depende do Banco - Trinus
        /// </summary>
        /// <param name="dadosBoletos"></param>
        /// <returns></returns>
        TrinusEmissaoCobrancaAssincrono ConfigurarDadosEnvioBoletoLote(IEnumerable<IBoletoGenericoDto> dadosBoletos);

        /// <summary>
        /// Selects the bank and billing pattern whose credentials Autenticar will use.
        /// </summary>
        void ConfigurarDadosAutenticacao(int codigoBanco, int codigoPadraoCobranca);

        /// <summary>
        /// Consulta de cobrancas, porém retorna invalido na inclusão 
        /// </summary>
        /// <param name="page"></param>
        /// <param name="conta"></param>
        /// <param name="movimentacao"></param>
        /// <returns></returns>
        List<RespostaCobrancaBoletoDigital> ConsultarCobranca(int page, string conta, DateTime movimentacao);

        /// <summary>
        /// Consulta o boleto registrado via ambiente Sistema - PENDENTE / Processamento / Finalizado e Cancelado
        /// </summary>
        /// <param name="numeroLote">Número do Lote de envio</param>
        /// <param name="seuNumero">Número do boleto no sistema (Primeiro Get - Codigo do Sistema UAU)</param>
        /// <param name="mensagemErro"></param>
        /// <returns></returns>
        IResultadoBoletoDigital ConsultarBoletoEmProcessamento(string numeroLote, string seuNumero, out string mensagemErro);

        /// <summary>
        /// Consulta de Lote PENDENTE - Trinus
        /// </summary>
        /// <param name="numeroLote"></param>
        /// <param name="mensagemErro"></param>
        /// <returns></returns>
        List<ResultadoBoletoDigital> ConsultarLotePendente(string numeroLote, out string mensagemErro);

        /// <summary>
        /// Baixa um boleto por hashId via pagamento por fora
        /// </summary>
        /// <param name="hashId"></param>
        /// <param name="dataPagamento"></param>
        /// <param name="valor"></param>
        /// <param name="valorJuros"></param>
        /// <param name="valorMulta"></param>
        /// <param name="valorAbatimento"></param>
        /// <param name="valorDesconto"></param>
        /// <returns></returns>
        IResultadoBoletoDigital NotificarPagamento(string hashId, DateTime dataPagamento, decimal valor, decimal valorJuros = 0, decimal valorMulta = 0, decimal valorAbatimento = 0, decimal valorDesconto = 0);

        /// <summary>
        /// Clears the stored authentications, so the next call must authenticate again.
        /// </summary>
        void LimparListaAutenticacao();

        /// <summary>
        /// Creates, and below removes, a workspace bound to the given agreement, account and branch
        /// for this company and billing pattern.
        /// </summary>
        IResultadoBoletoDigital GerarWorkspace(int empresa, int codigoPadraoCobranca, string convenio, string conta, string agencia);

        IResultadoBoletoDigital ExcluirWorkspace(int empresa, int codigoPadraoCobranca, string convenio, string conta, string agencia);
    }
}
