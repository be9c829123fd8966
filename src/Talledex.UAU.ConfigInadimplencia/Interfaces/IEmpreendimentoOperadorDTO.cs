/*
 * Links one company and project pair to an operator and stamps it with the registering user and
 * date. Descricao and DescObra carry JsonIgnore, the Json.NET marker that leaves a member out of
 * serialization.
 */
using Newtonsoft.Json;
using System;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces
{
    public interface IEmpreendimentoOperadorDTO
    {
        int Empresa { get; set; }

        [JsonIgnore]
        string Descricao { get; set; }

        string Obra { get; set; }

        [JsonIgnore]
        string DescObra { get; set; }

        string UsrCadastro { get; set; }

        DateTime DtCadastro { get; set; }

    }


}
