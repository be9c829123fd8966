namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// <para><strong>Classe: ResultadoServicosWeb</strong></para>
    /// <para>Representa o resultado de uma chamada a um serviço web, incluindo o status da requisição e o texto de resposta.</para>
    /// </summary>
    public class ResultadoServicosWeb
    {
        /// <summary>
        /// <para>Retorno encodado em UTF-8. Caso IsSuccessful seja verdadeiro, irá trazer o JSON em formato de string, caso contrário a exceção para erros.</para>
        /// </summary>
        public string? Texto { get; set; }

        /// <summary>
        /// <para>Define se a consulta foi feita com sucesso ou não.</para>
        /// </summary>
        public bool IsSuccessful { get; set; }

        /// <summary>
        /// <para>Status HTTP retornado pela chamada. Por padrão está preenchido com 306 para denotar estado incompleto.</para>
        /// </summary>
        public int StatusCode { get; set; } = 306;
    }
}
