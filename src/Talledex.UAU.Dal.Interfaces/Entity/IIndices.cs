/*
 * Maps Indices rows keyed by the string Cod_idx, which is marked ExplicitKey, so the caller must
 * supply the code.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;


namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("Indices")]
    public interface IIndices : IDataBase
    {
        [ExplicitKey]
        string Cod_idx { get; set; }

        string Descr_idx { get; set; }

        byte Tipo_idx { get; set; }

        /// <summary>
        /// Four string columns hold singular and plural names for the integer and fractional parts.
        /// </summary>
        string IntSing_idx { get; set; }

        string IntPl_idx { get; set; }

        string FracSing_idx { get; set; }

        string FracPl_idx { get; set; }

        /// <summary>
        /// AtInat_idx, Anexos_idx, AtualizaAutomatico_idx and TipoIndice_idx are bytes limited to
        /// 0–255.
        /// </summary>
        byte AtInat_idx { get; set; }

        byte Anexos_idx { get; set; }

        DateTime DataCad_idx { get; set; }

        string UsrCad_idx { get; set; }

        string DeParaWebService_idx { get; set; }

        /// <summary>
        /// DiasCarenciaFechamento_idx is an int day count.
        /// </summary>
        int DiasCarenciaFechamento_idx { get; set; }

        byte AtualizaAutomatico_idx { get; set; }

        byte TipoIndice_idx { get; set; }
    }
}
