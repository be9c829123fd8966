namespace Talledex.UAU.TeldeLin.HCM.Interfaces
{
  /// <summary>
  /// Synchronizes the HCM financial pendencies (titles) into UAU payment processes.
  /// </summary>
  public interface ISincronizacaoFinanceira : ISincronizadorHCM
  {
  }
}
