/*
 * Pairs a person's code and name with email and phone strings, on IDataBase.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IPessoasEmailDto : IDataBase
    {
        int Cod_pes { get; set; }
        string Nome_pes { get; set; }

        string Email_pes { get; set; }
        string Fone_tel { get; set; }
    }
}
