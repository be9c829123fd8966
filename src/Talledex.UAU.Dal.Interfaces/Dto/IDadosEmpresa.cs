/*
 * Declares an int CodEmpresa and three strings; CodEmpresa is int, while other contracts type
 * Empresa as short.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IDadosEmpresa
    {
        int CodEmpresa { get; set; }
        string CpfCnpjEmpresa { get; set; }
        string Agencia { get; set; }
        string Conta { get; set; }
    }
}
