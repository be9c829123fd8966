/*
 * Helpers and pre-generation checks for turning HCM financial pendencies into UAU payment
 * processes. It holds display labels for supplier types and payment-date types, a step that writes
 * the accumulated warning logs to the database, a tax-type mapping, and a formatter that cleans
 * log text for a popup. Three check methods inspect the selected input item. When a check fails,
 * each one logs a message through GerarLogErroProcesso, sets AbortGeracaoProcAgrupadoCif and
 * returns true. Callers must therefore read true as "invalid". They must also expect the abort
 * flag to stay set, because nothing here clears it.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Text;
using Talledex.UAU.IntegracaoHCMConfig;
using Microsoft.CSharp.RuntimeBinder;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;

namespace Talledex.UAU.TeldeLin.HCM
{
    public partial class UtilFinancHcmParaDadosProcIntegracao : IUtilFinancHcmParaDadosProcIntegracao
    {
        #region Auxiliar

        /// <summary>
        /// Display label for each supplier type, keyed by the enum value; each label starts with
        /// the code it represents.
        /// </summary>
        public static readonly Dictionary<EnumTipoFornecedor, string> TiposFornecedores = new Dictionary<EnumTipoFornecedor, string>
        {
            {EnumTipoFornecedor.EMPREGADO_TERCEIRO_DEPENDENTE, "0 - Empregados/Terceiros/Dependentes"},
            {EnumTipoFornecedor.FORNECEDOR_PREFIXADO, "1 - Fornecedor pré-fixado"},
            {EnumTipoFornecedor.FORNECEDOR_HCM, "2 - Fornecedor HCM"}
        };

        /// <summary>
        /// Labels for the payment-date type codes 0 to 5. ItemGeradoInvalido indexes this with
        /// MesPlanejado_ivh cast to int, so any code outside 0 to 5 raises KeyNotFoundException
        /// there.
        /// </summary>
        internal static Dictionary<int, string> GetDictionaryTipoDataPagamento { get; } =
            new Dictionary<int, string>
            {
                {0, "0 - Data de vencimento"},
                {1, "1 - Data de início do período aquisitivo das férias"},
                {2, "2 - Data de início das férias"},
                {3, "3 - Data de demissão"},
                {4, "4 - Data de entrada"},
                {5, "5 - Data de emissão"},
            };

        /// <summary>
        /// Writes the pending warning logs and then empties both log collections, each in its own
        /// unit of work. An entry in LogsExecManual goes to RegistreLogAtencao when its key matches
        /// no NumPfh_pfhr in pendRat, and to RegistreLogAtencaoComRateio when it matches at least
        /// one. Every entry therefore lands in exactly one of the two calls. pendRat is enumerated
        /// again for each log entry in both filters.
        /// </summary>
        private void RegistraErros(IEnumerable<IPendenciaFinanceiraHCMRateio> pendRat)
        {
            // Skipping an empty collection avoids opening a connection and transaction that would
            // have nothing to write.
            if (LogsExecManual.Any())
            {
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var servPfh = uow.NewService<IPendenciaFinanceiraHCMService>();
                    uow.Begin();
                    servPfh.RegistreLogAtencao(
                        LogsExecManual
                            .Where(x => !pendRat.Any(y => y.NumPfh_pfhr == x.Key))
                            .ToDictionary(x => x.Key, x => x.Value)
                        );
                    servPfh.RegistreLogAtencaoComRateio(
                        LogsExecManual
                            .Where(x => pendRat.Any(y => y.NumPfh_pfhr == x.Key))
                            .ToDictionary(x => x.Key, x => x.Value)
                        );
                    // Both manual-log groups are committed together, so either both are stored or
                    // neither is.
                    uow.Commit();
                }
                // The clear runs only after the using block completes, so if Begin, a service call
                // or Commit throws, the logs stay in memory for a later attempt.
                LogsExecManual.Clear();
            }
            if (LogsExecRateio.Any())
            {
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var servPfh = uow.NewService<IPendenciaFinanceiraHCMService>();
                    uow.Begin();
                    // Unlike the manual logs, rateio logs are passed whole without any filtering.
                    servPfh.RegistreLogAtencaoRateio(LogsExecRateio);
                    uow.Commit();
                }
                LogsExecRateio.Clear();
            }
        }

        /// <summary>
        /// Mapeia o tipo de imposto da pendência, do enumerador da integração
        /// Condição: Tipo fornecedor = HCM
        /// </summary>
        /// <param name="tipoImposto"></param>
        /// <returns></returns>
        private static int? MapearTipoImposto(int? tipoImposto)
        {
            // A null input is not mapped: it falls past the switch and throws, just like any value
            // other than 0, 1 or 2.
            if (tipoImposto != null)
                switch (tipoImposto)
                {
                    // Examples: integration code 0 becomes 0, 1 becomes 5 and 2 becomes 14; for
                    // instance, an input of 3 throws ArgumentOutOfRangeException.
                    case 0: return 0; //Desoneração
                    case 1: return 5; //Dispensado
                    case 2: return 14; //INSS
                }
            throw new ArgumentOutOfRangeException(nameof(tipoImposto), "Erro");
        }

        /// <summary>
        /// Formata a mensagem de log removendo prefixos de timestamp e "[ATENCAO]"
        /// </summary>
        /// <param name="logCompleto">Log completo do LogUtil</param>
        /// <returns>Mensagem formatada para exibição no popup</returns>
        private string FormatarMensagemLog(string logCompleto)
        {
            // Null and empty input return an empty string rather than the fallback message at the
            // end.
            if (string.IsNullOrEmpty(logCompleto))
                return string.Empty;

            // Splitting on both CR and LF and dropping empty entries makes CRLF, LF and blank
            // lines all yield only non-empty lines.
            var linhas = logCompleto.Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries);
            var mensagemFormatada = new System.Text.StringBuilder();

            foreach (var linha in linhas)
            {
                // Trimming here removes leading tabs and spaces, so the later tab/indent
                // check looks at the original line to see its indentation.
                var linhaLimpa = linha.Trim();
                
                // Remove o prefixo de timestamp (formato: "yyyy-MM-dd HH:mm:ss , ")
                if (linhaLimpa.Length > 20)
                {
                    // Tenta identificar se começa com timestamp
                    if (DateTime.TryParse(linhaLimpa.Substring(0, 19), out _))
                    {
                        // Procura o separador " , " que vem após o timestamp
                        int indexSeparador = linhaLimpa.IndexOf(" , ", 19);
                        // The search starts at index 19, so a separator found is always past the
                        // timestamp; the check only guards against -1 when no " , " follows.
                        if (indexSeparador > 0)
                        {
                            // Skips the three characters of " , " and whatever spacing follows
                            // them, keeping only the message text.
                            linhaLimpa = linhaLimpa.Substring(indexSeparador + 3).Trim();
                        }
                    }
                }

                // Remove "[ATENCAO]" 
                if (linhaLimpa.StartsWith("[ATENCAO]"))
                {
                    // Nine is the length of "[ATENCAO]"; the tag is removed only when it leads the
                    // line after timestamp removal.
                    linhaLimpa = linhaLimpa.Substring(9).Trim();
                }

                // Adiciona apenas se não estiver vazio
                if (!string.IsNullOrEmpty(linhaLimpa))
                {
                    // Mantém espaçamento interno para linhas com tabulação
                    if (linha.StartsWith("\t") || linha.StartsWith("    "))
                    {
                        // Indented source lines become bullets. For example, the original line
                        // "\tCIF:\t\t 12" ends up as "  • CIF:\t\t 12", because trimming leaves
                        // only the inner tabs.
                        linhaLimpa = "  • " + linhaLimpa.TrimStart();
                    }
                    
                    mensagemFormatada.AppendLine(linhaLimpa);
                }
            }

            // The final Trim drops the newline left by the last AppendLine.
            var resultado = mensagemFormatada.ToString().Trim();
            // If every line was reduced to nothing, for example when the log held only timestamps
            // and tags, a generic message is shown instead of an empty popup.
            return resultado.Length > 0 ? resultado : "Não foi possível determinar o erro específico.";
        }
        #endregion

        /// <summary>
        /// Validações com entrega de parâmetros via instancia, caso a validação "A" não seja válida para fazer a geração do processo do agrupado CIF o mesmo será "abortado"
        ///
        ///     *A: este tipo de validação tem a função de retificar o tipo de controle do insumo entre os processos e insumo gerais, para que sejá viável a posterior geração no UAU, 
        ///     podendo alterar o insumo selecionado na instancia e também para que a geração no UAU do processo seja viável, pois a mesma levará em conta os insumos gerados pelo CIF
        /// </summary>
        private bool InsumoNaoConfirmado(IInsumosGeral insGeral, bool isRateio, AgrupadorPendFinanceiraHcm dadosPendencia, int numPfhOrNumPfhr)
        {
            // Rejects an input item whose general record is not confirmed; the CIF shown comes
            // from the rateio when isRateio is set, otherwise from the pendency.
            if (!insGeral.Conf_ins)
            {
                GerarLogErroProcesso(numPfhOrNumPfhr, isRateio,
                    "Não foi possível gerar processo no UAU pois o insumo do item selecionado para o processo de pagamento não encontra-se confirmado" + Environment.NewLine + Environment.NewLine +
                    "\tCIF:\t\t\t\t\t {0}" + Environment.NewLine +
                    "\tInsumo selecionado:\t\t\t {1}"
                    , isRateio ? dadosPendencia.GetRateio().CodCif_pfhr : dadosPendencia.Pendencia.CodCif_pfh, dadosPendencia.Processo.CodIns_iph);

                // Setting the shared flag marks the whole grouped CIF generation to be stopped,
                // not just this item.
                AbortGeracaoProcAgrupadoCif = true;
                return true;
            }
            return false;
        }

        private bool PrecoZero(int numPfhOrNumPfhr, bool isRateio, AgrupadorPendFinanceiraHcm dadosPendencia, IInsumosGeral insGeral, ItemProcSimplificado itemProc)
        {
            // The zero price only blocks quantity-controlled items; items with any other control
            // type pass even with a zero price.
            if (itemProc.G1G2 == EnumTipoControle.G1_QUANTIDADE && insGeral.Preco_ins == 0)
            {
                GerarLogErroProcesso(numPfhOrNumPfhr, isRateio,
                    "Não foi possível gerar processo no UAU pois o insumo do item selecionado para o processo de pagamento possui controle por quantidade e seu preço é R$ 0,00 (Caso insumo não possua preço na obra, é considerado preço do insumo geral)" + Environment.NewLine + Environment.NewLine +
                    "\tCIF:\t\t\t\t\t {0}" + Environment.NewLine +
                    "\tInsumo selecionado:\t\t\t {1}"
                    , isRateio ? dadosPendencia.GetRateio().CodCif_pfhr : dadosPendencia.Pendencia.CodCif_pfh,
                    dadosPendencia.Processo.CodIns_iph);

                AbortGeracaoProcAgrupadoCif = true;
                return true;
            }
            return false;
        }

        /// <summary>
        /// Runs four independent checks and collects every failure before logging, so the user sees
        /// all problems for the item at once instead of one per attempt. Returns true and sets the
        /// abort flag only if at least one check failed.
        /// </summary>
        private bool ItemGeradoInvalido(int numPfhOrNumPfhr, bool isRateio, AgrupadorPendFinanceiraHcm dadosPendencia, IInsumosGeral insGeral, ItemProcSimplificado itemProc, string unidade, double preco, double precoConvertido)
        {
            var anomalias = new List<string>();
            // CIF and cost centre come from the rateio or the pendency, depending on isRateio;
            // they are read up front so every message shows the same context.
            var cif = isRateio ? dadosPendencia.GetRateio().CodCif_pfhr : dadosPendencia.Pendencia.CodCif_pfh;
            var ccu = isRateio ? dadosPendencia.GetRateio().CodCcu_pfhr : dadosPendencia.Pendencia.CodCcu_pfh;
            var empresaDestino = dadosPendencia.DeparaEmpresaFilial.Empresa_iefh;
            // These lookups run before any check, so a missing PlanejamentoObraVigente entry for
            // numPfhOrNumPfhr, or an unknown date-type code, throws even when the item has no
            // anomaly.
            var tipoData = GetDictionaryTipoDataPagamento[(int)dadosPendencia.PlanejamentoObraVigente[numPfhOrNumPfhr].MesPlanejado_ivh];
            var dataPendencia = dadosPendencia.ObtenhaDataPLReferencia(numPfhOrNumPfhr).ToString("dd/MM/yyyy");
            var insPl = dadosPendencia.PlanejamentoObraVigente[numPfhOrNumPfhr].CodInsPL_ivh;
            var insPag = insGeral.Cod_ins;

            // A unit mismatch only matters under quantity control, where quantities must be
            // compared in the same unit.
            if (itemProc.G1G2 == EnumTipoControle.G1_QUANTIDADE && itemProc.Unidade != unidade)
            {
                anomalias.Add(
                    "Não foi possível gerar processo no UAU pois o controle do insumo planejado (obtido pela parametrização \"Planejamento de Obra\" da integração HCM) é Quantidade e o insumo selecionado na parametrização de Processo de Pagamento possui unidade diferente." + Environment.NewLine + Environment.NewLine + 
                    "\tCIF:\t\t\t " + cif + Environment.NewLine +
                    "\tEmpresa destino:\t " + empresaDestino + Environment.NewLine +
                    "\tObra destino:\t\t " + ccu + Environment.NewLine +
                    "\tTipo de data:\t\t " + tipoData + Environment.NewLine +
                    "\tData da pendência:\t " + dataPendencia + Environment.NewLine +
                    Environment.NewLine +
                    "\tInsumo do Planejamento de Obra:\t " + insPl + Environment.NewLine +
                    "\tInsumo do Processo de pagamento:\t " + insPag
                    );
            }

            // Fails when any linked composition entry has a control type whose numeric value
            // differs from the item's G1G2 enum value; an empty list never fails.
            if (dadosPendencia.CompInsumoVinculado[numPfhOrNumPfhr].Any(x => x.TipoInsumo != (int) itemProc.G1G2))
            {
                anomalias.Add(
                    "Não foi possível gerar processo no UAU pois o controle do insumo planejado (obtido pela parametrização \"Planejamento de Obra\" da integração HCM) é diferente do insumo selecionado na parametrização de Processo de Pagamento." + Environment.NewLine + Environment.NewLine + 
                    "\tCIF:\t\t\t " + cif + Environment.NewLine +
                    "\tEmpresa destino:\t " + empresaDestino + Environment.NewLine +
                    "\tObra destino:\t\t " + ccu + Environment.NewLine +
                    "\tTipo de data:\t\t " + tipoData + Environment.NewLine +
                    "\tData da pendência:\t " + dataPendencia + Environment.NewLine +
                    Environment.NewLine +
                    "\tInsumo do Planejamento de Obra:\t " + insPl + Environment.NewLine +
                    "\tInsumo do Processo de pagamento:\t " + insPag
                    );
            }

            // Prices are compared through their general-format strings rather than as doubles, so
            // the result depends on the digits that format prints: two values that print the same
            // count as equal.
            if (preco.ToString("G") != precoConvertido.ToString("G"))
            {
                anomalias.Add(
                    "Não foi possível gerar processo no UAU pois o preço do insumo planejado (obtido pela parametrização \"Planejamento de Obra\" da integração HCM) é diferente do preço do insumo selecionado na parametrização de Processo de Pagamento." + Environment.NewLine + Environment.NewLine + 
                    "\tCIF:\t\t\t " + cif + Environment.NewLine +
                    "\tEmpresa destino:\t " + empresaDestino + Environment.NewLine +
                    "\tObra destino:\t\t " + ccu + Environment.NewLine +
                    "\tTipo de data:\t\t " + tipoData + Environment.NewLine +
                    "\tData da pendência:\t " + dataPendencia + Environment.NewLine +
                    Environment.NewLine +
                    "\tInsumo do Planejamento de Obra:\t " + insPl + Environment.NewLine +
                    "\tInsumo do Processo de pagamento:\t " + insPag
                    );
            }

            // Fails when any planned link is labour, unless the item itself is labour and every
            // link is labour. Example: links {labour, material} with a labour item fail, because
            // not all links are labour; links {material} never fail.
            if (itemProc.VinculosPL.Any(x => x.Tipo.Equals(TypeSafeTipoInsumo.MaoDeObra)) && !(itemProc.Tipo.Equals(TypeSafeTipoInsumo.MaoDeObra) && itemProc.VinculosPL.All(x => x.Tipo.Equals(TypeSafeTipoInsumo.MaoDeObra))))
            {
                anomalias.Add(
                    "Não foi possível gerar processo no UAU pois o tipo do insumo planejado (obtido pela parametrização \"Planejamento de Obra\" da integração HCM) é \"Mão de obra\" e o insumo selecionado na parametrização de Processo de pagamento possui tipo diferente." + Environment.NewLine + Environment.NewLine + 
                    "\tCIF:\t\t\t " + cif + Environment.NewLine +
                    "\tEmpresa destino:\t " + empresaDestino + Environment.NewLine +
                    "\tObra destino:\t\t " + ccu + Environment.NewLine +
                    "\tTipo de data:\t\t " + tipoData + Environment.NewLine +
                    "\tData da pendência:\t " + dataPendencia + Environment.NewLine +
                    Environment.NewLine +
                    "\tInsumo do Planejamento de Obra:\t " + itemProc.VinculosPL.First(x => x.Tipo.Equals(TypeSafeTipoInsumo.MaoDeObra)).Insumo + Environment.NewLine +
                    "\tTipo do insumo:\t\t\t " + TypeSafeTipoInsumo.MaoDeObra.Descricao + Environment.NewLine +
                    "\tInsumo do Processo de pagamento:\t " + itemProc.CodItem + Environment.NewLine +
                    "\tTipo do insumo:\t\t\t " + itemProc.Tipo.Descricao
                    );
            }

            // Each anomaly is logged as its own entry under the same pendency number.
            if (anomalias.Any())
            {
                foreach (var anomalia in anomalias)
                {
                    GerarLogErroProcesso(
                        numPfhOrNumPfhr, isRateio,
                        anomalia
                    );
                }

                AbortGeracaoProcAgrupadoCif = true;
                return true;
            }
            return false;
        }
    }
}
