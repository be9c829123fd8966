/*
 * Fetches the legal representatives through a SQL unit of work's contract service and returns them
 * as a list.
 */
namespace Talledex.UAU.Recebimentos.ContratoSocial
{
    using UAU.Recebimentos.Interfaces;
    using UAU.Dal.Contracts.Services;
    using UAU.Dal.Interfaces.Dto;
    using System.Collections.Generic;
    using UAU.Dal.Contracts;
    using System.Linq;

    /// <inheritdoc/>
    public class ContratoSocial : IContratoSocial
    {
        /// <inheritdoc/>
        public List<IRepresentanteLegalDto> ListarRepresentantesLegais()
        {
            List<IRepresentanteLegalDto> lista = new List<IRepresentanteLegalDto>();
            using (IUauSqlUnitOfWork ctx = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
				// ToList copies the items while the unit of work is still open, before the using
				// block disposes it.
				lista = ctx.NewService<IContratoSocialService>().ListarRepresentantesLegais().ToList();
            }

            return lista;
        }
    }
}
