/*
 * Abstract base for rate data managers: subclasses supply search, delete, insert, update and
 * creation of a new entity, while validation defaults to accepting everything.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Fiscal.Impostos.Bases
{
    public abstract class BaseGerenciadorDados<TEntity, TDto> : IGerenciadorDados<TEntity, TDto>
    {
        public abstract IEnumerable<TDto> BuscarAliquotas();

        public abstract int ExcluirAliquotas(IEnumerable<TEntity> aliquotas);

        public abstract void IncluirAliquotas(IEnumerable<TEntity> aliquotas);

        public abstract int AlterarAliquotas(IEnumerable<TEntity> aliquotas);

        public abstract TEntity NovaAliquota();

        /// <summary>
        /// The default accepts any data with an empty message; override it to add checks.
        /// </summary>
        public virtual bool DadosValidos(TEntity dados, out string mensagemErro)
        {
            mensagemErro = string.Empty;

            return true;
        }
    }
}
