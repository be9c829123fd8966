using System;

/// <summary>
/// Collects the rates, amounts and flags used to compute an instalment's value; the total is
/// returned in Result.
/// </summary>
public class RetornaValorDaParcelaModel
{
    public DateTime DtmDataRec { get; set; }
    /// <summary>
    /// The index vector and index plan are typed object, so their layout is checked only at run
    /// time.
    /// </summary>
    public object VetIdx { get; set; }
    public bool BlnComPlano { get; set; }
    public object VetPlanoIdx { get; set; }
    public double DblJurosParcela { get; set; }
    public double DblCorrecao { get; set; }
    public double DblJuroAtraso { get; set; }
    public double DblMulta { get; set; }
    public string StrCampoValor { get; set; }
    public double DblTxJuros { get; set; }
    public double DblTxCorrecao { get; set; }
    public double DblTxJuroAtra { get; set; }
    public double DblTxMulta { get; set; }
    public double DblCorrecaoNObrig { get; set; }
    public double DblTxCorrecaoNObrig { get; set; }
    public double DblResiduo { get; set; }
    public DateTime DtmCorrecao { get; set; }
    public bool BlnValorPresente { get; set; }
    public double DblDescAdiantamento { get; set; }
    public double DblCorrecaoAtr { get; set; }
    public double DblTxCorrecaoAtr { get; set; }
    public double DblCorrecaoEmb { get; set; }
    public double DblTxCorrecaoEmb { get; set; }
    public bool BlnPeriodoAniversContr { get; set; }
    public double DblPrincReal { get; set; }
    public double DblJurosReal { get; set; }
    public double DblTaxaBoleto { get; set; }
    public double DblValorIndice { get; set; }
    public double DblValDescontoCusta { get; set; }
    public double DblValDescImposto { get; set; }
    /// <summary>
    /// These two names begin with Dlb, not Dbl, and must be used exactly as spelled.
    /// </summary>
    public double DlbJurosAtrResiduo { get; set; }
    public double DlbMultaResiduo { get; set; }
    public object VetCalculoDetalhado { get; set; }
    public bool BlnTemIndiceData { get; set; }
    public double Result { get; set; }
}
