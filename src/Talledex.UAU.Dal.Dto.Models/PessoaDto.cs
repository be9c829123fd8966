/*
 * Settable properties for IPessoaDto. cod_pes and tipo_pes are non-nullable integers that default
 * to zero.
 */
using Dapper;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
namespace Talledex.UAU.Dal.Dto.Models
{
  public class PessoaDto :IPessoaDto
  {
    public int cod_pes { get; set; }
    public string nome_pes { get; set; }
    public int tipo_pes { get; set; }
    public string cpf_pes { get; set; }
  }
}
