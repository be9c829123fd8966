/*
 * Extends the Estabelecimentos entity with an EstabelecimentosObras reference. The second
 * constructor copies _est properties from any IEstabelecimentos.
 */
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class EstabelecimentoDto : Estabelecimentos, IEstabelecimentoDto
    {
        public EstabelecimentoDto()
        {

        }
        /// <summary>
        /// Copies only these seven properties and leaves EstabelecimentosObras null. A null _base
        /// throws NullReferenceException on the first read.
        /// </summary>
        public EstabelecimentoDto(IEstabelecimentos _base)
        {
            AtInat_est = _base.AtInat_est;
            Banco_est = _base.Banco_est;
            CodEstab_est = _base.CodEstab_est;
            Conta_est = _base.Conta_est;
            DataCad_est = _base.DataCad_est;
            Descr_est = _base.Descr_est;
            Empresa_est = _base.Empresa_est;
        }

        public IEstabelecimentosObras EstabelecimentosObras { get; set; }
    }
}
