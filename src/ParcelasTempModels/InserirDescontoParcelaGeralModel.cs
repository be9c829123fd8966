/// <summary>
/// Applies a percentage discount to an instalment value; the outcome comes back in Result.
/// </summary>
public class InserirDescontoParcelaGeralModel
{
    public double DblValorParc { get; set; }
    public double DblPorcVlrDesc { get; set; }
    public double Result { get; set; }
}
