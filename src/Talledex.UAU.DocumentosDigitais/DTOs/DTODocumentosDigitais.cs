using System;

namespace Talledex.UAU.DocumentosDigitais
{
    /// <summary>
    /// A signature integration as the screens list it: the integration record's number, name,
    /// description, registration date and whether it is active.
    /// </summary>
    public class DTODocumentosDigitais
    {
        public int Id { get; set; }
        public string Nome { get; set; }
        public string Descricao { get; set; }
        public DateTime DataCadastro { get; set; }
        public bool Ativo { get; set; }
    }
}
