namespace Talledex.UAU.TeldeLin.HCM.Enums
{
  /// <summary>
  /// Operação realizada em cada chave.
  /// </summary>
  public enum EnumStatusExecucaoHCM
  {
    /// <summary>
    /// Order matters because the values follow declaration order, 0 to 2.
    /// </summary>
    SUCESSO,
    ADVERTENCIA,
    ERRO
  }
}
