/// <summary>
/// Inputs for the discount on an instalment paid early, with the discounted value returned in
/// Result. IntEmpresa is short, while other models use an int company code.
/// </summary>
public class InserirDescontoParcelaAntecipacaoModel
{
    public double DblValorParc { get; set; }
    public System.DateTime DtCalculo { get; set; }
    public System.DateTime DtVencimento { get; set; }
    public System.DateTime DtInicioJuros { get; set; }
    public byte BytTipoCalc { get; set; }
    public double DblPorcVlrDesc { get; set; }
    public bool BlnHabitaSe { get; set; }
    public string StrObra { get; set; }
    public short IntEmpresa { get; set; }
    public double Result { get; set; }
}
