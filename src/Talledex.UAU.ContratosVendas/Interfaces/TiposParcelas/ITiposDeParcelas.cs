/*
 * Mirrors IParcelas with Dal entity types: factory methods build new entities and lists for
 * callers to fill, checks on a tipoParcela string return bool or string, and the list, insert,
 * update and delete methods work on those entities, with insert, update and delete reporting
 * through IResultValue<bool>.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Execucao;
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface ITiposDeParcelas
    {
        /// <summary>
        /// Qualified with global:: because this namespace's own IParcelas and
        /// IParcelasMeioRecebimento interfaces would otherwise take precedence over the Dal entity
        /// types imported by using.
        /// </summary>
        global::Talledex.UAU.Dal.Interfaces.Entity.IParcelas CreateNewParcelas();
        IParametroCobrancaObraTipoParc CreateNewParametroCobrancaObraTipoParc();
        global::Talledex.UAU.Dal.Interfaces.Entity.IParcelasMeioRecebimento CreateNewParcelasMeioRecebimento();

        List<IParametroCobrancaObraTipoParc> CreateNewListParametroCobrancaObraTipoParc();
        List<global::Talledex.UAU.Dal.Interfaces.Entity.IParcelasMeioRecebimento> CreateNewListParcelasMeioRecebimento();

        bool VerificarTipoPar(string tipoParcela);

        bool ValidarSeTipoInterno(string tipoParcela);

        bool VerificaSeExisteTipo(string tipoParcela);

        IEnumerable<IParcelasCatMovFinCAPDto> ListarParcelas();

        /// <summary>
        /// Unlike IParcelas, the lists are taken as IEnumerable, so any sequence can be passed,
        /// including the lists the factory methods build.
        /// </summary>
        IResultValue<bool> InserirParcelas(global::Talledex.UAU.Dal.Interfaces.Entity.IParcelas tipoParcela, IEnumerable<IParametroCobrancaObraTipoParc> listaPadraoCobranca, IEnumerable<global::Talledex.UAU.Dal.Interfaces.Entity.IParcelasMeioRecebimento> listaParcelasMeioRecebimento);

        string VerificaSeAlteraDescInterna(string tipoParcela);

        string ValidarSeTipoFoiUtilizado(string tipoParcela);

        IResultValue<bool> AlterarParcelas(global::Talledex.UAU.Dal.Interfaces.Entity.IParcelas parcelas, IEnumerable<IParametroCobrancaObraTipoParc> listaPadraoCobranca, IEnumerable<global::Talledex.UAU.Dal.Interfaces.Entity.IParcelasMeioRecebimento> listaParcelasMeioRecebimento);

        IResultValue<bool> ExcluirParcelas(string tipoParcela);
    }
}
