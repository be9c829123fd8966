namespace Talledex.UAU.Cobrancas.Services.Data
{
    /// <summary>
    /// Marca a entidade raiz de um agregado, a que um repositório guarda.
    /// </summary>
    public interface IAggregateRoot
    {
    }
}
