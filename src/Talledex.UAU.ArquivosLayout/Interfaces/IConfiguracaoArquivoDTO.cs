/*
 * Contract for a file layout configuration exchanged with GestaoDebFinancService and mapped to and
 * from stored rows.
 */
using System;

namespace Talledex.UAU.ArquivosLayout.Interfaces
{
    public interface IConfiguracaoArquivoDTO
    {
        long Id { get; set; }
        string Descricao { get; set; }
        byte TipoEstrutura { get; set; }
        byte TipoArquivo { get; set; }
        byte UtilizaControle { get; set; }
        /// <summary>
        /// Typed object; holds a list of field mappings for GestaoDebFinanc configurations.
        /// </summary>
        object Campos { get; set; }
        /// <summary>
        /// Insert and alter ignore this and store a fixed constant.
        /// </summary>
        short Banco { get; set; }
        DateTime DtCadastro { get; set; }
        string UsrCadastro { get; set; }
        DateTime? DtAlteracao { get; set; }
        string UsrAlteracao { get; set; }
        byte Status { get; set; }
    }
}
