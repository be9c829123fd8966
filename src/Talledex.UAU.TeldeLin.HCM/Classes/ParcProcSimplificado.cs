using System;

namespace Talledex.UAU.TeldeLin.HCM.Classes
{
  /// <summary>
  /// Objeto pra extrair do formato XML as parcelas do lançamento do processo.
  /// </summary>
  public class ParcProcSimplificado
  {
    /// <summary>
    /// When processes are grouped, every merged value goes into the first instalment only.
    /// </summary>
    public DateTime Datavencimento { get; set; }
    public double Valor { get; set; }
  }
}
