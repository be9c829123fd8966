/*
 * What to do after the due date, and after how many days.
 */
using System;


namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface IPosVencimento : IDisposable
  {
    string Acao { get; set; }
    int NumeroDias { get; set; }
  }
}
