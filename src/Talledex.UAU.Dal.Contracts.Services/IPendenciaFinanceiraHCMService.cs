/*
 * Declares the data-access contract for HCM financial pending items: reading unprocessed items,
 * checking for existing records, listing confirmed and parent items with their rateio rows,
 * marking titles, logging warnings and deleting items. A second set serves grouping: it reads CIF
 * grouping settings, loads items and rateios for a group or a manual selection, and removes
 * groups, their items and their rateios by id. Bank capability checks and a service composition
 * lookup complete it.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IPendenciaFinanceiraHCMService
    {
        void Delete(string idProc, string numEmp);

        /// <summary>
        /// Every key part arrives as a string, including numEmp, unlike the short company numbers
        /// used below.
        /// </summary>
        int GetIdTabelaPendencia(string numTit, string numEmp, string dhipen, string tipTit, string codFor);

        IEnumerable<IPendenciaFinanceiraHCM> ObtenhaPendFinanceiraNaoProcessadas();

        IEnumerable<IPendenciaFinanceiraHCM> ObtenhaPendInListFinanceiraNaoProcessadas(IEnumerable<int> ids);

        IEnumerable<IIdentificadorPendenciaHcmDto> VerificaSeExisteRegistroEPendencia(short numEmp, int codFil, short codCif, Int16 tipCol, int numCad, int codCal, DateTime inicioFerias, DateTime dataDemissao);

        /// <summary>
        /// Filters by company, nullable person codes, a nullable calc code, a date range and an int
        /// tipoData; ObtemPendenciasPaiPendentes and ObtemRateiosPendentes take the same filter.
        /// </summary>
        IEnumerable<IPendenciaConfirmadaDto> ObterPendenciasConfirmadas(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData);

        /// <summary>
        /// Takes batches of tuples, each naming a title, its HCM company, due date, title type and
        /// a confirm flag.
        /// </summary>
        void SetStatusTitulo(IEnumerable<IEnumerable<(string Titulo, int EmpresaHCM, DateTime Vencimento, string TipTit, bool ConfirmaTitulo)>> itens);

        IEnumerable<IPendenciaFinanceiraHCM> ObtemPendenciasEmpHCMTitulo(string key);

        IEnumerable<IPendenciaFinanceiraHCM> ObtemPendenciasHCMTituloGeral();

	  /// <summary>
	  /// Returns dynamic rows, so member names on them are not checked at compile time.
	  /// </summary>
	  IEnumerable<dynamic> ObtemPendenciasPaiPendentes(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData);

        IEnumerable<dynamic> ObtemRateiosPendentes(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData);

        bool Excluir(IEnumerable<int> itens);

        void RegistreLogAtencao(Dictionary<int, string> logs);

        void RegistreLogAtencaoComRateio(Dictionary<int, string> logs);

        bool PossuiProcGerado(IEnumerable<int> itens, bool apenasPendencia = false);

        /// <summary>
        /// Group removal has three parts keyed by id sets: groups, their pending items and their
        /// rateio rows, each returning an int.
        /// </summary>
        int RemoverGrupoPagamento(HashSet<int> listaGrupos);
        int RemoverPendenciaGrupo(List<int> idsPendencia);
        int RemoverRateioGrupo(List<int> idsRateios);

        /// <summary>
        /// cifList may contain nulls; each tuple says, for one CIF, whether to group by process and
        /// whether to group with other CIFs.
        /// </summary>
        IEnumerable<(short CodCifHCM, bool AgruparProcesso, bool AgruparComOutrosCIF)> BuscaConfigCifAgrupar(IEnumerable<short?> cifList);

        IEnumerable<IPendenciaFinanceiraHCM> ObtenhaPendFinanceiraGrupo(List<short> cif);

        IEnumerable<IPendenciaFinanceiraHCMRateio> ObtenhaPendRateioGrupo(List<short> list);
        void RegistreLogAtencaoRateio(Dictionary<int, string> dicioRat);
        /// <summary>
        /// The manual readers take a list of pending ids, and ObtenhaPendManual and
        /// ObtenhaPendRateioManual also accept an optional CIF list.
        /// </summary>
        IEnumerable<IPendenciaFinanceiraHCM> ObtenhaPendManual(IEnumerable<int> IdPendlist, IEnumerable<short> cif = null);
        IEnumerable<IPendenciaFinanceiraHCMRateio> ObtenhaPendRateioManual(IEnumerable<int> IdPendlist, IEnumerable<short> cif = null);
        IEnumerable<IPendenciaFinanceiraHCMRateio> ObtenhaPendRateioManualGrupo(IEnumerable<int> IdPendlist);
        /// <summary>
        /// The SomenteGrupo readers take one nullable group id instead of a list of pending ids.
        /// </summary>
        IEnumerable<IPendenciaFinanceiraHCMRateio> ObtenhaPendRateioManualSomenteGrupo(int? IdGrupolist);
        IEnumerable<IPendenciaFinanceiraHCM> ObtenhaPendManualSomenteGrupo(int? IdGrupolist);

        IEnumerable<IPendenciaFinanceiraHCM> ObtenhaPendManualGrupo(IEnumerable<int> IdPendlist);
        IEnumerable<string> ObtemObrasDasPendencias(IEnumerable<int> idsPendenciaManual);

        bool verificarSeCriouGrupoPendSql(IEnumerable<int> itens);

        IEnumerable<int> ObtemGruposSemProcesso();

        bool BancoSuportaPixQrCode(int banco);
        bool BancoSuportaGNRE(int banco);
        (string CodigoServico, string UnidComp, string CodigoServicoFiscal) BuscarComposicaoConfigurada(string codServico);
        bool PodeAlterarTipoForma(int numPend, int? numRat);


        IEnumerable<IPendenciaConfirmadaDto> ObterPendenciasConfirmadasGrupo(int? grupo);
    }
}
