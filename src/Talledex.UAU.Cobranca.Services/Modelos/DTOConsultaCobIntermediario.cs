/*
 * Holds the keys for querying a charge at an intermediary by unique boleto id or SeuNumero within
 * DataInicial to DataFinal. Here LocalOrigemProcessamento and SeuNumero are plain numbers, not an
 * enum or a string.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class DTOConsultaCobIntermediario : IConsultaCobIntermediarioDto
    {
        public int CodigoIntermediario { get; set; }
        public int CodigoBanco { get; set; }
        public int CodigoEmpresa { get; set; }
        public int CodigoPadraoCobranca { get; set; }
        public long IdUnicoBoleto { get; set; }
        public int LocalOrigemProcessamento { get; set; }
        public long SeuNumero { get; set; }
        public DateTime DataInicial { get; set; }
        public DateTime DataFinal { get; set; }
    }
}
