using Talledex.UAU.BoletoRegistroOnLine.Retornos.Interface;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  /// <summary>
  /// Entry point for online registration. Authentication data is supplied before registering.
  /// </summary>
  public interface IRegistroBoletoService
  {
    #region Métodos

    /// <summary>
    /// Registra um boleto em tempo real no banco informado com base no objeto genérico recebido.
    /// </summary>
    /// <param name="boletoGenerico">Os dados não são aceitos nulos, alguns dados são obrigatórios para cada banco ou tipo de produto(Verifique a documentação).</param>
    /// <returns> IRetorno </returns>
    /// <exception cref="Mensagens de Erro">O objeto Retorno.Logs</exception>
    /// <exception cref="Falha de conexão e retorno"></exception>
    IRetorno RegistrarBoletoOnLine(IBoletoGenerico boletoGenerico);

    /// <summary>
    ///  Adicionar informações para autenticação.
    /// </summary>
    /// <param name="clientId">É obrigatório passar qualidade de texto.</param>
    /// <param name="clientSecret">É obrigatório passar qualidade de texto.</param>
    /// <param name="urlAutenticacao">É obrigatório passar qualidade de texto.</param>
    /// <param name="chaveBanco">É obrigatório passar qualidade de texto.</param>
    void AddInfoAutenticacao(string clientId, string clientSecret, string urlAutenticacao, string chaveBanco);


    /// <summary>
    /// Adicionar informações para autenticação v2.
    /// </summary>
    /// <param name="clientId">É obrigatório passar qualidade de texto.</param>
    /// <param name="clientSecret">É obrigatório passar qualidade de texto.</param>
    /// <param name="certificadoBase64">É obrigatório passar qualidade de texto.</param>
    /// <param name="urlAutenticacao">É obrigatório passar qualidade de texto.</param>
    void AddInfoAutenticacaoV2(string clientId, string clientSecret, string certificadoBase64, string urlAutenticacao);
    #endregion
  }
}
