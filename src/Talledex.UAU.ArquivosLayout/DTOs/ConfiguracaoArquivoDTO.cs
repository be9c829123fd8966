/*
 * Property bag for one file layout configuration, filled by GestaoDebFinancService from stored
 * rows and read back by it on insert and alter.
 */
using Talledex.UAU.ArquivosLayout.Interfaces;
using System;

namespace Talledex.UAU.ArquivosLayout.DTOs
{
    public class ConfiguracaoArquivoDTO : IConfiguracaoArquivoDTO
    {
        public long Id { get; set; }
        public string Descricao { get; set; }
        public byte TipoEstrutura { get; set; }
        public byte TipoArquivo { get; set; }
        public byte UtilizaControle { get; set; }
        /// <summary>
        /// Typed object; for GestaoDebFinanc configurations the service puts a list of field
        /// mappings here.
        /// </summary>
        public object Campos { get; set; }
        public short Banco { get; set; }
        public DateTime DtCadastro { get; set; }
        public string UsrCadastro { get; set; }
        public DateTime? DtAlteracao { get; set; }
        public string UsrAlteracao { get; set; }
        public byte Status { get; set; }
    }
}
