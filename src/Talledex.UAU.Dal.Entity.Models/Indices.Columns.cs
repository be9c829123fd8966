using System;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// The columns of IIndices, as the table holds them.
    /// </summary>
    public partial class Indices
    {
        [ExplicitKey]
        public string Cod_idx { get; set; }

        public string Descr_idx { get; set; }

        public byte Tipo_idx { get; set; }

        public string IntSing_idx { get; set; }

        public string IntPl_idx { get; set; }

        public string FracSing_idx { get; set; }

        public string FracPl_idx { get; set; }

        public byte AtInat_idx { get; set; }

        public byte Anexos_idx { get; set; }

        public DateTime DataCad_idx { get; set; }

        public string UsrCad_idx { get; set; }

        public string DeParaWebService_idx { get; set; }

        public int DiasCarenciaFechamento_idx { get; set; }

        public byte AtualizaAutomatico_idx { get; set; }

        public byte TipoIndice_idx { get; set; }
    }
}
