/*
 * Offers one entry point that sends every pending kind of registry event, plus two read-only
 * queries over the event log. The transmission calls run in a fixed order on one
 * RegistroRecebiveis instance. Each query opens its own SQL unit of work and gets an
 * IEventosManutencaoService from it. It then calls Begin, runs the query and calls Commit, and the
 * using block disposes the unit of work on return. The class has no access modifier, so it is
 * internal to its assembly.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.RegistroRecebiveis.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;

namespace Talledex.UAU.RegistroRecebiveis
{
    /// <summary>
    /// Derives from ApiBase, but none of the members shown here calls into it.
    /// </summary>
    class EventosManutencao : ApiBase, IEventosManutencao
    {

        /// <summary>
        /// Forwards an empty string to the ApiBase constructor; nothing in this class depends on
        /// that value.
        /// </summary>
        public EventosManutencao() : base("")
        {
        }

        /// <summary>
        /// Sends the registry the events still waiting: new sales, renegotiations, changed
        /// developments, blocks and units, cancellations, received and partly received instalments,
        /// changed instalment settings, changed contracts and borrowers. Each transmission logs its
        /// own outcome.
        /// </summary>
        public void TransmitirEventos()
        {
            // A new instance is created on each call and the steps run one after another; with no
            // try/catch here, an exception thrown by one step skips every step after it.
            IRegistroRecebiveis registro = new RegistroRecebiveis();
            registro.TransmitirNovasVendas();
            registro.TransmitirVendasRenegociacao();
            registro.TransmitirEmpreendimentoAtualizado();
            registro.TransmitirQuadraTorreAtualizado();
            registro.TransmitirUnidadeAtualizado();
            registro.TransmitirVendaDistrato();
            registro.TransmitirParcelasRecebidas();
            registro.TransmitirParcelasRecebidasParcialmente();
            registro.TransmitirAlteracaoParametrosParcela();
            registro.TransmitirContratoVendaAtualizado();
            registro.TransmitirMutuarioAtualizado();
        }

        /// <summary>
        /// Picks one of eight log queries from three inputs: falhaTransmissao, transmitido, and
        /// whether tiposEvento is null or empty. categoriasEvento is passed on only when
        /// tiposEvento has text.
        /// </summary>
        public IEnumerable<IRegistroRecebiveisLog> BuscarEventos(string empreendimentos, string categoriasEvento, string tiposEvento, DateTime dataInicial, DateTime dataFinal, bool falhaTransmissao, bool transmitido)
        {
            // Each call owns its unit of work; if a query throws, Commit is skipped and the using
            // block still disposes the unit of work.
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = unitOfWork.NewService<IEventosManutencaoService>();
                // Starts from an empty list from the service, but the branches below cover all
                // eight combinations, so one of them always replaces it.
                IEnumerable<IRegistroRecebiveisLog> retorno = service.CreateNewListRegistroRecebiveisLog();
                // Begin must come before any query and Commit after it, so new branches belong
                // between these two calls.
                unitOfWork.Begin();
                // Example: falhaTransmissao false, transmitido false and tiposEvento null select
                // ConsultarEventos, which takes only the development filter and the date range.
                if (falhaTransmissao == false && transmitido == false && String.IsNullOrEmpty(tiposEvento))
                {
                    retorno = service.ConsultarEventos(empreendimentos, dataInicial, dataFinal);
                }
                else if (falhaTransmissao == true && transmitido == false && String.IsNullOrEmpty(tiposEvento))
                {
                    retorno = service.ConsultarEventosPorFalha(empreendimentos, dataInicial, dataFinal);
                }
                else if (falhaTransmissao == false && transmitido == true && String.IsNullOrEmpty(tiposEvento))
                {
                    retorno = service.ConsultarEventosPorTransmitidos(empreendimentos, dataInicial, dataFinal);
                }
                else if (falhaTransmissao == false && transmitido == false && !String.IsNullOrEmpty(tiposEvento))
                {
                    // Example: both flags false with tiposEvento set select the type-filtered
                    // query, and this is the first branch where categoriasEvento is used.
                    retorno = service.ConsultarEventosPorTipoEvento(empreendimentos, dataInicial, dataFinal, categoriasEvento, tiposEvento);
                }
                else if (falhaTransmissao == true && transmitido == true && String.IsNullOrEmpty(tiposEvento))
                {
                    retorno = service.ConsultarEventosPorFalhaTransmitidos(empreendimentos, dataInicial, dataFinal);
                }
                else if (falhaTransmissao == true && transmitido == false && !String.IsNullOrEmpty(tiposEvento))
                {
                    retorno = service.ConsultarEventosPorFalhaTipoEvento(empreendimentos, dataInicial, dataFinal,categoriasEvento, tiposEvento);
                }
                else if (falhaTransmissao == false && transmitido == true && !String.IsNullOrEmpty(tiposEvento))
                {
                    retorno = service.ConsultarEventosPorTransmitidosTipoEvento(empreendimentos, dataInicial, dataFinal,categoriasEvento, tiposEvento);
                }
                else if (falhaTransmissao == true && transmitido == true && !String.IsNullOrEmpty(tiposEvento))
                {
                    retorno = service.ConsultarEventosPorFalhaTransmitidosTipoEvento(empreendimentos, dataInicial, dataFinal,categoriasEvento,tiposEvento);
                }
                // Commits even though only reads happen, which closes the unit of work opened by
                // Begin.
                unitOfWork.Commit();
                return retorno;
            }
        }

        /// <summary>
        /// Same pattern without filters: returns the development mappings that the service reports
        /// as transmitted.
        /// </summary>
        public IEnumerable<IMapaProjetoRegistroEmpreendimentoDto> BuscarEmpreendimentosTransmitidos()
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = unitOfWork.NewService<IEventosManutencaoService>();
                unitOfWork.Begin();
                var retorno = service.ConsultarEmpreendimentosTransmitidos();
                unitOfWork.Commit();
                return retorno;
            }
        }
    }
}
