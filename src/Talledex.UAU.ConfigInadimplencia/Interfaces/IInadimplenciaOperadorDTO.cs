/*
 * Holds one operator's access data and audit fields, and nests lists of linked projects and users.
 * Id, Status and CodEmpVinculada carry JsonIgnore.
 */
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces
{
    public interface IInadimplenciaOperadorDTO
    {
        [JsonIgnore]
        int Id { get; set; }

        [JsonIgnore]
        byte Status { get; set; }

        byte Integradora { get; set; }

        string CodAcesso { get; set; }

        string Operador { get; set; }

        string Senha { get; set; }

        string UsrCadastro { get; set; }

        DateTime DtCadastro { get; set; }

        string UsrAlteracao { get; set; }

        DateTime? DtAlteracao { get; set; }

        [JsonIgnore]
        long? CodEmpVinculada { get; set; }

        /// <summary>
        /// The element types are interfaces, so Json.NET needs a converter or type information to
        /// create the items when it deserializes into these lists.
        /// </summary>
        List<IEmpreendimentoOperadorDTO> Empreendimentos { get; set; }

        List<IUsuarioOperadorDTO> Usuarios { get; set; }
    }
}
