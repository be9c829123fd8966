/*
 * A billing instruction: its type and text, a day count held as a string, and a date.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface IInstrucao : IDisposable
  {
    string TipoInstrucao { get; set; }
    string InstrucaoCobranca { get; set; }
    string QuantidadeDias { get; set; }
    DateTime DataInstrucao { get; set; }

  }
}
