/*
 * Routes each boleto operation to a bank-specific service obtained from
 * FactoryServiceBoletoDigital by bank code, configures that service's authentication from the
 * company and billing-standard codes, and returns what the bank service returns. Most methods take
 * the bank from a parameter. Registration reads it from the DTOs. Payment notification,
 * authentication clearing and the workspace methods use fixed codes. The class holds no fields, so
 * each call asks the factory for a service. Operations that return collections wrap a single
 * result in a one-item list, except RegistrarCobranca, which yields one result per DTO.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobrancas.Services.Fabricas;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus;
using Talledex.UAU.Cobranca.Services.Modelos;

namespace Talledex.UAU.Cobranca.Services.Servicos
{
    public class CobrancaBoletoDigitalService : ICobrancaBoletoDigitalService
    {
        /// <summary>
        /// Returns the charge list the bank service reports for the given page, account and
        /// movement date; paging and date filtering are left to that service.
        /// </summary>
        public List<RespostaCobrancaBoletoDigital> ConsultarCobranca(int codigoEmpresa, int banco, int page, string conta, DateTime movimentacao, int codigoPadraoCobranca)
        {
            // The factory picks the implementation from the bank code; with no fields to hold a
            // service, every public method asks the factory again rather than reusing one.
            var servicoBoletoDigital = FactoryServiceBoletoDigital.CriarServicoBoletoDigital(banco);

            // Authentication is configured from the company and billing-standard codes before the
            // bank call, as every method here except LimparListaAutenticacao does.
            servicoBoletoDigital.ConfigurarDadosAutenticacao(codigoEmpresa, codigoPadraoCobranca);

            return servicoBoletoDigital.ConsultarCobranca(page, conta, movimentacao);
        }

        /// <summary>
        /// mensagemErro is filled by the bank service and passed back untouched, so the caller
        /// reads it alongside the returned result.
        /// </summary>
        public IResultadoBoletoDigital ConsultarBoletoEmProcessamento(int codigoEmpresa, int banco, string numeroLote, string seuNumero, int codigoPadraoCobranca, out string mensagemErro)
        {
            var servicoBoletoDigital = FactoryServiceBoletoDigital.CriarServicoBoletoDigital(banco);

            servicoBoletoDigital.ConfigurarDadosAutenticacao(codigoEmpresa, codigoPadraoCobranca);

            return servicoBoletoDigital.ConsultarBoletoEmProcessamento(numeroLote, seuNumero, out mensagemErro);
        }

        /// <summary>
        /// Same flow as ConsultarBoletoEmProcessamento, but for a whole batch number, returning the
        /// list the bank service builds for it.
        /// </summary>
        public List<ResultadoBoletoDigital> ConsultarLotePendente(int codigoEmpresa, int banco, string numeroLote, int codigoPadraoCobranca, out string mensagemErro)
        {
            var servicoBoletoDigital = FactoryServiceBoletoDigital.CriarServicoBoletoDigital(banco);

            servicoBoletoDigital.ConfigurarDadosAutenticacao(codigoEmpresa, codigoPadraoCobranca);

            return servicoBoletoDigital.ConsultarLotePendente(numeroLote, out mensagemErro);

        }

        /// <summary>
        /// Each DTO gets its own service chosen from its own codigo_banco, so one call can register
        /// boletos for several banks; results keep input order and an empty sequence yields an
        /// empty list.
        /// </summary>
        public IEnumerable<IResultadoBoletoDigital> RegistrarCobranca(IEnumerable<IBoletoGenericoDto> dtoCobrancas)
        {
            List<IResultadoBoletoDigital> resultados = new List<IResultadoBoletoDigital>();

            foreach (var item in dtoCobrancas)
            {
                IResultadoBoletoDigital resultadoRegistro = new ResultadoBoletoDigital();

                var servicoBoletoDigital = FactoryServiceBoletoDigital.CriarServicoBoletoDigital(item.codigo_banco);

                // The boleto data is loaded first and authentication second, both before Registrar
                // is called.
                servicoBoletoDigital.ConfigurarDadosEnvioBoleto(item);

                servicoBoletoDigital.ConfigurarDadosAutenticacao(item.CodigoEmpresa, item.PadraoCobranca);

                resultadoRegistro = servicoBoletoDigital.Registrar();

                resultados.Add(resultadoRegistro);
            }

            return resultados;
        }

        /// <summary>
        /// Sends the whole sequence as one asynchronous batch through a single bank service and
        /// returns a list holding the one batch result.
        /// </summary>
        public IEnumerable<IResultadoBoletoDigital> RegistrarCobrancaAssincrono(IEnumerable<IBoletoGenericoDto> dtoCobrancas)
        {
            List<IResultadoBoletoDigital> resultados = new List<IResultadoBoletoDigital>();

            // Bank, company and billing standard all come from the first DTO, so every item goes
            // through that bank's service; an empty sequence makes First throw
            // InvalidOperationException.
            var servicoBoletoDigital = FactoryServiceBoletoDigital.CriarServicoBoletoDigital(dtoCobrancas.First().codigo_banco);

            // The batch object is built from all DTOs before authentication and is the value later
            // handed to RegistrarAssincrono.
            var cobrancaLoteAssincrono = servicoBoletoDigital.ConfigurarDadosEnvioBoletoLote(dtoCobrancas);

            servicoBoletoDigital.ConfigurarDadosAutenticacao(dtoCobrancas.First().CodigoEmpresa, dtoCobrancas.First().PadraoCobranca);

            IResultadoBoletoDigital resultadoRegistro = servicoBoletoDigital.RegistrarAssincrono(cobrancaLoteAssincrono);

            resultados.Add(resultadoRegistro);

            return resultados;
        }

        /// <summary>
        /// Calls the bank service's BaixarBoleto for one boleto id and wraps its result in a
        /// one-item list; id_guid stays null when omitted.
        /// </summary>
        public IEnumerable<IResultadoBoletoDigital> BaixarBoleto(int boleto_id, int CodigoEmpresa, int banco, int PadraoCobranca, string id_guid = null)
        {
            List<IResultadoBoletoDigital> resultados = new List<IResultadoBoletoDigital>();
            IResultadoBoletoDigital resultadoBoleto = new ResultadoBoletoDigital();
            var servicoBoletoDigital = FactoryServiceBoletoDigital.CriarServicoBoletoDigital(banco);

            servicoBoletoDigital.ConfigurarDadosAutenticacao(CodigoEmpresa, PadraoCobranca);

            // The bank code goes to the service as an argument as well as having chosen it.
            resultadoBoleto = servicoBoletoDigital.BaixarBoleto(boleto_id, banco, id_guid);
            resultados.Add(resultadoBoleto);

            return resultados;

        }

        /// <summary>
        /// agencia, conta_corrente, carteira and nosso_numero default to null and are forwarded as
        /// given together with boleto_id and baixa_id.
        /// </summary>
        public IEnumerable<IResultadoBoletoDigital> ConsultarBaixa(int boleto_id, int baixa_id, int codigoEmpresa, int banco, int codigoPadraoCobranca, string agencia = null,string conta_corrente= null, string carteira= null, string nosso_numero = null)
        {
            List<IResultadoBoletoDigital> resultados = new List<IResultadoBoletoDigital>();
            IResultadoBoletoDigital resultadoBoleto = new ResultadoBoletoDigital();
            var servicoBoletoDigital = FactoryServiceBoletoDigital.CriarServicoBoletoDigital(banco);

            servicoBoletoDigital.ConfigurarDadosAutenticacao(codigoEmpresa, codigoPadraoCobranca);

            resultadoBoleto = servicoBoletoDigital.ConsultarBaixa(boleto_id, baixa_id, agencia, conta_corrente, carteira, nosso_numero);
            resultados.Add(resultadoBoleto);

            return resultados;
        }


        /// <summary>
        /// bankSlipId defaults to null and the interest, fine and discount amounts default to 0;
        /// all are forwarded with the new date and corrected value.
        /// </summary>
        public IEnumerable<IResultadoBoletoDigital> AlterarDataVencimentoBoleto(
            int boleto_id, 
            int banco, 
            string conta_corrente, 
            string carteira, 
            string nosso_numero, 
            string nova_data, 
            double valor_corrigido, 
            int empresa, 
            int cod_padrao_cobranca,
            string bankSlipId = null,
            decimal valorJuros = 0,
            decimal valorMulta = 0,
            decimal valorDesconto = 0)
        {
            List<IResultadoBoletoDigital> resultados = new List<IResultadoBoletoDigital>();
            IResultadoBoletoDigital resultadoBoleto = new ResultadoBoletoDigital();

            var servicoBoletoDigital = FactoryServiceBoletoDigital.CriarServicoBoletoDigital(banco);

            servicoBoletoDigital.ConfigurarDadosAutenticacao(empresa, cod_padrao_cobranca);           

            resultadoBoleto = servicoBoletoDigital.AlterarDataVencimentoBoleto(
                boleto_id, 
                banco, 
                conta_corrente, 
                carteira, 
                nosso_numero, 
                nova_data, 
                valor_corrigido,
                bankSlipId,
                valorJuros,
                valorMulta,
                valorDesconto);
                
            resultados.Add(resultadoBoleto);
            return resultados;
        }

        /// <summary>
        /// Builds and authenticates the service like the other methods, then asks it to change the
        /// boleto's value and wraps the single result in a list.
        /// </summary>
        public IEnumerable<IResultadoBoletoDigital> AlterarValorBoleto(int boleto_id, int banco, string conta_corrente, string carteira, string nosso_numero, string nova_data, double valor_corrigido, int empresa, int cod_padrao_cobranca)
        {
            List<IResultadoBoletoDigital> resultados = new List<IResultadoBoletoDigital>();
            IResultadoBoletoDigital resultadoBoleto = new ResultadoBoletoDigital();

            var servicoBoletoDigital = FactoryServiceBoletoDigital.CriarServicoBoletoDigital(banco);

            servicoBoletoDigital.ConfigurarDadosAutenticacao(empresa, cod_padrao_cobranca);

            resultadoBoleto = servicoBoletoDigital.AlterarValorBoleto(boleto_id, valor_corrigido);
            resultados.Add(resultadoBoleto);
            return resultados;
        }

        /// <summary>
        /// Always uses bank code 444 whatever the caller passes; the optional juros, multa,
        /// abatimento and desconto amounts default to 0 and go with the paid amount and payment
        /// date.
        /// </summary>
        public IResultadoBoletoDigital NotificarPagamento(
            int empresa, 
            int cod_padrao_cobranca, 
            string hashId, 
            DateTime dataPagamento, 
            decimal valor,
            decimal valorJuros = 0,
            decimal valorMulta = 0,
            decimal valorAbatimento = 0,
            decimal valorDesconto = 0)
        {
            var servicoBoletoDigital = FactoryServiceBoletoDigital.CriarServicoBoletoDigital(444);
            servicoBoletoDigital.ConfigurarDadosAutenticacao(empresa, cod_padrao_cobranca);
            return servicoBoletoDigital.NotificarPagamento(hashId, dataPagamento, valor, valorJuros, valorMulta, valorAbatimento, valorDesconto);
        }

        /// <summary>
        /// Obtains a service for the fixed code 444 and asks it to clear its authentication list,
        /// without configuring authentication first.
        /// </summary>
        public void LimparListaAutenticacao()
        {
            var servicoBoletoDigital = FactoryServiceBoletoDigital.CriarServicoBoletoDigital(444);
            servicoBoletoDigital.LimparListaAutenticacao();
        }

        /// <summary>
        /// Gera um novo workspace para operações massivas do Banco Santander.
        /// </summary>
        /// <param name="empresa">Código da empresa no UAU.</param>
        /// <param name="codPadraoCobranca">Código do padrão de cobrança.</param>
        /// <param name="convenio">Número do convênio.</param>
        /// <param name="conta">Número da conta corrente.</param>
        /// <param name="agencia">Número da agência.</param>
        /// <returns>Resultado da operação com o ID do workspace gerado.</returns>
        public IResultadoBoletoDigital GerarWorkspace(int empresa, int codPadraoCobranca, string convenio, string conta, string agencia)
        {
            var servicoBoletoDigital = FactoryServiceBoletoDigital.CriarServicoBoletoDigital(33); // 33 = Santander
            servicoBoletoDigital.ConfigurarDadosAutenticacao(empresa, codPadraoCobranca);
            // empresa and codPadraoCobranca are used twice: for authentication and again as
            // arguments of the workspace call.
            return servicoBoletoDigital.GerarWorkspace(empresa, codPadraoCobranca, convenio, conta, agencia);
        }

        /// <summary>
        /// Encerra um workspace.
        /// </summary>
        /// <param name="empresa">Código da empresa no UAU.</param>
        /// <param name="codPadraoCobranca">Código do padrão de cobrança.</param>
        /// <param name="convenio">Número do convênio.</param>
        /// <param name="conta">Número da conta corrente.</param>
        /// <param name="agencia">Número da agência.</param>
        /// <returns>Resultado da operação.</returns>
        public IResultadoBoletoDigital ExcluirWorkspace(int empresa, int codPadraoCobranca, string convenio, string conta, string agencia)
        {
            var servicoBoletoDigital = FactoryServiceBoletoDigital.CriarServicoBoletoDigital(33); // 33 = Santander
            servicoBoletoDigital.ConfigurarDadosAutenticacao(empresa, codPadraoCobranca);
            // Mirrors GerarWorkspace, sending the same identifiers to ExcluirWorkspace.
            return servicoBoletoDigital.ExcluirWorkspace(empresa, codPadraoCobranca, convenio, conta, agencia);
        }
    }
}
