/*
 * Loads and registers a ConfigAWSS3 keyed by a service-name string and returns the resulting
 * configuration.
 */
using System.ServiceModel;

namespace Talledex.UAU.Infra.Arquivos.Interfaces.Integracao.Armazenamento
{
    public interface IGerenciadoraAWSS3Service
    {
        ConfigAWSS3 CarregarDados(string servico);

        ConfigAWSS3 CadastrarAWSS3(ConfigAWSS3 novoAWSS3, string servico);
    }
}
