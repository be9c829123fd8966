/*
 * Contract for the CBS/IBS rate manager. It reads cities, states and registered rates, and has one
 * save per table (CBS, state IBS, municipal IBS), each taking the rows to keep and the rows to
 * delete.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Fiscal.Impostos.Aliquotas
{
    public interface IGerenciadorAliquotasCBSIBS
    {
        List<ITabCBSIBSDto> ConsultarAliquotasCadastradas();
        void GravarTabCBS<T>(List<T> aliquotas, List<T> excluir) where T : class, ITabCBS;
        void GravarTabIBSMunicipal<T>(List<T> aliquotas, List<T> excluir) where T : class, ITabIBSMunicipal;
        void GravarTabIBSEstadual<T>(List<T> aliquotas, List<T> excluir) where T : class, ITabIBSEstadual;
        List<ICidades> BuscarCidades();
        List<ICadastroUF> BuscarUfs();
    }
}
