/*
 * Returns the standard justifications of a given type as objects of a model type the caller
 * chooses. Each record the domain component returns is copied into a new instance of that model
 * type.
 */
namespace Talledex.UAU.Geral.AppService.Justificativas
{
    using Talledex.UAU.AppService.Core.AppInicialize;
    using Talledex.UAU.Dal.Interfaces.Dto;
    using Talledex.UAU.Geral.AppService.Justificativas.Interfaces;
    using Talledex.UAU.Injector.Clientes;
    using Talledex.UAU.Obras.Planejamento.Interfaces.Justificativas;
    using System;
    using System.Collections.Generic;
    using System.Linq;

    public class JustificativaService : ServicesBase
    {
        #region propriedades

        private readonly IJustificativa _domain;

        #endregion

        #region construtores

        public JustificativaService()
        { 
            // The domain component is resolved once per service instance and reused by every call.
            _domain = FabricaServicos.CriarInstanciaObjeto<IJustificativa>();
        }

        #endregion

        #region métodos

        public IEnumerable<T> ListarJustificativasPadraoPorTipo<T>(byte tipoJustificativa) where T : class, IJustificativaModel
        {
            // Select is deferred, so the copying runs only when the caller enumerates the result,
            // and each enumeration builds fresh model instances. T needs a public parameterless
            // constructor, or CreateInstance throws.
            return _domain.ListarJustificativasPadraoPorTipo(tipoJustificativa).Select<IJustificativaPadraoDTO, T>((IJustificativaPadraoDTO x) =>
            {
                T ret = Activator.CreateInstance<T>();

                ret.NumJustificativa = x.NumJustificativa;
                ret.DescJustificativa = x.DescJustificativa;
                ret.TipoJustificativa = x.TipoJustificativa;
                ret.DescTipoJustificativa = x.DescTipoJustificativa;
                ret.Observacoes = x.Observacoes;

                return ret;
            });
        }

        #endregion
    }
}
