/*
 * Describes a VendaCarteiraEvento row over IDataBase, keyed by Id_vce, with record type,
 * generation and return users and nullable dates, file texts and a status string.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("VendaCarteiraEvento")]
    public interface IVendaCarteiraEvento : IDataBase
    {
        [Key]
        int Id_vce { get; set; }
        int Idvc_vce { get; set; }
        string TipoRegistro_vce { get; set; }
        string UsuarioGeracao_vce { get; set; }
        /// <summary>
        /// Both generation and return dates are nullable, so an event can exist before either step
        /// is recorded.
        /// </summary>
        DateTime? DataGeracao_vce { get; set; }
        string UsuarioProcessamentoRetorno_vce { get; set; }
        DateTime? DataRetorno_vce { get; set; }
        string ArquivoRemessa_vce { get; set; }
        string ArquivoRetorno_vce { get; set; }
        string StatusProcessamento_vce { get; set; }
    }
}
