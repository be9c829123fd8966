using System.Collections.Generic;

namespace Talledex.UAU.TeldeLin.HCM.Interfaces
{
  /// <summary>Operações de sincronização contábil</summary>
  public interface ISincronizacaoContabeis : ISincronizadorHCM
  {
    /// <summary>
    /// Gera a contra partida dos lançamentos do HCM
    /// </summary>
    /// <param name="dadosTabelaContabeis">Dicionario contendo os dados das tabelas contábeis</param>
    List<Dictionary<string, string>> GerarContraPartidaHcm(List<Dictionary<string, string>> dadosTabelaContabeis);

    /// <summary>
    /// Filtra os lançamentos contabeis levando em consideração o parametro de integração HCM.Contábil.
    /// </summary>
    /// <returns>Lançamentos contabeis dentro do período determinado pelas configurações da integração HCM.Contábil</returns>
    List<Dictionary<string, string>> FiltrarDados();

    /// <summary>
    /// Método responsável por agrupar as pendências contábeis de acordo com os parâmetros do HCM
    /// </summary>
    /// <returns>Pendências agrupadas de acordo com os parâmetros do HCM</returns>
    List<Dictionary<string, string>> AgruparPendenciasContabeis();

    /// <summary>
    /// Returns the configured fields that apply to the company on the entry date, which is passed
    /// as text.
    /// </summary>
    List<string> VerificarConfiguracaoContabilVigente(int idEmpresa, string dtaLanc);

    /// <summary>
    /// Método responsável por retornar uma lista com as chaves conforme o padrão do HCM
    /// </summary>
    List<Dictionary<string, string>> AgruparPendenciasContabeisPadrao();

    /// <summary>
    /// Método responsável por retornar todas as chaves para gerenciar a particularidade de configuração do HCM
    /// </summary>
    /// <param name="camposConfigurados">Campos que devem ser mantidos de acordo com a configuração</param>
    List<Dictionary<string, string>> AgruparPendenciasContabeisConfigurado(List<string> camposConfigurados);

    /// <summary>
    /// Converte a lista de lançamentos contábeis em uma estrutura XML
    /// </summary>
    /// <param name="dadosImportacao">Lista de lançamentos contábeis contendo os dados dos lançamentos contábeis e da contrapartida no HCM</param>
    /// <returns>XML com todos os lançamentos</returns>
    string ConverterParaXml(List<Dictionary<string, string>> dadosImportacao);

    /// <summary>
    /// Builds the full account code from the fields of one entry, for the given company.
    /// </summary>
    string ObterContaCompleta(Dictionary<string, string> dict, int idEmpresa);
  }
}
