/*
 * Holds an operator's access data and audit fields, with its linked empreendimentos and users
 * typed through interfaces. The constructor creates both lists empty, so a freshly built instance
 * can be added to without null checks, though a caller can still assign null.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.ConfigInadimplencia.DTOs
{
    public class InadimplenciaOperadorDTO : IInadimplenciaOperadorDTO
    {
        [JsonIgnore]
        public int Id { get; set; }
        [JsonIgnore]
        public byte Status { get; set; }

        public byte Integradora { get; set; }
        public string CodAcesso { get; set; }
        public string Operador { get; set; }
        public string Senha { get; set; }
        public string UsrCadastro { get; set; }
        public DateTime DtCadastro { get; set; }
        public string UsrAlteracao { get; set; }
        public DateTime? DtAlteracao { get; set; }
        /// <summary>
        /// CodEmpVinculada, like Id and Status, is JsonIgnore here, so it is neither written nor
        /// read through JSON; the output class does serialize it.
        /// </summary>
        [JsonIgnore]
        public long? CodEmpVinculada { get; set; }


        public List<IEmpreendimentoOperadorDTO> Empreendimentos { get; set; }
        public List<IUsuarioOperadorDTO> Usuarios { get; set; }

        public InadimplenciaOperadorDTO()
        {
            Empreendimentos = new List<IEmpreendimentoOperadorDTO>();
            Usuarios = new List<IUsuarioOperadorDTO>();
        }
    }
}
