/*
 * Concrete counterpart of the registered-rules wrapper; the parameterless constructor starts an
 * empty list, and the other keeps the passed list reference.
 */
using System.Collections.Generic;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras
{
    public class RegrasCadastradasOutputDTO
    {
        public List<RegraDTO> Regra { get; set; }

        public RegrasCadastradasOutputDTO()
        {
            Regra = new List<RegraDTO>();
        }

        public RegrasCadastradasOutputDTO(List<RegraDTO> regra)
        {
            Regra = regra;
        }
    }
}
