/*
 * Ties one company id to a configuration and records who added it and when. Descricao carries
 * JsonIgnore.
 */
using Newtonsoft.Json;
using System;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces
{
    public interface IInadimplenciaEmpresaDTO
    {

        int Id { get; set; }

        [JsonIgnore]
        string Descricao { get; set; }

        string UsrCadastro { get; set; }

        DateTime DtCadastro { get; set; }

    }
}
