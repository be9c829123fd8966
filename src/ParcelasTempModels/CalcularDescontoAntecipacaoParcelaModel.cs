/// <summary>
/// Inputs for the early-payment discount on one instalment; the computed discount is returned in
/// Result.
/// </summary>
public class CalcularDescontoAntecipacaoParcelaModel
{
    public double DblValor { get; set; }
    public bool BlnAntecipado { get; set; }
    public System.DateTime DtmCalculo { get; set; }
    public int LngEmpresa { get; set; }
    public string StrObra { get; set; }
    public int LngNumVenda { get; set; }
    public int IntNumparc { get; set; }
    public int IntNumParcGer { get; set; }
    public string StrTipoParc { get; set; }
    public System.DateTime DtmVencimento { get; set; }
    public System.DateTime DtmProrrogacao { get; set; }        
    /// <summary>
    /// Both counts are short, unlike the int instalment numbers above, so values past 32767 do not
    /// fit.
    /// </summary>
    public short IntTotalParaQuitacao { get; set; }
    public short IntTotalParcelasSelecionadas { get; set; }
    public double Result { get; set; }
}
