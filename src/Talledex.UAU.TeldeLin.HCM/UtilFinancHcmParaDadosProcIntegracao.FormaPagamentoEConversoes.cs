using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.TeldeLin.HCM.Interfaces;

namespace Talledex.UAU.TeldeLin.HCM
{
    public partial class UtilFinancHcmParaDadosProcIntegracao : IUtilFinancHcmParaDadosProcIntegracao
    {
        /// <summary>
        /// Tells whether the cost centre of a payment pending item is a charge. It returns false
        /// when the item has no row or no cost centre. The cache is keyed by cost centre, not by
        /// item, so items sharing a cost centre reuse the first value stored.
        /// </summary>
        private bool ObterEhEncargoPorPendenciaComCache(int numPfhp, IDictionary<int, bool> cacheEncargoPorCif)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var svIntegracaoWebserviceHCM = uow.NewService<IIntegracaoWebserviceHCMService>();

                // COALESCE takes the pending item's cost centre first and falls back to the
                // apportionment's. Because of the INNER JOIN, a cost centre with no
                // payment-process setup yields no row, and the method returns false.
                string xQueryPfhp = $@"
                    SELECT TOP 1
                        COALESCE(pfh.CodCif_pfh, pfhr.CodCif_pfhr) AS CodCif,
                        iph.Encargo_iph AS Encargo
                    FROM PendenciaFinanceiraHCMPagamento pfhp
                    LEFT JOIN PendenciaFinanceiraHCM pfh
                           ON pfh.Num_pfh = pfhp.NumPfh_pfhp
                    LEFT JOIN PendenciaFinanceiraHCMRateio pfhr
                           ON pfhr.Num_pfhr = pfhp.NumPfhr_pfhp
                    INNER JOIN IntegracaoProcessoPagtoHCM iph
                            ON iph.CodCifHCM_iph = COALESCE(pfh.CodCif_pfh, pfhr.CodCif_pfhr)
                    WHERE pfhp.Num_pfhp = {numPfhp}";

                dynamic query_result = svIntegracaoWebserviceHCM.ExecuteSelectObj<object>(xQueryPfhp).FirstOrDefault();

                if (query_result == null || query_result.CodCif == null)
                    return false;

                // The cache key is the resolved cost centre, so the lookup can only happen after
                // the query has run.
                int key = Convert.ToInt32(query_result.CodCif);

                if (cacheEncargoPorCif.TryGetValue(key, out bool valor))
                    return valor;

                // Only an Encargo equal to 1 counts as a charge. Null, 0 or any other value gives
                // false.
                bool sEncargo = query_result.Encargo != null && Convert.ToInt32(query_result.Encargo) == 1;

                // Non-charge results are cached too, so a false is not re-derived for the same
                // cost centre.
                cacheEncargoPorCif[key] = sEncargo;

                return sEncargo;
            }
        }

        /// <summary>
        /// ATUALIZAR FORMAS DE PAGAMENTO DA PENDENCIAFINANCHCM CASO UPDATE NÃO ESTEJA PRONTO
        /// </summary>
        /// <param name="forma"></param>
        /// <param name="tipo"></param>
        /// <param name="num_pfhp"></param>
        /// <param name="emissao"></param>
        /// <param name="banco"></param>
        /// <param name="conta"></param>
        /// <param name="convenio"></param>
        /// <param name="tipoAtualizacao"></param>
        /// <returns></returns>
        private bool UpdateFormaPag(string forma,
                                    int tipo,
                                    int num_pfhp,
                                    string emissao,
                                    short banco,
                                    string conta,
                                    string convenio,
                                    byte tipoAtualizacao)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                try
                {
                    var svPendenciaFinanceiraHCMPagamentoService = uow.NewService<IPendenciaFinanceiraHCMPagamentoService>();

                    uow.Begin();
                    int resultadoComparacao = svPendenciaFinanceiraHCMPagamentoService.AlterarFormaPagamento(
                        forma,
                        tipo,
                        num_pfhp,
                        emissao,
                        banco,
                        conta,
                        convenio,
                        tipoAtualizacao);

                    // The change is committed only when at least one row was affected. With zero
                    // rows the unit of work is disposed without a commit and the method returns
                    // false.
                    if (resultadoComparacao > 0)
                    {
                        uow.Commit();
                    }
                    else
                    {
                        return false;
                    }

                    return true;
                }
                catch (Exception)
                {
                    // Any exception rolls back and returns false, so the caller sees a failure the
                    // same way as a zero-row update.
                    uow.Abort();
                    return false;
                }
            }
        }

        /// <summary>
        /// Validas se todas as informações de forma de pagamento, historico e indentificador da obra são iguais para a pendência. <br/>
        /// Caso todas informações sejam iguais, retorna falso, indicando que não há diferença entre itens. <br/>
        /// Caso alguma informação varie, retorna verdadeiro, indicando que há diferença entre itens.
        /// </summary>
        /// <param name="obra">Valor de identificação da obra</param>
        /// <param name="numproc">Número da pendencia sendo determinada</param>
        /// <param name="empresa">Valor de identificação da empresa</param>
        /// <returns></returns>
        public bool ValidarFormaTipoProcessoAgrupado(string obra, string numproc, string empresa)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var svPendenciaFinanceiraHCMPagamentoService = uow.NewService<IPendenciaFinanceiraHCMPagamentoService>();

                var obterQuantidadeSql = svPendenciaFinanceiraHCMPagamentoService.ValidarFormaTipoProcessoAgrupadoSql(obra, numproc, empresa);

                // A positive count gives false. Zero or a negative count gives true.
                if (obterQuantidadeSql > 0)
                {
                    return false;
                }

                return true;
            }
        }

        /// <summary>
        /// Converte string em int, 0 se for invalido
        /// </summary>
        /// <param name="valor"></param>
        /// <returns></returns>
        private int ConverterStringParaInt(string valor)
        {
            // Null, empty or non-numeric text gives 0, and so does a value outside the int range.
            // A 0 result cannot be told apart from the text "0".
            if (int.TryParse(valor, out int converted))
                return converted;

            return 0;
        }

        /// <summary>
        /// Converte string em short, 0 se for inválido
        /// </summary>
        /// <param name="valor"></param>
        /// <returns>Valor Convertido para short valido, ou zero</returns>
        private short ConverterStringParaShort(string valor)
        {
            // Values outside the short range, such as "40000", give 0 rather than failing.
            if (short.TryParse(valor, out short converted))
                return converted;

            return 0;
        }

        /// <summary>
        /// Metodo que limpa as variáveis utilizadas no serviço de integração nas execuções
        /// </summary>
        private void LimpaCacheExecucao()
        {
            // Collections are cleared in place and keep their instances, while the lists set to
            // null must be rebuilt before the next run uses them. ContinuarProcessoServico goes
            // back to true so a new run is not stopped by the previous one.
            AbortGeracaoProcAgrupadoCif = false;

            Usuario = null;

            CifAgruparList = null;

            CodCifManualList = null;

            codPendenciasFinanceiraComRateio = null;

            ContinuarProcessoServico = true;

            DicInsumoObra.Clear();

            DicInsumoPlanejado.Clear();

            DicTipoInsumo.Clear();

            idsPendenciaManual = null;

            InstanciaExecucaoManual = false;

            LogsExecManual.Clear();

            LogsExecRateio.Clear();

            ObraNaEmpresa.Clear();

            pendenciaFinanceiraHCMRateio.Clear();

            pendenciasFinanceiraHcm.Clear();

            tipoUnidade.Clear();
        }

    }
}
