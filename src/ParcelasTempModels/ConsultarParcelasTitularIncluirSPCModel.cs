/// <summary>
/// Filters for instalments of a holder to be sent to the debtor registry. The overdue-day ranges
/// are short, so values above 32767 cannot be set.
/// </summary>
public class ConsultarParcelasTitularIncluirSPCModel
{
    public short IntAtrasoNouMaisDias { get; set; }
    public short IntAtrasoNaNDiasInicio { get; set; }
    public short IntAtrasoNaNDiasFim { get; set; }
    public short IntMaiorAtrasoNDias { get; set; }
    public short IntQtdeParcelasAtrasadas { get; set; }
    public bool BlnfiltrarPorTitularPrincipal { get; set; }
    public string StrTitular { get; set; }
    public string StrEmpObr { get; set; }
    public bool BlnNaoBuscaCustas { get; set; }
    /// <summary>
    /// Typed object, so callers must cast it to whatever the query fills in.
    /// </summary>
    public object Result { get; set; }
}
