/*
 * Contract for the UAU API integration: checking an address, an installation with a token and a
 * user login, and reading and saving the stored address and user. It also switches the integration
 * on or off.
 */
using Talledex.UAU.Seguranca.UauAPIs;

namespace Talledex.UAU.Seguranca.Interfaces.UauAPIs
{
    public interface IConfiguracao
    {
        ConfiguracaoResultado ValidarEnderecoApi(string enderecoUrl);

        ConfiguracaoResultado ValidarInstalacaoApi(string enderecoUrl, string tokenAutenticacao);

        ConfiguracaoResultado AutenticarUsuarioUau(string enderecoUrl, int metodoLogin, string usuarioAtual, string senhaAtual);

        bool ValidarUsuarioSenhaUau(string usuario, string senha);

        bool ExisteUauApiAtiva();

        string ConsultarEnderecoUrlApi();

        string ConsultarUsuarioApi();

        bool GravarConfiguracao(string enderecoUrl, string usuario);

        void AtivarIntegracao();

        void DesativarIntegracao();
    }
}
