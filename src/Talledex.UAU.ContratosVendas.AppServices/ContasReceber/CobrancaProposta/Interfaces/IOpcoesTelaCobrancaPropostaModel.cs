/*
 * Five independent boolean screen options; nothing here forces the two collection-pattern flags to
 * exclude each other.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.ContasReceber.CobrancaProposta.Interfaces
{
    public interface IOpcoesTelaCobrancaPropostaModel
    {
        bool IsImprimirBoleto { get; set; }

        bool IsEnviarEmail { get; set; }

        bool IsEnviarEmailProUAU { get; set; }

        bool IsPadraoCobrancaObra { get; set; }

        bool IsPadraoCobrancaParcela { get; set; }
    }
}
