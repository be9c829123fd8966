/*
 * Contract for one event row; the date is a DateTime while the hour travels separately as a
 * string.
 */
using System;

namespace Talledex.UAU.Geral.AppService.ListaEventos.Interfaces
{
    public interface IListaEventos
    {
        string Chave_ev { get; set; }
        string Objeto_ev { get; set; }
        DateTime Data_ev { get; set; }
        string hora_ev { get; set; }
        string Evento_ev { get; set; }
        string Usuario_ev { get; set; }
        string Origem_ev { get; set; }
        string Descricao_ev { get; set; }
    }
}
