/*
 * Agency and account for a debit, with the account check digit kept apart.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface IDebito : IDisposable
  {
    string Agencia { get; set; }
    string Conta { get; set; }
    string DigitoVerificadorConta { get; set; }
  }
}
