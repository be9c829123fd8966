/*
 * Extends the same Pix query fields that DTOConsulta declares with the keys of one sale
 * installment: type, obra, sale number, installment number and general installment number. Both
 * classes implement IDTOConsulta, so code written against that interface can accept either, but
 * only this one carries the installment keys.
 */
using System;
using Talledex.UAU.Cobranca.Services.Interfaces;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class DTOPixPorParcelas : IDTOConsulta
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

        /// <summary>
        /// The installment keys are not part of IDTOConsulta as used here, so callers reach them
        /// only through this concrete type.
        /// </summary>
        public string? TipoParcela { get; set; }
        public string? Obra { get; set; }
        public int NumeroVenda { get; set; }
        public int NumeroParcela { get; set; }
        public int NumeroParcelaGeral { get; set; }
    }
}
