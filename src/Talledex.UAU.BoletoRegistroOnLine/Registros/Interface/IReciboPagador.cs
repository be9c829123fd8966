/*
 * One message line for the payer's receipt; a boleto holds a list of them.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface IReciboPagador : IDisposable
  {
    string Mensagem { get; set; }
  }
}
