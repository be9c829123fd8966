using Newtonsoft.Json;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras
{
    /// <summary>
    /// A rule as sent out: code, range bounds and reference.
    /// </summary>
    public class RegraOutputDTO
    {
        public int Codigo_Regra { get; set; }
        public string Descricao_Regra { get; set; }
        /// <summary>
        /// "De" fica como string pois ele pode possuir valores com caracteres diferentes de ',' e '.',
        /// como no caso dos valores 'Alienado' e 'NaoAlienado'.
        /// </summary>
        public string De { get; set; }
        /// <summary>
        /// Ate is a string for the same reason as De.
        /// </summary>
        public string Ate { get; set; }

        public int Codigo_Referencia { get; set; }
        /// <summary>
        /// The reference description is not serialized; only the code travels.
        /// </summary>
        [JsonIgnore]
        public string Descricao_Referencia { get; set; }

        public RegraOutputDTO() { }
    }
}
