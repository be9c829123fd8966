/*
 * Declares data access for HCM financial pendencies and their rateios. The list queries filter by
 * company, the codPes list, codCal, a date range and a tipoData selector. The remaining operations
 * create a new pendency, delete one, and check whether processes or groups exist for a set of ids.
 * Others remove payment groups or detach pendencies and rateios from them, and mark titles as
 * confirmed from tuples that carry title, company/branch, date, sequence and a baixado flag.
 * Confirmed queries return IPendenciaConfirmadaDto, while the pending-pendency and pending-rateio
 * queries return plain objects.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.TeldeLin.HCM.Interfaces
{
  public interface IPendenciaFinanceira
  {
    IEnumerable<IPendenciaConfirmadaDto> ObterPendenciasConfirmadas(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData);
    IEnumerable<object> ObtemPendenciasPaiPendentes(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData);
    IEnumerable<object> ObtemRateiosPendentes(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData);
    IPendenciaFinanceiraHCM CreateNew();
    bool Excluir(IEnumerable<int> itens);
    bool PossuiProcGerado(IEnumerable<int> itens, bool apenasPendencia = false);
    int RemoverGrupoPagamento(HashSet<int> listaGrupos);
    int RemoverPendenciaGrupo(List<int> idsPendencia);
    int RemoverRateioGrupo(List<int> idsPendencia);
    bool verificarSeCriouGrupoPend(IEnumerable<int> itens);
    bool PodeAlterarTipoForma(int numPend, int? numRat);
    IEnumerable<IPendenciaFinanceiraHCMRateio> ObtemRateiosPorPendencia(int numPendencia);
    IEnumerable<IPendenciaConfirmadaDto> ObterPendenciasConfirmadasGrupo(int? grupo);
    void SetTituloConfirmado(IEnumerable<(string numTitulo, int empFil, DateTime numTituloDat, string numSeqTit, bool isBaixado)> itens);
    IEnumerable<IPendenciaFinanceiraHCM> ObtemPendenciasEmpHCMTitulo(string key);
    IEnumerable<IPendenciaFinanceiraHCM> ObtemPendenciasHCMTituloGeral();
  }
}
