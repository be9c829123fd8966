using System;

/// <summary>
/// Options for building a temporary receivables table. These defaults apply when a caller leaves
/// the properties unset.
/// </summary>
public class MontaTabelaTemporariaAReceberModel
{
    public string StrEmpresaObra { get; set; }
    public bool BlnReaj { get; set; }
    public bool BlnAntecipado { get; set; }
    public string StrNomeTab { get; set; }
    public DateTime DtmDataReaj { get; set; }
    public DateTime DtmDataIni { get; set; }
    public DateTime DtmDataFim { get; set; }
    public string StrNumVenda { get; set; }
    public string StrNomeCliente { get; set; }
    public bool BlnProUau { get; set; }
    public bool BlnUsaDataProrrogacao { get; set; }
    public bool BlnDtVenc { get; set; }
    /// <summary>
    /// Defaults to true, so the residue is summed unless a caller turns it off.
    /// </summary>
    public bool BlnSomaResiduo { get; set; } = true;
    public byte BytQualData { get; set; } = 1;
    /// <summary>
    /// Starts as an empty string rather than null, so it can be concatenated without a null check.
    /// </summary>
    public string StrFiltroComplementar { get; set; } = "";
    public byte BytPropostaVenda { get; set; }
}
