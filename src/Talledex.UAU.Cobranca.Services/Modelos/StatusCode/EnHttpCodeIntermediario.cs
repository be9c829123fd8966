/*
 * Maps an HTTP status code number to a descriptor that carries a Portuguese explanation.
 * GetStatusCode scans a table that ListaCodigo builds anew on each call. It holds the same 14
 * codes as EnHttpCodeAbc, differing only in some support texts, so a code missing there, such as
 * 201 or 412, is missing here too.
 */
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Cobranca.Services.Modelos.StatusCode
{
    public class EnHttpCodeIntermediario : BaseStatus
    {
        /// <summary>
        /// Passes both values to BaseStatus and adds no state of its own.
        /// </summary>
        public EnHttpCodeIntermediario(int codigo, string descricao)
            : base(codigo, descricao)
        {
        }

        /// <summary>
        /// Returns the first entry whose Codigo equals codigo, or null when none does; for example,
        /// 429 yields null here, so callers must check before reading the description.
        /// </summary>
        public static EnHttpCodeIntermediario GetStatusCode(int codigo)
        {
            // Each call builds a new list and walks it in order, so no lookup result is cached or
            // shared between calls.
            return ListaCodigo().Where(c => c.Codigo == codigo).FirstOrDefault();
        }

        private static List<EnHttpCodeIntermediario> ListaCodigo()
        {

            // Codes are unique, so entry order does not change any result; adding a duplicate
            // would make the earlier one win.
            return new List<EnHttpCodeIntermediario>
            {

                new EnHttpCodeIntermediario(200, "OK"),
                new EnHttpCodeIntermediario(204, "Solicitação processada com sucesso, mas não está retornando nenhum conteúdo"),
                new EnHttpCodeIntermediario(303, "See Other - Resposta à solicitação da consulta será redirecionada (pode ser encontrada em outro URI/localização), usando o método GET. Quando recebido em resposta a um POST (ou PUT / DELETE), o cliente deve presumir que o servidor recebeu os dados e deve emitir uma nova solicitação GET para o URI/localização fornecido."),
                new EnHttpCodeIntermediario(400, "Parâmetros incorretos (os dados de entradas estão incorretos ou ausentes)."),
                new EnHttpCodeIntermediario(401, "Não autorizado. Verifique se os parâmetros de acesso estão válidos (como certificado, expiração do token, configuração da credencial e secret ou jwt). Se o problema persistir, entre em contato com o suporte PJBank."),
                new EnHttpCodeIntermediario(403, "Acesso Proibido. Verifique se os parâmetros de acesso estão válidos (como certificado, expiração do token, configuração da credencial e secret ou jwt). Se o problema persistir, entre em contato com o suporte PJBank."),
                new EnHttpCodeIntermediario(404, "Recurso Inexistente (não encontrado)"),
                new EnHttpCodeIntermediario(405, "Método não permitido"),
                new EnHttpCodeIntermediario(422, "Erro semântico"),
                new EnHttpCodeIntermediario(428, "Solicitação requer pré requisito ou condição que não foi enviada"),
                new EnHttpCodeIntermediario(500, "Erro Inesperado. Entre em contato com o suporte PJBank."),
                new EnHttpCodeIntermediario(501 ,"Não implementado. Entre em contato com o suporte PJBank."),
                new EnHttpCodeIntermediario(503,"Serviço Indisponível.Entre em contato com o suporte PJBank."),
                new EnHttpCodeIntermediario(504,"Gateway Timeout. Entre em contato com o suporte PJBank.")

            };
        }
    }
}
