/*
 * Three string key fields for an HCM record; ChaveDepHCM extends them with NumDep.
 */
namespace Talledex.UAU.TeldeLin.HCM.Classes
{
  public class ChaveFuncHCM
  {
    public string NumEmp { get; set; }
    public string TipCol { get; set; }
    public string NumCad { get; set; }
  }

  public class ChaveDepHCM : ChaveFuncHCM
  {
    public string NumDep { get; set; }
  }
}
