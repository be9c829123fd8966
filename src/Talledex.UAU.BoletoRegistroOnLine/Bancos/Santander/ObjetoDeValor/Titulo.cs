using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor
{
  /// <summary>
  /// The slip itself: value, kind, numbers, dates and its instructions.
  /// </summary>
  public class Titulo
  {
    public double Valor { get; private set; }
    public Especie Especie { get; private set; }
    public string NossoNumero { get; private set; }
    public string SeuNumero { get; private set; }
    public DateTime DataVencimento { get; private set; }
    public DateTime DataEmissao { get; private set; }
    public InstrucoesDoTitulo Instrucoes { get; private set; }
    public bool Pix { get; private set; }

    public Titulo(double valor, Especie especie, string nossoNumero, string seuNumero, DateTime dataVencimento,
                  DateTime dataEmissao, InstrucoesDoTitulo instrucoes, bool pix)
    {
      Valor = valor;
      Especie = especie;
      NossoNumero = nossoNumero;
      SeuNumero = seuNumero;
      DataVencimento = dataVencimento;
      DataEmissao = dataEmissao;
      Instrucoes = instrucoes;
      Pix = pix;
    }
  }
}
