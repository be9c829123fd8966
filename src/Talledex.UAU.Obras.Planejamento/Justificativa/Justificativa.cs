/*
 * Opens a SQL unit of work, gets an IJustificativaService from it and returns that service's
 * ListarJustificativasPadraoPorTipo result for the given tipoJustificativa byte, disposing the
 * unit of work once the call returns.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Collections.Generic;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Obras.Planejamento.Interfaces.Justificativas;
using Dto = Talledex.UAU.Dal.Interfaces.Dto;
using Entity = Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Obras.Planejamento.Justificativa
{
    public class Justificativa : IJustificativa
    {
        public IEnumerable<IJustificativaPadraoDTO> ListarJustificativasPadraoPorTipo(byte tipoJustificativa)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IJustificativaService factService = uow.NewService<IJustificativaService>();

                return factService.ListarJustificativasPadraoPorTipo(tipoJustificativa);
            }
        }
    }
}
