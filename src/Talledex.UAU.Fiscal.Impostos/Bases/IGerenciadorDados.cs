/*
 * Contract for managers that validate, search, delete, insert and update rate entities; delete and
 * update return an int.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Fiscal.Impostos.Bases
{
    public interface IGerenciadorDados<TEntity, TDto>
    {
        bool DadosValidos(TEntity dados, out string mensagemErro);
        IEnumerable<TDto> BuscarAliquotas();
        int ExcluirAliquotas(IEnumerable<TEntity> aliquotas);
        void IncluirAliquotas(IEnumerable<TEntity> aliquotas);
        int AlterarAliquotas(IEnumerable<TEntity> aliquotas);
    }
}
