/*
 * Declares int codes, two long identifiers and a DataInicial/DataFinal pair. Both dates are
 * non-nullable, so an unset bound reads as DateTime.MinValue.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IConsultaCobIntermediarioDto
    {
        int CodigoIntermediario { get; set; }
        int CodigoBanco { get; set; }
        int CodigoEmpresa { get; set; }
        int CodigoPadraoCobranca { get; set; }
        long IdUnicoBoleto { get; set; }
        long SeuNumero { get; set; }
        DateTime DataInicial { get; set; }
        DateTime DataFinal { get; set; }
        int LocalOrigemProcessamento { get; set; }
    }
}
