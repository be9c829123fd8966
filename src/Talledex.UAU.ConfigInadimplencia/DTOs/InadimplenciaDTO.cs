/*
 * Holds one configuration record: Descricao, connection fields (Endereco, Porta), linked companies
 * and operator ids, optional codes kept nullable so that "not set" differs from zero, a counting
 * window, and audit fields. A second class holds each linked company's id, description and
 * registration data. Empresas is typed through the IInadimplenciaEmpresaDTO interface here, while
 * InadimplenciaOutputDTO carries the same shape with concrete types.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces;
using Newtonsoft.Json;
using System;

namespace Talledex.UAU.ConfigInadimplencia.DTOs
{
    public class InadimplenciaDTO : IInadimplenciaDTO
    {
        /// <summary>
        /// Id and Status are JsonIgnore, so Newtonsoft.Json neither writes them nor fills them when
        /// reading; after deserialization they stay 0.
        /// </summary>
        [JsonIgnore]
        public int Id { get; set; }
        [JsonIgnore]
        public byte Status { get; set; }

        public string Descricao { get; set; }
        public byte Integradora { get; set; }
        public string Endereco { get; set; }
        public int Porta { get; set; }
        public sbyte? Sistema { get; set; }

        public IInadimplenciaEmpresaDTO[] Empresas { get; set; }
        public int[] Operadores { get; set; }

        public byte? TipoComunicado { get; set; }
        public int? TipoDocumento { get; set; }
        public int? MotivoBaixa { get; set; }
        public int? IdOcorrencia { get; set; }
        public byte AplicarBloqueio { get; set; }

        public int LimiteEnvioRegistro { get; set; }
        public DateTime DtInicioContagem { get; set; }
        public int QtdDiasReinicioContagem { get; set; }

        public string UsrCadastro { get; set; }
        public DateTime DtCadastro { get; set; }
        public string UsrAlteracao { get; set; }
        public DateTime? DtAlteracao { get; set; }
    }

    public class InadimplenciaEmpresaDTO : IInadimplenciaEmpresaDTO
    {
        public int Id { get; set; }
        public string Descricao { get; set; }
        public string UsrCadastro { get; set; }
        public DateTime DtCadastro { get; set; }
    }
}
