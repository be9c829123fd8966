/*
 * Declares a bank-slip savings calculation and a company data lookup. It also declares a send of
 * an IResumoEconomizadorBoletoModel summary, with CNPJ and company name, that reports its outcome
 * as a bool.
 */
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.Economizador
{
    public interface IResultadoCalcEconomizadorService
    {
        /// <summary>
        /// The dates and the companies list arrive as strings; idBanco selects a single bank.
        /// </summary>
        T CalculaEconomiaBoleto<T>(string dtInicio, string dtFim, string empresas, int idBanco) where T : class, IResultadoCalcEconomizador;

        List<string> ObterDadosEmpresa();

        bool EnviarDadosParaBTG(IResumoEconomizadorBoletoModel resumoEconomizador, string cnpj, string nomeEmpresa);
    }
}
