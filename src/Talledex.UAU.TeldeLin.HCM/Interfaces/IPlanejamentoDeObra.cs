using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;
using System.Text;

namespace Talledex.UAU.TeldeLin.HCM.Interfaces
{
  public interface IPlanejamentoDeObra
  {
    /// <summary>Lista planejamento de obra que estarão vigentes na data do movimento</summary>
    IEnumerable<IInsumosVinculoHCM> BuscarPlanejamentoObra(string usuarioLogado);

    /// <summary>
    /// Returns the planning entries to check a new input against.
    /// </summary>
    IEnumerable<IInsumosVinculoHCM> BuscarPlanejamentoObraParaValidacao(IInsumosVinculoHCM novoInsumo);

    IInsumosVinculoHCM CreateNew();

    IInsumosGeral CreateNewInsumoGeral();

    IObras CreateNewObras();

    /// <summary>Grava insumo de planejamento de acordo com o dto passado na função</summary>
    ///<returns>Retorna o valor igual a 0 caso sucesso e -1 caso erro</returns>
    int GravarPlanejamentoDeObra<T>(T value, string usuarioLogado)
      where T : class, IInsumosVinculoHCM;
    /// <summary>Grava insumo de planejamento de acordo com o dto passado na função</summary>
    ///<returns>Retorna o valor igual a 0 caso sucesso e -1 caso erro</returns>
    int AlterarPlanejamentoDeObra(IInsumosVinculoHCM value, string usuarioLogado);

    /// <summary>
    /// Deleta insumo de planejamento de acordo com o id passado na função
    /// </summary>
    int DeletePlanejamentoDeObra(int IdInsumosVinculoHCM);

    /// <summary>
    /// All inputs from the general catalogue for the sites the user can see.
    /// </summary>
    IEnumerable<IInsumosGeral> BuscarInsumosGeralObraHcm(string usuarioLogado);

    IEnumerable<IObras> BuscarObrasPorEmpresa(string usuarioLogado, short? idEmpresa);


    /// <summary>
    /// Returns a message describing the validation result for the new input.
    /// </summary>
    string ValidarPlanejamento<T>(T novoInsumo) where T : class, IInsumosVinculoHCM;

    /// <summary>
    /// When true, the planning entry has payment processes attached.
    /// </summary>
    bool VerificaSePossuiProcessoDePagamento<T>(T item) where T : class, IInsumosVinculoHCM;

    /// <summary>
    /// Problems are appended to errorLog instead of being thrown.
    /// </summary>
    IEnumerable<ICargosHCM> BuscarCargosHcm(ref StringBuilder errorLog);
  }
}
