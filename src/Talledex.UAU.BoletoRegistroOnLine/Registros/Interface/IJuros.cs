/*
 * Interest setting: start date and type, with separate value and percentage fields.
 */
using System;


namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface IJuros : IDisposable
  {
    DateTime Data { get; set; }
    string Tipo { get; set; }
    double Valor { get; set; }
    double Percentual { get; set; }
  }
}
