/*
 * Works on logged registry events. TransmitirEventos takes and returns nothing, BuscarEventos
 * filters the log by three strings, a date range and two flags, and a third call lists transmitted
 * projects.
 */
namespace Talledex.UAU.RegistroRecebiveis.Interfaces
{
	using System;
	using System.Collections.Generic;
	using Talledex.UAU.Dal.Interfaces.Dto;
	using Talledex.UAU.Dal.Interfaces.Entity;

	public interface IEventosManutencao
	{
		void TransmitirEventos();
		IEnumerable<IRegistroRecebiveisLog> BuscarEventos(string empreendimentos, string categoriasEvento, string tiposEvento, DateTime dataInicial, DateTime dataFinal, bool falhaTransmissao, bool transmitido);
		IEnumerable<IMapaProjetoRegistroEmpreendimentoDto> BuscarEmpreendimentosTransmitidos();
	}
}
