/*
 * Service contract over IPlanejamentoDeObraModel records: write and change from a model plus a
 * user, delete by an int, list by user, validate, check one item, and look up the items, sites and
 * HCM positions the records refer to.
 */
using System.Collections.Generic;
using System.Text;

namespace Talledex.UAU.Geral.AppService.Integracao.PlanejamentoDeObra.Interface
{
    public interface IPlanejamentoDeObraService
    {
        /// <summary>
        /// Unlike the Buscar methods, T has no new() constraint, so any class implementing the
        /// model can be passed without a parameterless constructor.
        /// </summary>
        int GravarPlanejamentoDeObra<T>(T value, string usuarioLogado)
                                      where T : class, IPlanejamentoDeObraModel;

        int AlterarPlanejamentoDeObra(IPlanejamentoDeObraModel value, string usuarioLogado);

        int ExcluirPlanejamentoDeObra(int InsumosVinculoHCM);

        /// <summary>
        /// The new() constraint lets the implementation create each T it returns.
        /// </summary>
        List<T> BuscarPlanejamentoObra<T>(string usuarioLogado)
                                        where T : class, IPlanejamentoDeObraModel, new();

        List<T> BuscarIInsumosGeralObraHcm<T>(string usuarioLogado)
                                            where T : class, IInsumosGeralObraHcmModel, new();

        List<T> BuscarObrasPorEmpresa<T>(string usuarioLogado, short? IdEmpresa)
                                        where T : class, IObrasHcmModel, new();

        string ValidarPlanejamento(IPlanejamentoDeObraModel novoInsumo); 

        bool VerificaSePossuiProcessoDePagamento(IPlanejamentoDeObraModel item);

        /// <summary>
        /// errorLog is passed by ref, so the implementation may append to the caller's builder or
        /// replace it outright.
        /// </summary>
        List<T> BuscarCargosHcm<T>(ref StringBuilder errorLog)
          where T : class, ICargosHcmModel, new();

    }
}
