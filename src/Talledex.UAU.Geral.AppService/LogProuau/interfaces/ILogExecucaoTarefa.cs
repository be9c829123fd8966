/*
 * Contract of five strings and three non-nullable DateTimes (DataInicio, DataFim, DataHoraLog), so
 * each date must hold a value.
 */
using System;

namespace Talledex.UAU.Geral.AppService.LogProuau.interfaces
{
    public interface ILogExecucaoTarefa
    {
        string Acao { get; set; }
        string Chave { get; set; }
        string ArquivoDetalhe { get; set; }
        DateTime DataFim { get; set; }
        DateTime DataHoraLog { get; set; }
        DateTime DataInicio { get; set; }
        string Nome { get; set; }
        string Status { get; set; }
    }
}
