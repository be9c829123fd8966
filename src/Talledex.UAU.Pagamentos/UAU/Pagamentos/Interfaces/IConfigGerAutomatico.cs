/*
 * Contract for the internal ConfigGerAutomatico class. It covers three lookups that fill form
 * choices, plus create, read, update and delete for a header configuration and for its
 * company/obra rows.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace UAU.Pagamentos.Interfaces
{
    public interface IConfigGerAutomatico
    {
        List<ICAP> ConsultarCap();
        List<IEmpresaObraPopUpDto> BuscarEmpresaObra();
        List<IHistoricoPadrao> BuscaHistPadrao();
        /// <summary>
        /// Returns the number that identifies the new header; the obras call takes it as numCgrap.
        /// </summary>
        int GravarConfigGeracaoReajusteAutomaticoProc(string descricao, string cap, string histPadrao, DateTime dataCad, string usrCad, int periodoCorrecao);
        void GravarConfigGeracaoReajusteAutomaticoProcObras(int numCgrap, short empresa, string obra, DateTime dataCad, string usrCad);
        IConfigGeracaoReajusteAutomaticoProc BuscarConfigGeracaoReajusteAutomaticoProc();
        List<IEmpresaObraPopUpDto> BuscarConfigGeracaoReajusteAutomaticoProcObras();
        /// <summary>
        /// Takes no dataCad or usrCad, unlike the create call.
        /// </summary>
        void AtualizarConfigGeracaoReajusteAutomaticoProc(int Num_cgrap, string descricao, string cap, string histPadrao, int periodoCorrecao);
        void ExcluirConfigGeracaoReajusteAutomaticoProc(int Num_cgrap);
        void ExcluirConfigGeracaoReajusteAutomaticoProcObras(int NumCgrap_cgrapo);
    }
}
