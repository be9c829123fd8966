/*
 * Outcome codes on HTTP-style numbers; names sharing a number are one value, so a switch can list
 * only one of them.
 */
namespace Talledex.UAU.Helpers.Execucao
{
    public enum StatusReturn
    {
        /// <summary>
        /// Zero, so an unset field reads as Undefined.
        /// </summary>
        Undefined = 0,
        Sucesso = 200,
        SucessoAtencao = 300,
        Atencao = 400,
        Error = 500,

        // The same codes under the names other callers give them.
        OK = 200,
        Ok = 200,
        OK200 = 200,
        SAP00200 = 200,
        Accepted = 202,
        BadRequest = 400,
        BadRequest400 = 400,
        Falha = 400,
        SAP00400 = 400,
        NotFound = 404,
        InternalServerError = 500,
        Erro = 500,
        ErroInterno = 500,
        SAP00500 = 500
    }
}
