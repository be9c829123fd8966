/*
 * Operation kinds; under [Flags], EnviarReenviar (3) equals Baixa | Inclusao, and Alteracao is
 * zero.
 */
using System;


namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  [Flags]
  public enum EnTipoOperacao
  {
    Alteracao = 0,
    Baixa = 1,
    Inclusao = 2,
    EnviarReenviar = 3
  }
}
