/// <summary>
/// Carries the company whose early-payment discount setting is looked up, and the boolean answer in
/// Result.
/// </summary>
public class BuscaConfigDescontoPorAntecipacaoModel
{
    public int LngEmpresa { get; set; }
    public bool Result { get; set; }

}
