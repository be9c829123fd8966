/*
 * Maps Eventos rows; no property is marked as a key.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;


namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("Eventos")]
    public interface IEventos : IDataBase
    {
        string Chave_ev { get; set; }

        string Objeto_ev { get; set; }

        /// <summary>
        /// The date and the time of an event are held in two separate DateTime properties.
        /// </summary>
        DateTime Data_ev { get; set; }

        DateTime Hora_ev { get; set; }

        string Evento_ev { get; set; }

        string Usuario_ev { get; set; }

        string Origem_ev { get; set; }

        string Descricao_ev { get; set; }
    }
}
