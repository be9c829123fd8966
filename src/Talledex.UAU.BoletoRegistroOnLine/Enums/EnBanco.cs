using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Enums
{
  /// <summary>
  /// Enumerador de bancos disponíveis
  /// </summary>
  [Flags]
  internal enum EnBanco
  {
    /// <summary>
    /// The values are the banks' numeric codes, not separate bits, so OR-ing members gives no
    /// meaningful combination.
    /// </summary>
    Caixa = 104,
    Itau = 341,
    Bradesco = 237,
    Santander = 33,
  }
}
