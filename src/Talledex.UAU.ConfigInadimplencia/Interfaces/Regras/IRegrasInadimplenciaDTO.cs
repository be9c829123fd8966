/*
 * Describes a stored rule header with its id, description, integration number, active flag, status
 * text, audit fields and type.
 */
using Newtonsoft.Json;
using System;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras
{
    public interface IRegrasInadimplenciaDTO
    {
        long Id_rin { get; set; }

        string DescRegraInad_rin { get; set; }

        int NumInt_rin { get; set; }

        /// <summary>
        /// Active is a byte and status is a separate string, so the two can disagree.
        /// </summary>
        byte Ativo_rin { get; set; }

        string Status_rin { get; set; }

        string UsrCad_rin { get; set; }

        DateTime DtCad_rin { get; set; }

        byte TipoRegra { get; set; }


    }
}
