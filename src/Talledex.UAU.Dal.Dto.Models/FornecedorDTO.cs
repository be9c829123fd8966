/*
 * Holds seven plain values: an int Codigo and six text fields (Nome, Documento and address parts),
 * with no logic or validation.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class FornecedorDTO : IFornecedorDTO
    {
        public int Codigo { get; set; }
        public string Nome { get; set; }
        public string Documento { get; set; }
        public string Endereco { get; set; }
        public string Bairro { get; set; }
        public string Cidade { get; set; }
        public string UF { get; set; }
    }
}
