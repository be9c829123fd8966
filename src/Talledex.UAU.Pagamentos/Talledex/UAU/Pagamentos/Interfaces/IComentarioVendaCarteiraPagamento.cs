/*
 * Declares one operation that inserts a comment for a company and reports success as a bool.
 */
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Pagamentos.Interfaces
{
    public interface IComentarioVendaCarteiraPagamento
    {
        bool InserirComentarioVendaCarteiraPagamento(string chave, string constante, int empresa);
    }
}
