/*
 * Fetches the events between the filter's start and end for its user through an events manager,
 * and turns the result's first table into a list of the caller's event model type.
 */
namespace Talledex.UAU.Geral.AppService.ListaEventos
{
    using System.Collections.Generic;
    using Talledex.UAU.AppService.Core.AppInicialize;
    using Comp;
    using Repositorio;
    using Geral.AppService.ListaEventos.Interfaces;

    public class ListaEventosService : ServicesBase
    {
        /// <summary>
        /// Created with the service object and reused by each of its queries.
        /// </summary>
        GerEventos oGerEventos = new GerEventos();

        public List<T> ConsultarListaEventos<T>(IFiltroListaEventos data) where T : class, IListaEventos
        {
            Eventos x = new Eventos();

            x = oGerEventos.ConsultarEventos(data.inicio, data.fim, data.usuario);
            // Only the first table of the returned data set is converted.
            return ConvertToList<T>(x.GetDataSet().Tables[0]);
        }
    }
}
