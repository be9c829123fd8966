/*
 * Reads task execution logs and hands them to callers as their own model type. LeitorLog fills a
 * list of the internal LogProUAU class, and each entry's CreateLogProUAU copies its eight
 * properties into a new instance of the requested type. The detail text for one log is fetched
 * separately by its key.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Geral.AppService.LogProuau.interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using UAU.VendasProxy;

namespace Talledex.UAU.Geral.AppService.LogProuau
{
    class LogProUAU : global::UAU.VendasProxy.ILogExecucaoTarefa
    {
        public T CreateLogProUAU<T>() where T : class, interfaces.ILogExecucaoTarefa
        {
            var result = Activator.CreateInstance<T>();

            result.Acao = Acao;
            result.ArquivoDetalhe = ArquivoDetalhe;
            result.Chave = Chave;
            result.DataFim = DataFim;
            result.DataHoraLog = DataHoraLog;
            result.DataInicio = DataInicio;
            result.Nome = Nome;
            result.Status = Status;

            return result;
        }
        public string Acao { get; set; }
        public string Chave { get; set; }
        public string ArquivoDetalhe { get; set; }
        public DateTime DataFim { get; set; }
        public DateTime DataHoraLog { get; set; }
        public DateTime DataInicio { get; set; }
        public string Nome { get; set; }
        public string Status { get; set; }
    }

    public class LogProUAUServices : ServicesBase
    {
        public List<T> CarregarLogsProUAU<T>() where T : class, interfaces.ILogExecucaoTarefa
        {

            // ToList forces the copy at once, so the returned list holds newly created T objects
            // rather than the reader's own entries.
            return new LeitorLog().CarregarListaLogs<LogProUAU>().Select(x => x.CreateLogProUAU<T>()).ToList();
        }

        public string CarregarLogDetalhes(string chave)
        {
            return new LeitorLog().CarregarLogDetalhes(chave);
        }
    }
}
