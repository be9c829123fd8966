/*
 * Holder summary with code, name, CPF and e-mail, all set by the caller.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.ContasReceber.Interfaces
{
    public interface IUnidadeTitularModel
    {
        int Codigo { get; set; }

        string Nome { get; set; }

        string CPF { get; set; }

        string Email { get; set; }
    }
}
