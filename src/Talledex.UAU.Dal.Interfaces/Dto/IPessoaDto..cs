/*
 * Describes a person on IDataBase by integer code, name, integer type and CPF string.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IPessoaDto : IDataBase
    {
        int cod_pes { get; set; }
        string nome_pes { get; set; }
        int tipo_pes { get; set; }
        string cpf_pes { get; set; }
    }
}
