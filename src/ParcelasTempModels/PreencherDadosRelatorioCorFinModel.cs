using System;

/// <summary>
/// Inputs for filling a financial correction report. The financing date is a string, unlike the
/// DateTime dates beside it, so it is not validated as a date here.
/// </summary>
public class PreencherDadosRelatorioCorFinModel
{
    public int LngEmpresa { get; set; }
    public string StrObra { get; set; }
    public int LngVenda { get; set; }
    public byte BytTipoIndice { get; set; }
    public DateTime DtmDataCalculo { get; set; }
    public DateTime DtmDataDaVenda { get; set; }
    public string StrDataFinanciamento { get; set; }
    public double DblValorPreFinanciamento { get; set; }

    public bool Result { get; set;}

}
