/*
 * Two proxy contracts: IAgruparProxy reads a configuration and stores, fetches and clears a
 * string-to-string dictionary for GerarBoletoAgrupadoAtualizadas, while IConfiguracoesUAUProxy
 * reads a per-company configuration of a given type.
 */
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.Proxy
{
    public interface IAgruparProxy
    {
        string ConsultarConfiguracao(string configuracao);
        void InserirConfiguracaoGerarBoletoAgrupadoAtualizadas(Dictionary<string, string> dicionario);
        Dictionary<string, string> BuscarDicionarioConfiguracaoGerarBoletoAgrupadoAtualizadas();
        void LimparConfiguracaoGerarBoletoAgrupadoAtualizadas();
    }

    public interface IConfiguracoesUAUProxy
    {
        string ConsultaConfigEmpresa(short empresa, string configuracao, string tipo);
    }
}
