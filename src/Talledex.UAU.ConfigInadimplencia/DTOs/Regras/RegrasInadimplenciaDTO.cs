/*
 * Holds one rule record: a long id, description, NumInt_rin, Ativo_rin as a byte flag beside a
 * separate string Status_rin, registration user and date, and a TipoRegra byte.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;
using System;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras
{
    public class RegrasInadimplenciaDTO : IRegrasInadimplenciaDTO
    {
        public long Id_rin { get; set; }

        public string DescRegraInad_rin { get; set; }

        public int NumInt_rin { get; set; }

        public byte Ativo_rin { get; set; }

        public string Status_rin { get; set; }

        public string UsrCad_rin { get; set; }

        public DateTime DtCad_rin { get; set; }

        public byte TipoRegra { get; set; }
    }
}
