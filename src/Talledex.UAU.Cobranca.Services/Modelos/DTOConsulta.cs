/*
 * Holds the filter for a Pix charge query: bank, company and billing pattern keys, a TxId or
 * chave, a date window from Inicio to Termino, the query type, status, a webhook URL and the
 * processing origin.
 */
using System;
using Talledex.UAU.Cobranca.Services.Interfaces;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class DTOConsulta : IDTOConsulta
    {
        public int CodigoBanco { get; set; }
        public int CodigoEmpresa { get; set; }
        public int CodigoPadraoCobranca { get; set; }
        public string? TxId { get; set; }
        public DateTime Inicio { get; set; }
        public DateTime Termino { get; set; }
        public int TipoConsulta { get; set; }
        public string? chave { get; set; }
        public string? Status { get; set; }
        public string? webHookUrl { get; set; } // Url para ser chamada ao ocorrer os eventos "INCLUIDA" e "CONCLUIDA"
        public EnLocalOrigemProcessamento LocalOrigemProcessamento { get; set; }
    }
}
