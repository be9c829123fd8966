/*
 * Carries a holder's person code, name, person type and CPF, with no behavior.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class TitularDTO : ITitularDTO
    {
		public int cod_pes { get; set; }
		public string nome_pes { get; set; }
		public int tipo_pes { get; set; }
		public string cpf_pes { get; set; }
		
    }
}
