/*
 * Wraps one payer email address so it can sit in a list.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface IGrupoEmailPagador : IDisposable
  {
    string Email { get; set; }
  }
}
