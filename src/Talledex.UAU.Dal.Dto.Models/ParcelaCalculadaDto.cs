/*
 * Carries one calculated installment for a sale as a plain property bag that implements
 * IParcelaCalculada, with no logic, constructor or validation. Code that works out the amounts
 * sets these properties, and readers get them back through the interface.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
  /// <summary>
  /// Implements IParcelaCalculada directly, so its shape follows that interface's members.
  /// </summary>
  public class ParcelaCalculadaDto : IParcelaCalculada
  {
    /// <summary>
    /// Both flags default to false, so a calculation that never sets them cannot be told apart from
    /// one that set them false.
    /// </summary>
    public bool blnIndiceData { get; set; }
    public bool blnPeriodoAniversContr { get; set; }
    /// <summary>
    /// The amounts and rates are double, while other DTOs here use decimal for money, so mixing the
    /// two needs an explicit cast in C#.
    /// </summary>
    public double dblDistDescAntecipAVP { get; set; }
    public double dblValCorrecao { get; set; }
    public double dblValCorrecaoAtr { get; set; }
    public double dblValCorrecaoEmb { get; set; }
    public double dblValCorrecaoNObrig { get; set; }
    public double dblValDescAdiantamento { get; set; }
    public double dblValDescImposto { get; set; }
    public double dblValDescontoCusta { get; set; }
    public double dblValIndice { get; set; }
    public double dblValJuroAtraso { get; set; }
    public double dblValJurosAtrResiduo { get; set; }
    public double dblValJurosParcela { get; set; }
    public double dblValJurosReal { get; set; }
    public double dblValMulta { get; set; }
    public double dblValMultaResiduo { get; set; }
    public double dblValorParcela { get; set; }
    public double dblValPrincParcela { get; set; }
    public double dblValPrincReal { get; set; }
    public double dblValResiduo { get; set; }
    public double dblValTaxaBoleto { get; set; }
    public double dblValTxCorrecao { get; set; }
    public double dblValTxCorrecaoAtr { get; set; }
    public double dblValTxCorrecaoEmb { get; set; }
    public double dblValTxCorrecaoNObrig { get; set; }
    public double dblValTxJuroAtra { get; set; }
    public double dblValTxJuros { get; set; }
    public double dblValTxMulta { get; set; }
    /// <summary>
    /// DateTime cannot be null, so an unset date reads as DateTime.MinValue rather than null.
    /// </summary>
    public DateTime dtmDataCalculo { get; set; }
    public DateTime dtmDataVisao { get; set; }
    public DateTime Data_prc { get; set; }
    /// <summary>
    /// Unset identifiers read as 0, which can look like a real company, sale or installment number.
    /// </summary>
    public int lngEmpresa { get; set; }
    public int lngNumParcela { get; set; }
    public int lngNumParcelaGeral { get; set; }
    public int lngNumVenda { get; set; }
    /// <summary>
    /// Strings have no initializer, so every string property here starts as null.
    /// </summary>
    public string strObra { get; set; }
    public string strTipo { get; set; }
    public string CapCorrecao_Prc { get; set; }
    public string CapJuros_Prc { get; set; }
    public string Cap_prc { get; set; }
    /// <summary>
    /// This is the only nullable number in the class, so null here means the value is absent, which
    /// is different from 0.
    /// </summary>
    public int? NumPcb_prc { get; set; }
    public string CapMulta_Prc { get; set; }
    public string CapJurosAtr_Prc { get; set; }
    public string CapCorrecaoAtr_Prc { get; set; }
    public string CapDescontoAntec_Prc { get; set; }
    public string CapTaxaBol_prc { get; set; }
    public string CapDescontoCusta_prc { get; set; }
    public string CapAcrescimo_Prc { get; set; }
    public string CapDesconto_Prc { get; set; }
    public string CapRepasse_Prc { get; set; }
    public string CapDescontoCondicional_prc { get; set; }
    public string VcpfStatus { get; set; }
  }
}
