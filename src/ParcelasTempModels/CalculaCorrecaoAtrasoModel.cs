/// <summary>
/// Inputs and output for late-payment correction of one instalment. The index plan, the detailed
/// calculation and DblValorCorrecaoAtr are typed as object or set on the model so results can come
/// back through the same instance.
/// </summary>
public class CalculaCorrecaoAtrasoModel
{
    public double DblValorCorrecaoAtr { get; set; }
    public System.DateTime DtmDataRecebimento { get; set; }
    public System.DateTime DtmDataVencimento { get; set; }
    public double DblValorParcela { get; set; }
    public string StrIdxParc { get; set; }
    public string StrTipoIdx { get; set; }
    public bool BlnComPlano { get; set; }
    /// <summary>
    /// Typed as object, so any shape can be assigned and the compiler checks nothing; the caller
    /// and the calculation must agree on its layout.
    /// </summary>
    public object VetPlanoIdx { get; set; }
    public short IntRetroagir { get; set; }
    public short IntGrupoIdx { get; set; }
    public short IntCarencia { get; set; }
    public double DblValorIdxCorrecaoAtr { get; set; }
    public byte BytTpVldFer { get; set; }
    public short IntCodEmp { get; set; }
    public string StrCodObr { get; set; }
    public bool BlnCorrProRata { get; set; }
    public byte BytTipoIdx { get; set; }
    /// <summary>
    /// Also typed object, filled or read by the calculation, so its layout is not checked at
    /// compile time.
    /// </summary>
    public object VetCalculoDetalhado { get; set; }
    public bool BlnCorrecaoCrescente { get; set; }
    public byte BytTipoCorrecao { get; set; }
    public bool BlnCorrecaoAtrasoPerson { get; set; }
    public bool BlnTemIndiceData { get; set; }
    public System.DateTime DtmBaseResiduo { get; set; }
    public System.DateTime DtmPrimeiroReajuste { get; set; }
}
