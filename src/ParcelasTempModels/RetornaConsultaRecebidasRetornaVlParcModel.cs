/// <summary>
/// Carries the principal value of a received instalment, with a string Result.
/// </summary>
public class RetornaConsultaRecebidasRetornaVlParcModel
{
    public double DblValorPrincipal { get; set;} 
    public string Result { get; set; }
}
