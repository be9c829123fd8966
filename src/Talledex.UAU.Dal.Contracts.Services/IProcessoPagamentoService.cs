/*
 * Declares storage for IIntegracaoProcessoPagtoHCM configurations keyed by a short CIF code.
 * Insert and update are generic over reference types implementing that interface, delete takes an
 * int id, and a further read returns IComposicoes.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IProcessoPagamentoService
    {
        IEnumerable<IIntegracaoProcessoPagtoHCM> BuscarProcessosPagamento();
        int GravarProcessosPagamento<T>(T value) where T : class, IIntegracaoProcessoPagtoHCM;
        int AtualizarProcessoPagamento<T>(T value) where T : class, IIntegracaoProcessoPagtoHCM;
        /// <summary>
        /// numProc is an int but codCIF is a short, the same width as the CIF taken by
        /// ObtemConfiguracaoPorCif and BuscarPorCifs.
        /// </summary>
        bool ExisteCIF(int numProc, short codCIF);
        IIntegracaoProcessoPagtoHCM ObtemConfiguracaoPorCif(short codCIF);
        int DeleteProcessoIntegracao(int idProcessoIntegracao);
        IEnumerable<IComposicoes> BuscarComposicoesAtivas();
        IEnumerable<IIntegracaoProcessoPagtoHCM> BuscarPorCifs(IEnumerable<short> cifsSelecionados);
        IEnumerable<IIntegracaoProcessoPagtoHCM> BuscarPorInfoSemelhante(IIntegracaoProcessoPagtoHCM itemProcPag);
    }
}
