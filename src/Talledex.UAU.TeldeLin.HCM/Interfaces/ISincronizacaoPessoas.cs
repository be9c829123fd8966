using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.DicionarioDePara;
using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;
using System.Collections.Generic;

namespace Talledex.UAU.TeldeLin.HCM.Interfaces
{
  /// <summary>
  /// Operações de sincronização de pessoas
  /// </summary>
  public interface ISincronizacaoPessoas : ISincronizadorHCM
  {
    /// <summary>
    /// Verifica se existe uma pessoa vinculada
    /// </summary>
    /// <param name="cod_pes">Codigo da pessoa a ser verificado se possui vinculo.</param>
    bool ExisteVinculoPessoa(string cod_pes);
    /// <summary> Faz o tratamento dos dados informando nas contas barrarias e informações de transferência dos funcionários. </summary>
    /// <param name="value"> Dados da conta do funcionário no HCM</param>
    /// <param name="phcm">Objeto identificador do funcionário a inserir as informações de conta informados do HCM para a pessoa no UAU</param>
    void TrataInformacoesConta(IDictionary<string, string> value, PessoaComumHcmInfo phcm, bool funcionario = true);
    /// <summary>
    /// Handles PIX data in the same way as bank account data.
    /// </summary>
    void TrataInformacoesPIX(IDictionary<string, string> value, PessoaComumHcmInfo phcm, bool funcionario = true);

    //Não necessariamente precisar passar as pendencias de dependentes porque é possivel pegar pelo númproc de de cada funcionario
    void DistribuirPendFunc(Dictionary<ChaveFuncHCM, integracoesConsultarPendenciasOutOcorrencia> ListaInsert, Dictionary<ChaveFuncHCM, string> ListaDelete, integracoesConsultarPendenciasOutOcorrencia[] pendenciasFun, bool trataListaItens = false);
  }
}
