/*
 * Maps table NotasFiscaisEntArquivosXML keyed by Identificador_nfe; the XML file is held as a raw
 * byte array, so turning it into text requires decoding by whoever reads it.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("NotasFiscaisEntArquivosXML")]
    public interface INotasFiscaisEntArquivosXML : IDataBase
    {
        [Key]
        int Identificador_nfe { get; set; }
        int TipoArquivo_nfe { get; set; }
        string Chave_nfe { get; set; }
        byte[] ArquivoXML_nfe { get; set; }
        DateTime DataCad_nfe { get; set; }
        byte Status_nfe { get; set; }
        string CNPJDestinatario_nfe { get; set; }
    }
}
