/*
 * One row of an occurrence table: a code, its abbreviation and its description, all set together
 * by the constructor and mutable afterwards.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Caixa.ObjetoDeValor
{
  public class TabelaDeOcorrencia
  {
    public TabelaDeOcorrencia(string codigo, string sigla, string descricao)
    {
      Codigo = codigo;
      Sigla = sigla;
      Descricao = descricao;
    }

    public string Codigo { get; set; }
    public string Sigla { get; set; }
    public string Descricao { get; set; }
  }
}
