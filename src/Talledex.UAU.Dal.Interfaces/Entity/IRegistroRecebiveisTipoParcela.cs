/*
 * A two-property contract over IDataBase, a long number and a string, carrying no [Table] or key
 * attribute.
 */
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface IRegistroRecebiveisTipoParcela : IDataBase
    {
        long NumConfigEmpreendimento_mcep { get; set; }
        string TipoPar_mcep { get; set; }
    }
}
