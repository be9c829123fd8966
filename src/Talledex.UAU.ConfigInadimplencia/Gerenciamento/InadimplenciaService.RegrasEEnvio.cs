/*
 * Filters overdue installments against a stored negativation rule configuration, gathers
 * installments still waiting to be sent, and hands the combined list to a proxy that sends it to
 * the integrators. AplicarRegrasExclusao loads a configuration by the filter's rule id and reads
 * its JSON into a rule list. It narrows the installments by EnviadoPara_spc and by each rule's
 * range, then removes duplicates by installment key. ExecutarEnvioNegativacaoIntegradoras reads
 * the action code from the first installment, appends the matching pending installments from
 * BuscarParcelasPendentesDeEnvio, and passes everything to the proxy.
 * BuscarParcelasPendentesDeEnvio marks pending installments with "E" or "I", which the sender maps
 * back to 0 or 1.
 */
using Talledex.UAU.ConfigInadimplencia.DTOs.Regras;
using Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces;
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;
using Talledex.UAU.ConfigInadimplencia.Proxy;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.ConfigInadimplencia.Gerenciamento
{
    public partial class InadimplenciaService : IInadimplenciaService
    {
        /// <summary>
        /// Método responsável realizar processo de filtro de lista de parcelas em atraso pelas regras de exclusão de negativação
        /// </summary>
        /// <param name="parcelasEmAtraso"></param>
        /// <returns></returns>
        public List<IParcelaEmAtrasoDTO> AplicarRegrasExclusao(List<IParcelaEmAtrasoDTO> parcelasEmAtraso, IFiltroNegativacaoDTO filtro, byte acao)
        {
            try
            {
                // The configuration and the rule are read inside this unit of work, which is
                // disposed before the final deduplication runs.
                using (var unitOfWorkBco = UauUnitOfWorkEx.SqlNewUnitOfWork(false))
                {
                    IRegrasInadimplenciaService serviceRegraInadimplencia = unitOfWorkBco.NewService<IRegrasInadimplenciaService>();

                    // The configuration is looked up by the rule id carried on the filter, so
                    // filtro and filtro.Regra must both be set.
                    IRegrasInadimplenciaConfig configuracao = serviceRegraInadimplencia.ConsultarRegraConfiguracaoInadimplencia(filtro.Regra.Id_rin);

                    // With no stored configuration the input comes back as is, without the null
                    // removal and deduplication done at the end.
                    if (configuracao == null) return parcelasEmAtraso;

                    // JSON_ric holds the rule set whose RegrasCadastro.Regra entries drive the
                    // loop below.
                    RegrasConfigOutputDTO regraConfigDTO = JsonConvert.DeserializeObject<RegrasConfigOutputDTO>(configuracao.JSON_ric);

                    // The rule is fetched by the id stored on the configuration, not directly by
                    // the filter's id.
                    IRegrasInadimplencia regra = serviceRegraInadimplencia.ConsultarRegraInadimplencia(configuracao.IdRin_ric);

                    // NumInt_rin chooses which installments remain by EnviadoPara_spc: 0 keeps
                    // those with value 2, 1 keeps those with value 0, and any other value leaves
                    // the list unfiltered.
                    if (regra.NumInt_rin == 0)
                    {
                        //A nivel tela foi pedido para retirar a opção de negativar titularidade de cliente filho
                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.EnviadoPara_spc == 2).ToList();
                    }
                    else if (regra.NumInt_rin == 1)
                    {
                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.EnviadoPara_spc == 0).ToList();
                    }

                    //Caso tenha filtrado por integradora específica, precisar retornar como lista vazia, pois os clientes não querem que seja enviado como Boa Vista em Ambas, porque acabava retornando todas as parcelas
                    if (parcelasEmAtraso.Count == 0) return new List<IParcelaEmAtrasoDTO>();

                    // Rules run in stored order and each narrows the list left by the previous
                    // one, so an installment must pass every range rule to remain.
                    foreach (RegraDTO regrasDTO in regraConfigDTO.RegrasCadastro.Regra)
                    {
                        // The bounds reset to 0 for each rule, and a bound that is empty or fails
                        // to parse also stays 0, since TryParse writes 0 on failure.
                        double valorInicial = 0;
                        double valorFinal = 0;
                        byte tipoFiltro = 0;

                        // The rule type is the number before the first hyphen of the description:
                        // one starting with "3 -" gives 3, because byte.TryParse accepts the
                        // trailing space, while a description without a leading number leaves 0,
                        // which matches no branch.
                        byte.TryParse(regrasDTO.Descricao_Regra.Trim().Split('-')[0], out tipoFiltro);

                        //Filtros de vencimento mandados a nivel tela e não gravados na configuração de aplicar regras
                        if (acao == 0)
                        {
                            // Type 1 keeps only installments with ReceberRecebida equal to 1 and
                            // compares PorcRecebida (reference 1) or ValorPago (reference 2) with
                            // the bounds; any other reference leaves the list unchanged.
                            if (tipoFiltro == 1)
                            {
                                //Valor Recebido Customizado
                                if (regrasDTO.Codigo_Referencia == 1)
                                {
                                    // Only De set gives a lower bound, only Ate set gives an upper
                                    // bound, and every other case uses both; with both empty both
                                    // bounds are 0, so only a value of exactly 0 passes.
                                    if (!string.IsNullOrEmpty(regrasDTO.De) && string.IsNullOrEmpty(regrasDTO.Ate))
                                    {
                                        double.TryParse(regrasDTO.De, out valorInicial);
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.ReceberRecebida == 1 && p.PorcRecebida >= valorInicial).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regrasDTO.De) && !string.IsNullOrEmpty(regrasDTO.Ate))
                                    {
                                        double.TryParse(regrasDTO.Ate, out valorFinal);
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.ReceberRecebida == 1 && p.PorcRecebida <= valorFinal).ToList();
                                    }
                                    else
                                    {
                                        double.TryParse(regrasDTO.De, out valorInicial);
                                        double.TryParse(regrasDTO.Ate, out valorFinal);
                                        // Example: De "10" and Ate "50" keep PorcRecebida values
                                        // from 10 to 50, both ends included.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.ReceberRecebida == 1 && p.PorcRecebida >= valorInicial && p.PorcRecebida <= valorFinal).ToList();
                                    }
                                }
                                //Valor Pago
                                else if (regrasDTO.Codigo_Referencia == 2)
                                {
                                    // The same De/Ate handling as for reference 1, applied to
                                    // ValorPago.
                                    if (!string.IsNullOrEmpty(regrasDTO.De) && string.IsNullOrEmpty(regrasDTO.Ate))
                                    {
                                        double.TryParse(regrasDTO.De, out valorInicial);
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.ReceberRecebida == 1 && p.ValorPago >= valorInicial).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regrasDTO.De) && !string.IsNullOrEmpty(regrasDTO.Ate))
                                    {
                                        double.TryParse(regrasDTO.Ate, out valorFinal);
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.ReceberRecebida == 1 && p.ValorPago <= valorFinal).ToList();
                                    }
                                    else
                                    {
                                        double.TryParse(regrasDTO.De, out valorInicial);
                                        double.TryParse(regrasDTO.Ate, out valorFinal);
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.ReceberRecebida == 1 && p.ValorPago >= valorInicial && p.ValorPago <= valorFinal).ToList();
                                    }
                                }
                            }
                            else if (tipoFiltro == 3)
                            {
                                //Dias de atraso - Data Vencimento
                                if (regrasDTO.Codigo_Referencia == 1)
                                {
                                    // Days overdue are counted from the installment date to today
                                    // with times dropped: a date ten days ago gives 10, so De "10"
                                    // keeps it and De "11" drops it.
                                    if (!string.IsNullOrEmpty(regrasDTO.De) && string.IsNullOrEmpty(regrasDTO.Ate))
                                    {
                                        double.TryParse(regrasDTO.De, out valorInicial);
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays >= valorInicial).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regrasDTO.De) && !string.IsNullOrEmpty(regrasDTO.Ate))
                                    {
                                        double.TryParse(regrasDTO.Ate, out valorFinal);
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays <= valorFinal).ToList();
                                    }
                                    else
                                    {
                                        double.TryParse(regrasDTO.De, out valorInicial);
                                        double.TryParse(regrasDTO.Ate, out valorFinal);
                                        // A date later than today gives a negative count, so it
                                        // fails any lower bound of 0 or more.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays >= valorInicial && (DateTime.Now.Date - p.Data_Prc.Date).TotalDays <= valorFinal).ToList();
                                    }
                                }
                                //Dias de Atraso - Data Prorrogação
                                else if (regrasDTO.Codigo_Referencia == 2)
                                {
                                    // Reference 2 uses the same De/Ate cases as reference 1,
                                    // changing only the starting date.
                                    if (!string.IsNullOrEmpty(regrasDTO.De) && string.IsNullOrEmpty(regrasDTO.Ate))
                                    {
                                        double.TryParse(regrasDTO.De, out valorInicial);
                                        // Here the count starts from the extended due date, or
                                        // from the original one when there is none.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays >= valorInicial).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regrasDTO.De) && !string.IsNullOrEmpty(regrasDTO.Ate))
                                    {
                                        double.TryParse(regrasDTO.Ate, out valorFinal);
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays <= valorFinal).ToList();
                                    }
                                    else
                                    {
                                        double.TryParse(regrasDTO.De, out valorInicial);
                                        double.TryParse(regrasDTO.Ate, out valorFinal);
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays >= valorInicial && (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays <= valorFinal).ToList();
                                    }
                                }
                            }
                            else if (tipoFiltro == 5)
                            {
                                //Com Valor Recebido
                                if (regrasDTO.Codigo_Referencia == 1)
                                {
                                    // Type 5 with reference 1 keeps only installments whose
                                    // ReceberRecebida is 1; any other reference leaves the list
                                    // unchanged.
                                    parcelasEmAtraso = parcelasEmAtraso.Where(p => p.ReceberRecebida == 1).ToList();
                                }
                            }
                            else if (tipoFiltro == 6)
                            {
                                //Dias de Atraso - Data Inclusão
                                if (!string.IsNullOrEmpty(regrasDTO.De) && string.IsNullOrEmpty(regrasDTO.Ate))
                                {
                                    // Type 6 counts days from DataCad_spc; reading Value throws
                                    // InvalidOperationException for an installment without that
                                    // date, and the catch below rethrows it.
                                    double.TryParse(regrasDTO.De, out valorInicial);
                                    parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.DataCad_spc.Value.Date).TotalDays >= valorInicial).ToList();
                                }
                                else if (string.IsNullOrEmpty(regrasDTO.De) && !string.IsNullOrEmpty(regrasDTO.Ate))
                                {
                                    double.TryParse(regrasDTO.Ate, out valorFinal);
                                    parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.DataCad_spc.Value.Date).TotalDays <= valorFinal).ToList();
                                }
                                else
                                {
                                    double.TryParse(regrasDTO.De, out valorInicial);
                                    double.TryParse(regrasDTO.Ate, out valorFinal);
                                    parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.DataCad_spc.Value.Date).TotalDays >= valorInicial && (DateTime.Now.Date - p.DataCad_spc.Value.Date).TotalDays <= valorFinal).ToList();
                                }

                            }

                            // Range filters apply only when acao is 0; for any other action the
                            // loop only evaluates the check below.
                            continue;
                        }

                        // Tracing the parts, this condition holds only for acao 2 with a type 4
                        // rule whose Codigo_Referencia is not 1, since acao 1 fails the acao != 1
                        // test; when it holds, the whole result is an empty list.
                        if (((tipoFiltro == 2 && acao == 1) || (tipoFiltro == 4 && acao == 2))//Tipos de parcela
                                && acao != 1 && (regrasDTO.Codigo_Referencia != 1 || acao != 2))
                        {
                            return new List<IParcelaEmAtrasoDTO>();
                        }
                    }
                }

                // Nulls are dropped, then installments sharing all eight key fields from
                // Empresa_prc to Num_spc collapse into one, keeping the first in list order.
                return parcelasEmAtraso.Where(p => p != null).GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc, p.NumParc_Prc, p.NumParcGer_Prc, p.Tipo_Prc, p.Cliente_CVen, p.Num_spc }).Select(p => p.First()).ToList();
            }
            catch
            {
                // The rethrow keeps the original stack trace and adds no handling.
                throw;
            }
        }

        /// <summary>
        /// Método responsável por executar o processo de envio de negativação para as integradoras
        /// </summary>
        /// <returns></returns>
        public string ExecutarEnvioNegativacaoIntegradoras(string usuario, List<IParcelaEmAtrasoDTO> parcelas, int enviadoPara)
        {
            try
            {
                //Lista de parcelas já retrata se é uma exclusão ou uma inclusão na negativação
                if (parcelas.Count == 0) return string.Empty;
                // Only the first installment's Acao is read, so a list mixing codes is completed
                // with the pending set of that first code.
                string acao = parcelas.Select(p => p.Acao).FirstOrDefault();

                // A new proxy is created from the service factory on every call.
                var inadimplenciaProxy = FabricaServicos.CriarInstanciaObjeto<IInadimplenciaProxy>();
                // "I" fetches pending inclusions (1), any other code fetches pending exclusions
                // (0), and telaGestao false makes them arrive sorted. AddRange grows the caller's
                // own list, and nothing removes installments present in both sets.
                parcelas.AddRange(BuscarParcelasPendentesDeEnvio(string.Equals(acao, "I") ? (byte)1 : (byte)0, false));
                // The proxy's string result is returned unchanged; an empty input instead returns
                // an empty string without creating the proxy.
                return inadimplenciaProxy.ExecutarEnvioNegativacaoIntegradoras(usuario, parcelas, enviadoPara);

            }
            catch
            {
                throw;
            }

        }

        /// <summary>
        /// Método responsável por buscar as parcelas que aguardam envio para integradora
        /// </summary>
        /// <returns></returns>
        public List<IParcelaEmAtrasoDTO> BuscarParcelasPendentesDeEnvio(byte acao, bool telaGestao)
        {
            try
            {
                using (var unitOfWorkBco = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    // LimparENormalizarPool runs before the query on every call, even when nothing
                    // pending is found.
                    LimparENormalizarPool();

                    IRegrasInadimplenciaService serviceRegraInadimplencia = unitOfWorkBco.NewService<IRegrasInadimplenciaService>();

                    // The query takes the action code directly:
                    // ExecutarEnvioNegativacaoIntegradoras passes 1 for inclusions and 0 for
                    // exclusions.
                    List<IParcelaEmAtrasoDTO> parcelasExclusao = serviceRegraInadimplencia.ConsultarParcelasPendentesNoControle(acao).ToList();

                    // Finding no pending installments yields a new empty list, never null.
                    if (parcelasExclusao == null || parcelasExclusao.Count == 0) return new List<IParcelaEmAtrasoDTO>();

                    // Acao becomes "E" only for code 0, and any other code becomes "I", so the
                    // codes match the mapping ExecutarEnvioNegativacaoIntegradoras applies.
                    parcelasExclusao.ForEach(p => p.Acao = acao == 0 ? "E" : "I");

                    // The management screen receives the list in query order, while the send path
                    // receives it sorted.
                    if (telaGestao) return parcelasExclusao;

                    // Sorting uses six of the deduplication key fields, from Empresa_prc to
                    // Tipo_Prc, applied in that order.
                    return parcelasExclusao.OrderBy(x => x.Empresa_prc).ThenBy(x => x.Obra_Prc).ThenBy(x => x.NumVend_prc).ThenBy(x => x.NumParc_Prc).ThenBy(x => x.NumParcGer_Prc).ThenBy(x => x.Tipo_Prc).ToList();
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Método responsável por listar todas as regravas de inadimplência presentes na base de dados que estejam com tipo da regra, integradora e status iguais aos recebidos
        /// </summary>
        /// <param name="tipoRegra"></param>
        /// <param name="integradora"></param>
        /// <param name="status"></param>
        /// <returns></returns>
        public List<IRegrasInadimplencia> ConsultarRegrasInadimplencia(byte tipoRegra, sbyte integradora, byte status)
        {
            try
            {
                // A new management service is created through the factory on each call, and its
                // result is materialized with ToList before returning.
                IGerenciamentoRegrasService service = FabricaServicos.CriarInstanciaObjeto<IGerenciamentoRegrasService>();
                return service.ConsultarRegrasInadimplencia(tipoRegra, integradora, status).ToList();
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the rules from ConsultarRegrasRenegociacao for the given integrator, using a
        /// freshly created management service as ConsultarRegrasInadimplencia does.
        /// </summary>
        public List<IRegrasInadimplencia> ConsultarRegrasRenegociacao(sbyte integradora)
        {
            try
            {
                IGerenciamentoRegrasService service = FabricaServicos.CriarInstanciaObjeto<IGerenciamentoRegrasService>();
                return service.ConsultarRegrasRenegociacao(integradora).ToList();
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the rules from ConsultarRegrasDistrato for the given integrator and
        /// tipoDistrato, through the same factory-created service; the catch blocks in these query
        /// methods only rethrow.
        /// </summary>
        public List<IRegrasInadimplencia> ConsultarRegrasDistrato(sbyte integradora, byte tipoDistrato)
        {
            try
            {
                IGerenciamentoRegrasService service = FabricaServicos.CriarInstanciaObjeto<IGerenciamentoRegrasService>();
                return service.ConsultarRegrasDistrato(integradora, tipoDistrato).ToList();
            }
            catch
            {
                throw;
            }
        }
    }
}
