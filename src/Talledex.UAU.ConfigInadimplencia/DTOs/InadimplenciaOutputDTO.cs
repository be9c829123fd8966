/*
 * Repeats the configuration record's fields with Empresas typed as a concrete
 * InadimplenciaEmpresaDTO array, giving Newtonsoft.Json a class it can instantiate for each
 * element. Id and Status are JsonIgnore, so they stay 0 after reading JSON and are left out when
 * writing. Nullable fields such as Sistema or MotivoBaixa read as null when absent, not 0.
 */
using Newtonsoft.Json;
using System;

namespace Talledex.UAU.ConfigInadimplencia.DTOs
{
    public class InadimplenciaOutputDTO
    {
        [JsonIgnore]
        public int Id { get; set; }
        [JsonIgnore]
        public byte Status { get; set; }

        public string Descricao { get; set; }
        public byte Integradora { get; set; }
        public string Endereco { get; set; }
        public int Porta { get; set; }
        public sbyte? Sistema { get; set; }

        public InadimplenciaEmpresaDTO[] Empresas { get; set; }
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
}
