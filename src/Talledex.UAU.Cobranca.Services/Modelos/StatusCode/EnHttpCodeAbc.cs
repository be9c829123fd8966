/*
 * Maps an HTTP status code number to a descriptor that carries a Portuguese explanation.
 * GetStatusCode scans a table that ListaCodigo builds anew on each call. The table has 14 codes,
 * the same set as EnHttpCodeIntermediario, and lacks 201, 202, 406, 412, 415 and 429.
 */
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Cobranca.Services.Modelos.StatusCode
{
    public class EnHttpCodeAbc : BaseStatus
    {
        /// <summary>
        /// Passes both values to BaseStatus and adds no state of its own.
        /// </summary>
        public EnHttpCodeAbc(int codigo, string descricao)
            : base(codigo, descricao)
        {
        }

        /// <summary>
        /// Yields the first entry with a matching Codigo, or null otherwise; for example, 201 has
        /// an entry in EnHttpCode but gives null here, so callers must check for null.
        /// </summary>
        public static EnHttpCodeAbc GetStatusCode(int codigo)
        {
            // A fresh list is built and walked in order on every call, so a returned object is
            // never shared between lookups.
            return ListaCodigo().Where(c => c.Codigo == codigo).FirstOrDefault();
        }

        private static List<EnHttpCodeAbc> ListaCodigo()
        {

            // Codes are unique, so the order of entries does not change any result; a duplicate
            // code would be shadowed by the one listed earlier.
            return new List<EnHttpCodeAbc>
            {

                new EnHttpCodeAbc(200, "OK"),
                new EnHttpCodeAbc(204, "Solicitação processada com sucesso, mas não está retornando nenhum conteúdo"),
                new EnHttpCodeAbc(303, "See Other - Resposta à solicitação da consulta será redirecionada (pode ser encontrada em outro URI/localização), usando o método GET. Quando recebido em resposta a um POST (ou PUT / DELETE), o cliente deve presumir que o servidor recebeu os dados e deve emitir uma nova solicitação GET para o URI/localização fornecido."),
                new EnHttpCodeAbc(400, "Parâmetros incorretos (os dados de entradas estão incorretos ou ausentes)."),
                new EnHttpCodeAbc(401, "Não autorizado. Verifique se os parâmetros de acesso estão válidos (como certificado, expiração do token, configuração da credencial e secret ou jwt). Se o problema persistir, entre em contato com o suporte PJBank."),
                new EnHttpCodeAbc(403, "Acesso Proibido. Verifique se os parâmetros de acesso estão válidos (como certificado, expiração do token, configuração da credencial e secret ou jwt). Se o problema persistir, entre em contato com o suporte PJBank."),
                new EnHttpCodeAbc(404, "Recurso Inexistente (não encontrado)"),
                new EnHttpCodeAbc(405, "Método não permitido"),
                new EnHttpCodeAbc(422, "Erro semântico"),
                new EnHttpCodeAbc(428, "Solicitação requer pré requisito ou condição que não foi enviada"),
                new EnHttpCodeAbc(500, "Erro Inesperado. Entre em contato com o suporte Abc."),
                new EnHttpCodeAbc(501 ,"Não implementado. Entre em contato com o suporte Abc."),
                new EnHttpCodeAbc(503,"Serviço Indisponível.Entre em contato com o suporte Abc."),
                new EnHttpCodeAbc(504,"Gateway Timeout. Entre em contato com o suporte Abc.")

            };
        }
    }
}
