/*
 * Identifies one person by code, name, type byte and document string.
 */
namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao
{
    public interface IPessoaDTO
    {
        int cod_pes { get; set; }
        string nome_pes { get; set; }
        byte tipo_pes { get; set; }
        string cpf_pes { get; set; }
    }
}
