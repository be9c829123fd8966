using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor
{
  /// <summary>
  /// Fine, interest, discount, rebate, protest, write-off and payment rules of a slip.
  /// </summary>
  public class InstrucoesDoTitulo
  {
    public double PercentualMulta { get; private set; }
    public int DiasMulta { get; private set; }
    public double PercentualJuros { get; private set; }
    public TipoDesconto TipoDesconto { get; private set; }
    public double ValorDesconto { get; private set; }
    public DateTime? DataLimiteDesconto { get; private set; }
    public double ValorAbatimento { get; private set; }
    public TipoProtesto TipoProtesto { get; private set; }
    public int DiasProtesto { get; private set; }
    public int DiasBaixa { get; private set; }
    public TipoPagamento TipoPagamento { get; private set; }
    public int QuantidadeParciais { get; private set; }
    public TipoValor TipoValor { get; private set; }
    public double ValorPercentualMinimo { get; private set; }
    public double ValorPercentualMaximo { get; private set; }

    public InstrucoesDoTitulo(double percentualMulta, int diasMulta, double percentualJuros, TipoDesconto tipoDesconto,
                              double valorDesconto, DateTime? dataLimiteDesconto, double valorAbatimento, TipoProtesto tipoProtesto,
                              int diasProtesto, int diasBaixa, TipoPagamento tipoPagamento, int quantidadeParciais, TipoValor tipoValor,
                              double valorPercentualMinimo, double valorPercentualMaximo)
    {
      PercentualMulta = percentualMulta;
      DiasMulta = diasMulta;
      PercentualJuros = percentualJuros;
      TipoDesconto = tipoDesconto;
      ValorDesconto = valorDesconto;
      DataLimiteDesconto = dataLimiteDesconto;
      ValorAbatimento = valorAbatimento;
      TipoProtesto = tipoProtesto;
      DiasProtesto = diasProtesto;
      DiasBaixa = diasBaixa;
      TipoPagamento = tipoPagamento;
      QuantidadeParciais = quantidadeParciais;
      TipoValor = tipoValor;
      ValorPercentualMinimo = valorPercentualMinimo;
      ValorPercentualMaximo = valorPercentualMaximo;
    }
  }
}
