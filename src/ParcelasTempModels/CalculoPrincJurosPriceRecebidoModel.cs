/// <summary>
/// RsDataClone is typed object, so its contents are not checked at compile time; the real principal
/// and interest figures are returned in the two double properties.
/// </summary>
public class CalculoPrincJurosPriceRecebidoModel
{
    public object RsDataClone { get; set; }

    public bool BlnJurContrato { get; set; }
    
    public double DblPrincReal { get; set; }

    public double DblJurosReal { get; set; }
    
}
