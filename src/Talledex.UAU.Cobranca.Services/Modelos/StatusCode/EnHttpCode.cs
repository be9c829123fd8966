/*
 * Maps an HTTP status code number to a descriptor that carries a Portuguese explanation.
 * GetStatusCode asks ListaCodigo for the table and scans it for a matching Codigo. ListaCodigo
 * rebuilds all 19 entries on every call, so nothing is cached or shared between lookups. The table
 * includes 201, 202, 406, 415 and 429, which none of the other three tables has, but it lacks 412.
 */
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Cobranca.Services.Modelos.StatusCode
{
    public class EnHttpCode : BaseStatus
    {
        /// <summary>
        /// Passes both values straight to BaseStatus; the class adds no state of its own, only the
        /// static table and lookup.
        /// </summary>
        public EnHttpCode(int codigo, string descricao)
            : base(codigo, descricao)
        {
        }

        /// <summary>
        /// Returns the first entry whose Codigo equals codigo, or null when none does, as for 302,
        /// which has no entry here; callers must check for null before reading the description.
        /// </summary>
        public static EnHttpCode GetStatusCode(int codigo)
        {
            // Each call allocates a new list of 19 objects and scans it in order, so two lookups
            // of the same code never return the same reference.
            return ListaCodigo().Where(c => c.Codigo == codigo).FirstOrDefault();
        }

        private static List<EnHttpCode> ListaCodigo()
        {

            // Each code appears once, so FirstOrDefault never has to choose between matches;
            // adding a duplicate would make the earlier entry win.
            return new List<EnHttpCode>
            {

                new EnHttpCode(200, "OK"),
                new EnHttpCode(201, "Solicitação processada, recurso criado com sucesso"),
                new EnHttpCode(202, "Solicitação processada, inicialização criada com sucesso"),
                new EnHttpCode(204, "Solicitação processada com sucesso, mas não está retornando nenhum conteúdo"),
                new EnHttpCode(303, "See other - Resposta à solicitação da consulta será redirecionada (pode ser encontrada em outro URI/localização), usando o método GET. Quando recebido em resposta a um POST (ou PUT / DELETE), o cliente deve presumir que o servidor recebeu os dados e deve emitir uma nova solicitação GET para o URI/localização fornecido."),
                new EnHttpCode(400, "Parâmetros incorretos (os dados de entradas estão incorretos ou ausentes)."),
                new EnHttpCode(401, "Não autorizado. Verifique se os parâmetros de acesso estão válidos (como certificado, expiração do token, configuração da credencial e secret ou jwt). Se o problema persistir, entre em contato com o suporte do banco."),
                new EnHttpCode(403, "Acesso proibido. Verifique se os parâmetros de acesso estão válidos (como certificado, expiração do token, configuração da credencial e secret ou jwt). Se o problema persistir, entre em contato com o suporte do banco."),
                new EnHttpCode(404, "Recurso inexistente (não encontrado)"),
                new EnHttpCode(405, "Método não permitido"),
                new EnHttpCode(406, "Arquivo não permitido"),
                new EnHttpCode(415, "Tipo de carga não permitido"),
                new EnHttpCode(422, "Erro semântico"),
                new EnHttpCode(428, "Solicitação requer pré requisito ou condição que não foi enviada"),
                new EnHttpCode(429, "Muitas solicitações sendo realizadas, aguarde."),
                new EnHttpCode(500, "Erro inesperado. Entre em contato com o suporte do banco."),
                new EnHttpCode(501 ,"Não implementado. Entre em contato com o suporte do banco."),
                new EnHttpCode(503,"Serviço Indisponível. Entre em contato com o suporte do banco."),
                new EnHttpCode(504,"Gateway timeout. Entre em contato com o suporte do banco.")

            };
        }
    }
}
