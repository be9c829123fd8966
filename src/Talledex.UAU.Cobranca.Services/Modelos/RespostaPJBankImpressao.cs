namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Reply to a print request. linkBoleto is filled only when status is "ok", so check status
    /// before using the link.
    /// </summary>
    public class RespostaPJBankImpressao
    {
        /// <summary>
        /// A chave ‘status’ deve retornar os valores “ok” ou “erro”, indicando sucesso ou falha na requisição de listagem.
        /// </summary>
        public string? status { get; set; }

        /// <summary>
        /// Em caso de sucesso a chave ‘linkBoleto’ deve retornar o link do boleto gerado no formato PDF.
        /// </summary>
        public string? linkBoleto { get; set; }
    }
}
