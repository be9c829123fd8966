/*
 * Service contract over IProcessoPagamentoModel records: write, update, check an int/short pair,
 * list, delete by id and validate, plus lookups returning the nested contracts the model uses.
 */
using Talledex.UAU.Geral.AppService.Integracao.HCM.Interface;
using Talledex.UAU.Geral.AppService.Integracao.PlanejamentoDeObra.Interface;
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Integracao.ProcessoPagamento.Interfaces
{
    public interface IProcessoPagamentoService
    {
        int GravarProcessosPagamento<T>(T value) where T : class, IProcessoPagamentoModel;
        int AtualizarProcessoPagamento<T>(T value) where T : class, IProcessoPagamentoModel;
        bool ExisteCIF(int numProc, short codCIF);
        /// <summary>
        /// One type parameter per contract the model holds: R for both people properties, Z for
        /// ComposicaoSelected, X for CodReceita, Y for InsumoProcesso; new() lets the
        /// implementation build each.
        /// </summary>
        List<T> BuscarProcessosPagamento<T, R, Z, X, Y>()
            where T : class, IProcessoPagamentoModel, new()
            where R : class, IPessoasProcessoPagamento, new()
            where Z : class, IComposicaoAtivaModel, new()
            where X : class, IObjCodigoDescricao, new()
            where Y : class, IInsumosGeralObraHcmModel, new();
        List<T> BuscarFornecedores<T>() where T : class, IPessoasProcessoPagamento, new();
        int DeleteProcessoIntegracao(int idProcessoIntegracao);
        /// <summary>
        /// These lookups return IEnumerable rather than List, so callers should not assume indexing
        /// or Count without materializing.
        /// </summary>
        IEnumerable<T> BuscarComposicoesAtivas<T>() where T : class, IComposicaoAtivaModel, new();
        IEnumerable<T> BuscarCodImposto<T>(int value) where T : class, IObjCodigoDescricao, new();
        /// <summary>
        /// exclusao defaults to false, so callers that omit it pass false.
        /// </summary>
        string ValideItem(IProcessoPagamentoModel processo, bool exclusao = false);
        IEnumerable<T> BuscarInsumos<T>(string usuario) where T : class, IInsumosGeralObraHcmModel, new();
    }
}
