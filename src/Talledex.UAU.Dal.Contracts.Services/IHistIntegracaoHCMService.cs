/*
 * Declares the data-access contract for HCM integration history records: lookup by code, an empty
 * instance for inserting, a full list, a screen-filtered DTO list, and insert, update and delete.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IHistIntegracaoHCMService
    {
        IHistIntegracaoHCM ObtemPorCodigo(int value);

        /// <summary>
        /// Retorna um novo item vazio, apto para ser inserido
        /// </summary>
        IHistIntegracaoHCM ObtemInstanciaItem();

        IEnumerable<IHistIntegracaoHCM> Listar();

	  /// <summary>
	  /// Company, integration type and status are nullable so each filter can be left unset, while
	  /// both dates and the user are always passed.
	  /// </summary>
	  IEnumerable<IHistIntegracaoHCMDto> ListarComFiltroTela(Nullable<int> empresa, Nullable<byte> enumTipoIntegracao, Nullable<byte> enumStatus, DateTime dataInicio, DateTime dataFim, string usuarioLogado);

        int Excluir(IHistIntegracaoHCM value);

        int Atualizar(IHistIntegracaoHCM value);

        /// <summary>
        /// Returns long, while Excluir and Atualizar return int.
        /// </summary>
        long Insert(IHistIntegracaoHCM value);
    }
}
