/*
 * Holds one integration configuration: its address and port, the companies it covers, the linked
 * operator ids, several code settings, the send limit, the counting-restart settings and the audit
 * fields. Id and Status carry JsonIgnore.
 */
using Newtonsoft.Json;
using System;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces
{
    public interface IInadimplenciaDTO
    {

        [JsonIgnore]
        int Id { get; set; }

        [JsonIgnore]
        byte Status { get; set; }

        string Descricao { get; set; }

        byte Integradora { get; set; }

        string Endereco { get; set; }

        int Porta { get; set; }

        /// <summary>
        /// Signed and nullable, unlike the plain int Sistema in ISPCBoaVistaDTO.
        /// </summary>
        sbyte? Sistema { get; set; }

        /// <summary>
        /// Companies are nested objects with their own audit fields, while operators below are only
        /// int ids.
        /// </summary>
        IInadimplenciaEmpresaDTO[] Empresas { get; set; }

        int[] Operadores { get; set; }

        byte? TipoComunicado { get; set; }

        int? TipoDocumento { get; set; }

        int? MotivoBaixa { get; set; }

        int? IdOcorrencia { get; set; }

        byte AplicarBloqueio { get; set; }

        int LimiteEnvioRegistro { get; set; }

        DateTime DtInicioContagem { get; set; }

        int QtdDiasReinicioContagem { get; set; }

        string UsrCadastro { get; set; }

        DateTime DtCadastro { get; set; }

        string UsrAlteracao { get; set; }

        DateTime? DtAlteracao { get; set; }

    }
}
