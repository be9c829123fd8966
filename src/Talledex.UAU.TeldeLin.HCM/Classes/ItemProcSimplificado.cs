using System.Collections.Generic;

namespace Talledex.UAU.TeldeLin.HCM.Classes
{
  /// <summary>
  /// Objeto pra extrair do formato XML os itens do lançamento do processo.
  /// </summary>
  public class ItemProcSimplificado
  {
    /// <summary>
    /// Items from different processes are merged by CodItem when grouped. Quantidade or Preco is
    /// summed depending on G1G2.
    /// </summary>
    public string CodItem { get; set; }
    public double Preco { get; set; }
    public double Quantidade { get; set; }
    public string Unidade { get; set; }
    public decimal ValDiferenca { get; set; }
    public TypeSafeTipoInsumo Tipo { get; set; }
    public IList<VinculosPlanejamento> VinculosPL { get; set; }
    public EnumTipoControle G1G2 { get; set; }
  }
}
