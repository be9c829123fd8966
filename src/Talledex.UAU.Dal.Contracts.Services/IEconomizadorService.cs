/*
 * Declares how to compute boleto savings from string dates, a company string and a bank id, and
 * how to create savings records and insert them, with insertion returning a long.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IEconomizadorService
    {
        IDadosEconomizador CreateNewDadosEconomizador();
        IResultadoCalcEconomizadorDto CalculaEconomiaBoleto(string dtInicio, string dtFim, string empresas, int idBanco);
        long InserirDadosEconomizador(IDadosEconomizador obj);
    }
}
