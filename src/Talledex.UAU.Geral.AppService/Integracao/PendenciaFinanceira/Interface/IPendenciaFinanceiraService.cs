using System;
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira.Interface
{
    /// <summary>
    /// Reads the pending financial items of the HCM integration, groups them and turns them into
    /// payment processes.
    /// </summary>
    public interface IPendenciaFinanceiraService
    {
        List<T> ObterPendenciasConfirmadas<T>(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData) where T : class, IPendenciasConfirmadasModel, new();
        IEnumerable<T> ObtemPendenciasPaiPendentes<T>(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData) where T : class, IPendenciaFinanceiraModel, new();
        IEnumerable<T> ObtemRateiosPendentes<T>(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData) where T : class, IPendenciaRateioModel, new();
        IEnumerable<T> ObtemRateiosPorPendencia<T>(int numPendencia) where T : class, IPendenciaRateioModel, new();
        List<T> ObtemPendConfirmadaGrupo<T>(int? grupo) where T : class, IPendenciasConfirmadasModel, new();
        bool ExcluirLista(IEnumerable<int> itens);
        bool Excluir(int item);
        bool verificarSeCriouGrupoPend(IEnumerable<int> itens);
        string GerarProcessos(IEnumerable<short> itensSelecionados, IEnumerable<int> idsPendencia, string usuario);
        bool ValidaConfigWebService();
        bool VerificarSeAgruparPendencias(IEnumerable<short?> itensSelecionados, string usuario);
        int RemoverGrupoPagamento(HashSet<int> listaGrupos);
        int RemoverPendenciaGrupo(List<int> idsPendencia);
        int RemoverRateioGrupo(List<int> idsRateios);
        void AtualizarInfoPagamento(string numForma, string numTipo, int numPend, int? numRat = null, bool isAgrupado = false);
        bool ExisteItemProcessado(IEnumerable<int> enumerable);
    }
}
