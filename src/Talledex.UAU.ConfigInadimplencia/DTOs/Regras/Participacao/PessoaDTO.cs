/*
 * Holds a person's code, name, type byte and document text; the constructor puts its cpfCnpj
 * argument into cpf_pes, so this one string field carries either document form.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras.Participacao
{
    public class PessoaDTO : IPessoaDTO
    {
        public int cod_pes { get; set; }
        public string nome_pes { get; set; }
        public byte tipo_pes { get; set; }
        public string cpf_pes { get; set; }

        public PessoaDTO() { }

        public PessoaDTO(int codigo, string nome, byte tipo, string cpfCnpj)
        {
            cod_pes = codigo;
            nome_pes = nome;
            tipo_pes = tipo;
            cpf_pes = cpfCnpj;
        }
    }
}
