/*
 * Describes an address row keyed by CodPes_pend, with free-text address parts alongside the
 * numeric NumCid_pend, NumBrr_pend and NumLogr_pend codes. Unlike most contracts here, it carries
 * no Table attribute and does not extend IDataBase.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface IPesEndereco
    {
        [Key]
        int CodPes_pend { get; set; }
        byte Tipo_pend { get; set; }
        string Endereco_pend { get; set; }
        string Bairro_pend { get; set; }
        string Cidade_pend { get; set; }
        string UF_pend { get; set; }
        string CEP_pend { get; set; }
        string NumEnd_pend { get; set; }
        string ComplEndereco_pend { get; set; }
        string ReferEnd_pend { get; set; }
        byte Proprio_pend { get; set; }
        int NumCid_pend { get; set; }
        int NumBrr_pend { get; set; }
        int NumLogr_pend { get; set; }
        int CodEmp_pend { get; set; }
        string NomeEmp_pend { get; set; }
        byte TipoEndEmp_pend { get; set; }
    }
}
