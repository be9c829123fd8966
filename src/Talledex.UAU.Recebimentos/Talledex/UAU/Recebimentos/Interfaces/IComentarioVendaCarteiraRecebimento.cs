/*
 * Declares two operations that each return a bool and take a string key; the insert operation also
 * takes a second string and an int.
 */
namespace Talledex.UAU.Recebimentos.Interfaces
{
    public interface IComentarioVendaCarteiraRecebimento
    {
        bool InserirComentarioVendaCarteiraRecebimento(string chave, string constante, int empresa);
        bool ExcluindoComentario(string chave);
    }
}
