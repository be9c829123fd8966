/*
 * Contract for HCM integration history: a filtered listing for a screen, a factory for new items,
 * and single-item update and insert that report success as a boolean.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.IntegracaoHCMConfig.Interfaces
{
	public interface IControleHistIntegracaoHCM
	{
		IEnumerable<IHistIntegracaoHCMDto> ListarComFiltroTela(int? empresa, byte? enumTipoIntegracao, byte? enumStatus, DateTime dataInicio, DateTime dataFim, string usuarioLogado);
		IHistIntegracaoHCM ObtemInstanciaItem();
		bool AtualizaItem(IHistIntegracaoHCM value);
		bool Inserir(IHistIntegracaoHCM value);
	}
}
