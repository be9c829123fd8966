/*
 * Maps Integracao rows, identified by Num_int.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("Integracao")]
    public interface IIntegracao : IDataBase
    {
        [Key]
        int Num_int { get; set; }

        string Nome_int { get; set; }

        string Descr_int { get; set; }

        string UsrCad_int { get; set; }

        DateTime DataCad_int { get; set; }

        /// <summary>
        /// UsrAlt_int is a string and DataAlt_int is nullable, so a row can exist without any
        /// change recorded.
        /// </summary>
        string UsrAlt_int { get; set; }

        DateTime? DataAlt_int { get; set; }

        /// <summary>
        /// Ativo_int is a bool.
        /// </summary>
        bool Ativo_int { get; set; }
    }
}
