namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Reply from the inconsistency endpoint. The status field is a string ("ok" or "erro"), so
    /// success must be tested by comparing text.
    /// </summary>
    public class RespostaPJBankRegistroInconsistencia
    {
        /// <summary>
        /// Indica se a requisição foi bem sucedida ou não com os valores 'ok' ou 'erro'
        /// </summary>
        public string? status { get; set; }

        /// <summary>
        /// Em caso de erro a chave ‘msg’ deve retornar uma string que esclarece o erro ocorrido.É uma string qualquer que indica o erro da requisição.
        /// </summary>
        public string? msg { get; set; }
    }
}
