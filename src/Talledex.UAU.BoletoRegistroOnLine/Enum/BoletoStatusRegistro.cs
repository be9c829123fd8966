namespace Talledex.UAU.BoletoRegistroOnLine.Enum
{
  /// <summary>
  /// Registration status set by a bank service when the registration could not be completed.
  /// Same number as EnStatusRegistro.Recusado.
  /// </summary>
  public enum BoletoStatusRegistro
  {
    Erro = 8
  }
}
