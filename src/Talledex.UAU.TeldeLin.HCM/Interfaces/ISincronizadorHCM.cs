using System;

namespace Talledex.UAU.TeldeLin.HCM.Interfaces
{

  /// <summary>Operações de sincronização</summary>
  public interface ISincronizadorHCM
  {
    /// <summary>Retorna url no formato {http|https}://{URL}:{Port}/{Path}/integracao.wsdl conforme parâmetros do HCM integração</summary>
    string UrlWebservice();

    /// <summary>Verifica se a conexão é possivel, retorna true caso conexão feita com sucesso, caso contrário retorna false.</summary>
    /// <param name="str">Resposta do servidor em formato str.</param>
    bool TesteConexao(out string str);

    /// <summary>Inicia o processo de integração.</summary>
    void Sincronizar(string usuario);

    /// <summary>
    /// Retorna os logs de execução.
    /// </summary>
    string ObtenhaLogRetorno();

    /// <summary>
    /// Obtem a parte final da execução na mensagem
    /// </summary>
    string ObtenhaFooterExecucao(int? empresa = null);

    /// <summary>
    /// Ends the run. An exception, if given, is the error that ended it.
    /// </summary>
    void Finalize(Exception ex = null);
  }
}
