using Newtonsoft.Json;

namespace Talledex.UAU.ConfigInadimplencia.DTOs
{
    /// <summary>
    /// Trace of one filtered send: which rule selected the installment, the link used and the
    /// request body.
    /// </summary>
    public class DadosRastreioDTO
    {
        /// <summary>
        /// Id da regra de inadimplência que fez o filtro.
        /// </summary>
        public int IdRegra { get; set; }

        /// <summary>
        /// Not serialized, so a round trip through JSON always comes back without the rule
        /// description.
        /// </summary>
        [JsonIgnore]
        public string DescricaoRegra { get; set; }

        /// <summary>
        /// Link que foi utilizado.
        /// </summary>
        public string LinkUtilizado { get; set; }

        /// <summary>
        /// Conteúdo enviado na requisição.
        /// </summary>
        public string ConteudoEnviado { get; set; }

        public DadosRastreioDTO() { /*- Construtor Vazio -*/ }

        /// <summary>
        /// Leaves DescricaoRegra null; set it separately when a description is needed.
        /// </summary>
        public DadosRastreioDTO(int idRegra, string linkUtilizado, string conteudoEnviado)
        {
            IdRegra = idRegra;
            LinkUtilizado = linkUtilizado;
            ConteudoEnviado = conteudoEnviado;
        }
    }
}
