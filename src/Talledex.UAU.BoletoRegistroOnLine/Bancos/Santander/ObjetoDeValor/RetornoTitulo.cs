using System.Collections.Generic;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor
{
  /// <summary>
  /// Answer of the registration: situation code ("00" registered), slip numbers and the error
  /// lines the bank returned.
  /// </summary>
  public class RetornoTitulo
  {
    public RetornoTitulo()
    {
      DescricaoErro = new List<string>();
    }

    public string Situacao { get; set; }
    public string CodigoBarras { get; set; }
    public string LinhaDigitavel { get; set; }
    public string NossoNumero { get; set; }
    public List<string> DescricaoErro { get; set; }
  }
}
