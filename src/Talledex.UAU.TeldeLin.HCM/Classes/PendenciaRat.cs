/*
 * Points at one pendency, optionally narrowed to one rateio when CodRateio is set, with title and
 * company alongside; the parameterless constructor leaves every field at its default.
 */
namespace Talledex.UAU.TeldeLin.HCM.Classes
{
  public class PendenciaRat
  {
    public int CodPendencia { get; set; }

    public PendenciaRat()
    {

    }
    public PendenciaRat(int codPendencia, int? codRateio = default)
    {
      CodPendencia = codPendencia;
      CodRateio = codRateio;
    }
    public int? CodRateio { get; set; }
    public string Titulo { get; set; }
    public int Empresa { get; set; }
  }
}
