/*
 * Late-fee setting, the same shape as IJuros: date, type, value and percentage.
 */
using System;


namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface IMulta : IDisposable
  {
    DateTime Data { get; set; }
    string Tipo { get; set; }
    double Valor { get; set; }
    double Percentual { get; set; }
  }
}
