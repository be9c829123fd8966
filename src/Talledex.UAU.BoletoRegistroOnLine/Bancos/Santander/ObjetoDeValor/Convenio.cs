namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor
{
  /// <summary>
  /// Bank and agreement codes of the beneficiary.
  /// </summary>
  public class Convenio
  {
    public int CodigoBanco { get; private set; }
    public int CodigoConvenio { get; private set; }

    public Convenio(int codigoBanco, int codigoConvenio)
    {
      CodigoBanco = codigoBanco;
      CodigoConvenio = codigoConvenio;
    }
  }
}
