/*
 * Mirrors the operator record with concrete EmpreendimentoOperadorDTO and UsuarioOperadorDTO
 * lists, which Newtonsoft.Json can build directly when reading JSON. Unlike the interface-typed
 * version, CodEmpVinculada is serialized; only Id and Status are skipped. Both lists start empty,
 * so a JSON document lacking them still yields empty lists rather than null.
 */
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.ConfigInadimplencia.DTOs
{
    public class InadimplenciaOperadorOutputDTO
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
        public long? CodEmpVinculada { get; set; }

        public List<EmpreendimentoOperadorDTO> Empreendimentos { get; set; }
        public List<UsuarioOperadorDTO> Usuarios { get; set; }

        public InadimplenciaOperadorOutputDTO()
        {
            Empreendimentos = new List<EmpreendimentoOperadorDTO>();
            Usuarios = new List<UsuarioOperadorDTO>();
        }
    }
}
