/*
 * Query contract listing history entries; the company, kind and status filters are nullable, while
 * both date bounds are non-nullable DateTimes.
 */
using Talledex.UAU.Geral.AppServices.Enumeradores;
using Talledex.UAU.Geral.AppServices.Interfaces;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppServices.SincronizacaoHCM.Interfaces
{
    public interface IHistIntegracaoHCMService
    {
        IEnumerable<T> Listar<T>(int? empresa, EnumTipoIntegracaoHCM? enumTipoIntegracao, EnumStatusExecucaoHCM? enumStatus, DateTime dataInicio, DateTime dataFim, string usuarioLogado)
            where T : class, IHistIntegracaoHCMModel;
    }
}
