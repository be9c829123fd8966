/*
 * Declares storage for an automatic adjustment configuration and its company-obra list. Lookups
 * for caps, company-obras and standard histories supply the form. The configuration insert returns
 * an int, which the obra insert takes as numCgrap, and update and delete work by that number. The
 * parameterless Buscar members return the configuration and its obras.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IGerAutomaticoAcrescimo
    {
        IEnumerable<ICAP> ConsultarCap();
        IEnumerable<IEmpresaObraPopUpDto> BuscaEmpresaObra(string usuario);
        IEnumerable<IHistoricoPadrao> BuscaHistPadrao();
        int GravarConfigGeracaoReajusteAutomaticoProc(string descricao, string cap, string histPadrao, DateTime dataCad, string usrCad, int periodoCorrecao);
        void GravarConfigGeracaoReajusteAutomaticoProcObras(int numCgrap, short empresa, string obra, DateTime dataCad, string usrCad);
        IConfigGeracaoReajusteAutomaticoProc BuscarConfigGeracaoReajusteAutomaticoProc();
        IEnumerable<IEmpresaObraPopUpDto> BuscarConfigGeracaoReajusteAutomaticoProcObras();
        void AtualizarConfigGeracaoReajusteAutomaticoProc(int Num_cgrap, string descricao, string cap, string histPadrao, int periodoCorrecao);
        void ExcluirConfigGeracaoReajusteAutomaticoProcObras(int NumCgrap_cgrapo);
        void ExcluirConfigGeracaoReajusteAutomaticoProc(int Num_cgrap);
    }
}
