/*
 * Wraps three proxies behind one service. One proxy serves receivables titles, paths and company
 * or general settings, one serves confirmed sale proposals, and one reads and writes configuration
 * values by key. Most methods forward a single proxy call and return its result. The two query
 * methods turn a returned table into a List<T> through the base class's ConvertToList. Each catch
 * only rethrows with throw;, so callers get the proxy's exception with its original stack trace.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.ContasReceber
{
    using Talledex.UAU.Cobranca.Services.Interfaces.ContasReceber;
    using Talledex.UAU.Comp;
    using Talledex.UAU.Vendas;
    using Proxy;
    using System;
    using System.Collections.Generic;
    using System.Data;

    public class ContasReceberService : Talledex.UAU.AppService.Core.AppInicialize.ServicesBase
    {
        /// <summary>
        /// Each proxy is created when the service instance is constructed and is kept for the
        /// instance's lifetime.
        /// </summary>
        private Talledex.UAU.ContratosVendas.Proxy.IAgruparProxy agruparProxy = new AgruparProxy();

        private Talledex.UAU.Cobranca.Services.Interfaces.ContasReceber.IContasReceberProxy contasReceberProxy = new ContasReceberProxy();
        private Talledex.UAU.ContratosVendas.Proxy.IContasReceberVendasProxy contratosVendasProxy = new ContasReceberVendasProxy();

        public List<T> ConsultaUnidadeTitular<T>() 
        {
            try
            {
                // Only the first table of the data set built from the proxy's result is converted;
                // any further tables are ignored.
                DataTable titulares = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(this.contasReceberProxy.ConsultarListaTitularesProposta()).Tables[0];
                return base.ConvertToList<T>(titulares);
                    
            }
            catch (Exception)
            {
                throw;
            }
        }

        public List<T> ConsultaParcelasPropostasConfirmadas<T>(string strEmpresaObra, string customFiltro, bool correcao, DateTime dataCalculo, DateTime dataCorrecao, bool valorPresente)
        {
            try
            {
                // This column list is handed to the proxy as the select clause, together with the
                // filters and dates.
                string select = "PropostaVenda.Empresa_pven, PropostaVenda.Obra_pven, PropostaVenda.NumProp_pven, NumParc_Prc, NumParcGer_Prc, Tipo_Prc";
                var tabela = this.contratosVendasProxy.RetornarPropostaConfirmadasReajustadas(strEmpresaObra, customFiltro, select, dataCalculo, dataCorrecao, valorPresente, correcao);
                var lista = base.ConvertToList<T>(tabela);
                int contagem = 1;
                foreach (var item in lista)
                {
                    // Each element must implement ICobrancaPropostaModel or this cast throws
                    // InvalidCastException, because the method places no constraint on T.
                    var cobrancaProposta = ((Talledex.UAU.ContratosVendas.AppServices.ContasReceber.CobrancaProposta.Interfaces.ICobrancaPropostaModel)item);
                    // With valorPresente every row is calculated at dataCalculo; otherwise each
                    // row keeps its own DataPror_Prc.
                    cobrancaProposta.DataCalculoParcela = valorPresente ? dataCalculo : cobrancaProposta.DataPror_Prc;
                    // Bookmark numbers the rows from 1 in list order, so the third row gets 3.
                    cobrancaProposta.Bookmark = contagem++;
                    // The ordering is requested from the proxy once per row, so a 50-row result
                    // makes 50 more calls after the query.
                    cobrancaProposta.Ordenacao = this.contratosVendasProxy.RetornarOrdenacaoParcela(dataCalculo, cobrancaProposta.Data_Prc, cobrancaProposta.Tipo_Prc, false);

                }
                return lista;

            }
            catch (Exception)
            {
                throw;
            }
        }
        public string ConsultarCaminhoPadraoArqRemessa()
        {
            try
            {
                // A backslash is always appended, even when the returned path already ends with
                // one, so callers can add a file name directly.
                return this.contasReceberProxy.ConsultarCaminhoPadraoArqRemessa() + "\\";

            }
            catch (Exception)
            {
                throw;
            }
        }

        public string ValidarCaminhoArqRemessaBoletoAvulso()
        {
            try
            {
                return this.contasReceberProxy.ValidarCaminhoPadraoBoletoAvulso();

            }
            catch (Exception)
            {
                throw;
            }
        }

        public bool PermitirDescontoLivre(short empresa)
        {
            try
            {
                return this.contasReceberProxy.ConsultaConfigEmpresa(empresa);

            }
            catch (Exception)
            {
                throw;
            }
        }

        public bool AplicarValorTotalAlcada()
        {
            try
            {
                return this.contasReceberProxy.ConsultarConfigGerais();
            }
            catch (Exception)
            {
                throw;
            }
        }
        public string ConsultarConfiguracao(string configuracao)
        {
            try
            {
                return this.agruparProxy.ConsultarConfiguracao(configuracao);

            }
            catch (Exception)
            {
                throw;
            }
        }

        public void InserirConfiguracaoGerarBoletoAgrupadoAtualizadas(Dictionary<string, string> dicionario)
        {
            this.agruparProxy.InserirConfiguracaoGerarBoletoAgrupadoAtualizadas(dicionario);
        }

        public Dictionary<string, string> BuscarDicionarioConfiguracaoGerarBoletoAgrupadoAtualizadas()
        {
            return this.agruparProxy.BuscarDicionarioConfiguracaoGerarBoletoAgrupadoAtualizadas();
        }

        public void LimparConfiguracaoGerarBoletoAgrupadoAtualizadas()
        {
            this.agruparProxy.LimparConfiguracaoGerarBoletoAgrupadoAtualizadas();
        }
    }
 
   
}
