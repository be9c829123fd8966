/*
 * Links a user login to an operator with audit fields. Nome carries JsonIgnore, so only the login
 * and the audit data are serialized.
 */
using Newtonsoft.Json;
using System;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces
{
    public interface IUsuarioOperadorDTO
    {
        string Login { get; set; }

        [JsonIgnore]
        string Nome { get; set; }

        string UsrCadastro { get; set; }

        DateTime DtCadastro { get; set; }
    }
}
