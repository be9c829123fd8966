using System.Collections.Generic;

namespace Talledex.UAU.TeldeLin.HCM.Interfaces
{
  /// <summary>Operações para integração HCM</summary>
  public interface IUtilFinancHcmParaDadosProcIntegracao
  {

    /// <summary>Operação de integração com processos de pagamento.</summary>
    string ProcessarPendenciasHcm(string user);

    /// <summary>Operação de integração criando processos de pagamento, de forma manual.</summary>
    string ProcessarPendenciaHcmManual(IEnumerable<short> CodCifManual, IEnumerable<int> idsPendencia, string usuario);

    /// <summary>
    /// Verifica se o agrupamento de pendencias está ativado
    /// </summary>
    /// <param name="cifList">Lista de codigo cif </param>
    /// <param name="usuario"></param>
    bool VerificarSeAgruparPendencias(IEnumerable<short?> cifList, string usuario);

    /// <summary>
    /// Faz a validação verificando se tem algo no registro, caso não possua força a ter como padrão a URL do webservices.asmx
    /// </summary>
    bool ValidaConfigWebService();

    /// <summary>
    /// Verifica se o processo de pagamento esta agrupado
    /// </summary>
    /// <param name="numproc">Código do processo (numproc)</param>
    /// <param name="obra">Código da obra (codccu)</param>
    /// <param name="empresa">Código da empresa (numemp)</param>
    /// <returns>Pendencia agrupada (true/false)</returns>
    bool VerificarAgrupamento(string numproc, string obra, string empresa);

    /// <summary>
    /// Atualiza dados de emissão, banco, forma, tipo, conta, convenio de um processo de pagamento 
    /// </summary> 
    /// <param name="banco"> Código do banco da empresa </param>
    /// <param name="conta"> Código da conta do banco da empresa </param> 
    /// <param name="forma"> Código da forma de pagamento </param> 
    /// <param name="tipo"> Código do tipo de pagamento </param> 
    /// <param name="emissao"> Código do tipo de emissão </param> 
    /// <param name="empresa"> Código da empresa (numemp)</param>
    /// <param name="obra"> Código da obra (codccu)</param>
    /// <param name="numproc"> Código do processo (numproc)</param>
    /// <param name="user"> Código do usuário</param>
    /// <param name="TipoAtualizacao"> Tipo para atualizar </param>
    /// <returns> Atualizado (true/false) </returns>
    bool AtualizarFormaPagamento(string banco, string conta, string forma, string tipo, string emissao, string empresa, string obra, string numproc, string user, byte TipoAtualizacao, string convenio);

    /// <summary>
    /// Verifica a forma e o tipo do processo de pagamento agrupado (LIFO) 
    /// </summary> 
    /// <param name="empresa"> Código da empresa (numemp)</param>
    /// <param name="obra"> Código da obra (codccu)</param>
    /// <param name="numproc"> Código do processo (numproc)</param>
    bool ValidarFormaTipoProcessoAgrupado(string obra, string numproc, string empresa);
  }
}
