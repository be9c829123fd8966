/*
 * Maps the DistribuicaoLucroGerada table, keyed by an int Id_dlg generated by the database under
 * the Key convention.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroGerada")]
    public interface IDistribuicaoLucroGerada : IDataBase
    {
        [Key]
        int Id_dlg { get; set; }
        int Iddl_dlg { get; set; }
        string UsrCad_dlg { get; set; }
        DateTime DataCad_dlg { get; set; }
        /// <summary>
        /// UsrAprov_dlg and DataAprov_dlg may be null, while the registration date and the three
        /// dates below are non-nullable DateTime values.
        /// </summary>
        string UsrAprov_dlg { get; set; }
        DateTime? DataAprov_dlg { get; set; }
        DateTime DataDistribuicao_dlg { get; set; }
        DateTime DataInicioApuracao_dlg { get; set; }
        DateTime DataFinalApurcao_dlg { get; set; }

    }
}
