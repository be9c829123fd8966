/*
 * Adds to IDataBase a person's code, name and CPF plus the integer pair Num_capRH and
 * Empresa_CapRH.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IPessoasFuncionarioDto : IDataBase
    {
        int Cod_pes { get; set; }
        string Nome_pes { get; set; }

        string Cpf_pes { get; set; }
        int Num_capRH { get; set; }

        int Empresa_CapRH { get; set; }
    }
}
