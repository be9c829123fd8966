/*
 * Filter contract of a start and an end DateTime plus a user string.
 */
using System;

namespace Talledex.UAU.Geral.AppService.ListaEventos.Interfaces
{
    public interface IFiltroListaEventos
    {
        DateTime inicio { get; set; }
        DateTime fim { get; set; }
        string usuario { get; set; }

    }
}
