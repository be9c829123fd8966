/*
 * One discount entry: a date and a type, with both a value field and a percentage field.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface IGrupoDesconto : IDisposable
  {
    DateTime Data { get; set; }
    string Tipo { get; set; }
    double Valor { get; set; }
    double Percentual { get; set; }
  }
}
