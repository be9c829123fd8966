/*
 * Fields copied by ArquivoXMLNotasFiscaisService. The list query leaves ArquivoXML unset, while
 * inclusion copies all seven fields.
 */
using System;

namespace Talledex.UAU.NotasFiscais.AppServices.Interfaces
{
    public interface IArquivoXMLNotasFiscais
    {
        int Identificador { get; set; }
        int TipoArquivo { get; set; }
        string Chave { get; set; }
        byte[] ArquivoXML { get; set; }
        DateTime DataCadastro { get; set; }
        byte Status { get; set; }
        string CNPJDestinatario { get; set; }
    }
}
