/*
 * Describes a SituacaoTributaria row over IDataBase, keyed by Num_st, with code, description, byte
 * type and active flags, registration data and a bool tax-requirement flag.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("SituacaoTributaria")]
    public interface ISituacaoTributaria : IDataBase
    {
        /// <summary>
        /// Marked [ExplicitKey] rather than the [Key] used by most entities in this namespace.
        /// </summary>
        [ExplicitKey]
        int Num_st { get; set; }
        string Codigo_st { get; set; }
        string Descricao_st { get; set; }
        byte Tipo_st { get; set; }
        byte AtInat_st { get; set; }
        DateTime DataCad_st { get; set; }
        string UsrCad_st { get; set; }
        bool ExigeTributacao_st { get; set; }
    }
}
