/// <summary>
/// Query keys for the total interest of one instalment, with the sum returned in Result.
/// StrNumVenda is a string here while other models carry the sale number as an int.
/// </summary>
public class CalculaTotJurosModel
{
    public string StrObra { get; set; }
    public string StrNumVenda { get; set; }
    public int LngEmpresa { get; set; }
    public short IntNumparc { get; set; }
    public short IntNumParcGer { get; set; }
    public short IntTipoParcela { get; set; }
    public byte BytTipoConsulta { get; set; }

    public double Result { get; set; }
}
