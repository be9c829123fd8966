/*
 * Declares batch operations over IRedutoresBaseCalculo items: a full read, an insert of a sequence
 * that returns nothing, and delete and update calls that take a sequence and return an int.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IRedutoresBaseCalculoService
    {
        IEnumerable<IRedutoresBaseCalculo> BuscarRedutoresBaseCalculo();
        void CadastrarRedutoresBaseCalculo(IEnumerable<IRedutoresBaseCalculo> itens);
        int ExcluirRedutoresBaseCalculo(IEnumerable<IRedutoresBaseCalculo> itens);
        int AlterarRedutoresBaseCalculo(IEnumerable<IRedutoresBaseCalculo> item);
    }
}
