/*
 * Declares queries over receivables registration log entries. Each query takes the developments as
 * one string plus an initial and a final DateTime. The variants cover every combination of three
 * filters (failure, transmitted and event type), and the event-type variants add category and type
 * strings. One factory creates a new list of log entries, and one parameterless query lists
 * transmitted developments.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IEventosManutencaoService
    {
        IEnumerable<IRegistroRecebiveisLog> CreateNewListRegistroRecebiveisLog();
        /// <summary>
        /// This is the base query with no extra filter. The seven variants below return the same
        /// entity type and keep these three leading parameters in the same order.
        /// </summary>
        IEnumerable<IRegistroRecebiveisLog> ConsultarEventos(string empreendimentos,
                                                                  DateTime dataInicial, DateTime dataFinal);
        /// <summary>
        /// The only query here with no date window and no development filter.
        /// </summary>
        IEnumerable<IMapaProjetoRegistroEmpreendimentoDto> ConsultarEmpreendimentosTransmitidos();

        IEnumerable<IRegistroRecebiveisLog> ConsultarEventosPorFalha(string empreendimentos,
                                                                          DateTime dataInicial, DateTime dataFinal);

        IEnumerable<IRegistroRecebiveisLog> ConsultarEventosPorTransmitidos(string empreendimentos,
                                                                                 DateTime dataInicial,
                                                                                 DateTime dataFinal);

        /// <summary>
        /// categoriasEvento and tiposEvento are plain strings rather than lists, so several values
        /// must travel inside one string.
        /// </summary>
        IEnumerable<IRegistroRecebiveisLog> ConsultarEventosPorTipoEvento(string empreendimentos,
                                                                               DateTime dataInicial,
                                                                               DateTime dataFinal,
                                                                               string categoriasEvento,
                                                                               string tiposEvento);

        IEnumerable<IRegistroRecebiveisLog> ConsultarEventosPorFalhaTransmitidos(string empreendimentos,
                                                                                      DateTime dataInicial,
                                                                                      DateTime dataFinal);

        IEnumerable<IRegistroRecebiveisLog> ConsultarEventosPorFalhaTipoEvento(string empreendimentos,
                                                                                    DateTime dataInicial,
                                                                                    DateTime dataFinal,
                                                                                    string categoriasEvento,
                                                                                    string tiposEvento);

        IEnumerable<IRegistroRecebiveisLog> ConsultarEventosPorTransmitidosTipoEvento(string empreendimentos,
                                                                                           DateTime dataInicial,
                                                                                           DateTime dataFinal,
                                                                                           string categoriasEvento,
                                                                                           string tiposEvento);

        /// <summary>
        /// Applies all three filters at once, with the same five parameters as the other event-type
        /// variants.
        /// </summary>
        IEnumerable<IRegistroRecebiveisLog> ConsultarEventosPorFalhaTransmitidosTipoEvento(string empreendimentos,
                                                                                                DateTime dataInicial,
                                                                                                DateTime dataFinal,
                                                                                                string categoriasEvento,
                                                                                                string tiposEvento);
    }
}
