namespace Talledex.UAU.Fiscal.Impostos.Bases
{
    /// <summary>
    /// Validator of the entities of type T.
    /// </summary>
    public interface IValidacaoDados<T> : IValidacaoDados
    {
    }
}
