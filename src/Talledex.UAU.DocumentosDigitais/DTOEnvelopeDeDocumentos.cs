/*
 * Holds one document envelope as plain get/set properties with no logic or validation, so each
 * value keeps whatever a caller assigns and defaults to null, zero or DateTime.MinValue.
 */
using System;

namespace Talledex.UAU.DocumentosDigitais
{
    public class DTOEnvelopeDeDocumentos
    {
        public string Status { get; set; }
        public string StatusDescricao { get; set; }
        public string ServicoDocDigital { get; set; }
        public int Id { get; set; }
        public string Descricao { get; set; }
        public string ProcessoVinculado { get; set; }
        public string Documento { get; set; }
        public string NomeDocumento { get; set; }
        public DateTime DataCadastro { get; set; }
        public string UsuarioDeCadastro { get; set; }
        public string ParametroExtr { get; set; }
        public string NumExterno { get; set; }
    }
}
