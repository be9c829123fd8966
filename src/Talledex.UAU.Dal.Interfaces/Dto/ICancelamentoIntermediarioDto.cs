/*
 * Declares a disposable set of nine identifiers: banco is short, seuNumero and numeroBoleto are
 * long, pedidoNumero is a string and the rest are int.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ICancelamentoIntermediarioDto : IDisposable
    {
        int empresa { get; set; }
        int padraoCobranca { get; set; }
        short banco { get; set; }
        long seuNumero { get; set; }
        long numeroBoleto { get; set; }
        int ididc { get; set; }
        int idUnicoIntermediario { get; set; }
        int numeroIntermediario { get; set; }
        string pedidoNumero { get; set; }
    }
}
