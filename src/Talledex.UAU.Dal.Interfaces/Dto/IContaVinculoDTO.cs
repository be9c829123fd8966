/*
 * Declares two int and three string members on top of IDataBase, with Desc_emp and Nome_banco next
 * to the numbers.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IContaVinculoDTO : IDataBase
    {
        int Empresa_banco { get; set; }
        int Numero_banco { get; set; }
        string Conta_banco { get; set; }
        string Desc_emp { get; set; }
        string Nome_banco { get; set; }
    }
}
