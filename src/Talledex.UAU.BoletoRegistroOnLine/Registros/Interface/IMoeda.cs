/*
 * Currency by CNAB code, with its quantity held as a string.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface IMoeda : IDisposable
  {
    string CodigoCnab { get; set; }
    string Quantidade { get; set; }
  }
}
