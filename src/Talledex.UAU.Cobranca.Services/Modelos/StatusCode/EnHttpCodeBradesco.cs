/*
 * Maps an HTTP status code number to a descriptor that carries a Portuguese explanation.
 * GetStatusCode scans a table that ListaCodigo rebuilds on each call. The table has 15 entries;
 * 412, with its text about a DICT key lookup finding no data, appears only in this table, and 201,
 * 202, 406, 415 and 429 are absent.
 */
using System.Collections.Generic;
using System.Linq;


namespace Talledex.UAU.Cobranca.Services.Modelos.StatusCode
{
    public class EnHttpCodeBradesco : BaseStatus
    {
        /// <summary>
        /// Passes both values to BaseStatus and adds no state of its own.
        /// </summary>
        public EnHttpCodeBradesco(int codigo, string descricao)
            : base(codigo, descricao)
        {
        }
        /// <summary>
        /// Returns the first entry whose Codigo matches, or null; 412 resolves here but gives null
        /// from the other three lookups, and 429 gives null here, so callers must check for null
        /// before use.
        /// </summary>
        public static EnHttpCodeBradesco GetStatusCode(int codigo)
        {
            // Allocates the whole 15-entry list and scans it in order for each call, so nothing is
            // cached and returned objects are never shared.
            return ListaCodigo().Where(c => c.Codigo == codigo).FirstOrDefault();
        }
        private static List<EnHttpCodeBradesco> ListaCodigo()
        {

            // Every code appears once, so FirstOrDefault cannot pick between duplicates; a
            // repeated code would resolve to its earlier entry.
            return new List<EnHttpCodeBradesco> {

                new EnHttpCodeBradesco(200, "OK"),
                new EnHttpCodeBradesco(204, "Solicitação processada com sucesso, mas não está retornando nenhum conteúdo"),
                new EnHttpCodeBradesco(303, "See Other - Resposta à solicitação da consulta será redirecionada (pode ser encontrada em outro URI/localização), usando o método GET. Quando recebido em resposta a um POST (ou PUT / DELETE), o cliente deve presumir que o servidor recebeu os dados e deve emitir uma nova solicitação GET para o URI/localização fornecido."),
                new EnHttpCodeBradesco(400, "Parâmetros incorretos (os dados de entradas estão incorretos ou ausentes)."),
                new EnHttpCodeBradesco(401, "Não autorizado. Verifique se os parâmetros de acesso estão válidos (como certificado, expiração do token, configuração da credencial e secret ou jwt). Se o problema persistir, entre em contato com o suporte Bradesco."),
                new EnHttpCodeBradesco(403, "Acesso Proibido. Verifique se os parâmetros de acesso estão válidos (como certificado, expiração do token, configuração da credencial e secret ou jwt). Se o problema persistir, entre em contato com o suporte bradesco."),
                new EnHttpCodeBradesco(404, "Recurso Inexistente (não encontrado)"),
                new EnHttpCodeBradesco(405, "Método não permitido"),
                new EnHttpCodeBradesco(412, "Não foi encontrado dados ao consultar a chave DICT no CWS."),
                new EnHttpCodeBradesco(422, "Erro semântico"),
                new EnHttpCodeBradesco(428, "Solicitação requer pré requisito ou condição que não foi enviada"),
                new EnHttpCodeBradesco(500, "Erro Inesperado. Entre em contato com o suporte Bradesco."),
                new EnHttpCodeBradesco(501 ,"Não implementado. Entre em contato com o suporte Bradesco."),
                new EnHttpCodeBradesco(503,"Serviço Indisponível.Entre em contato com o suporte Bradesco."),
                new EnHttpCodeBradesco(504,"Gateway Timeout. Entre em contato com o suporte Bradesco.")

            };
        }
    }
}
