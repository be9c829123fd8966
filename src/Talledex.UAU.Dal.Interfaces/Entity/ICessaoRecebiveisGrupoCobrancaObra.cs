using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    /// <summary>
    /// Project inside an assignment group, with its billing patterns.
    /// </summary>
    public interface ICessaoRecebiveisGrupoCobrancaObra
    {
        [Key]
        int Id_crgco { get; set; }
        /// <summary>
        /// Points to Id_crgc of the owning group.
        /// </summary>
        int IdCrgc_crgco { get; set; }
        short Empresa_crgco {get;set;}
        string Obra_crgco { get; set; }
        /// <summary>
        /// Each billing pattern is optional, so null means none set.
        /// </summary>
        int? NumPcbPix_crgco { get; set; }
        int? NumPcbAvulso_crgco { get; set; }
        int? NumPcbRemessa_crgco { get; set; }
        int? NumTerminal_crgco { get; set; }
        string UsrCad_crgco { get; set; }
        DateTime DataCad_crgco { get; set; }
        IEmpresas Empresa { get; set; }
    }
}
