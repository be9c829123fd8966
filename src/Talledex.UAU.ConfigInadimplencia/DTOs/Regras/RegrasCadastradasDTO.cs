/*
 * Wraps the list of registered rules. The empty constructor starts an empty list; the other stores
 * the given list reference itself, so a null argument leaves Regra null.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;
using System.Collections.Generic;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras
{
    public class RegrasCadastradasDTO : IRegrasCadastradasDTO
    {
        public List<Interfaces.Regras.IRegraDTO> Regra { get; set; }

        public RegrasCadastradasDTO()
        {
            Regra = new List<IRegraDTO>();
        }

        public RegrasCadastradasDTO(List<IRegraDTO> regras)
        {
            Regra = regras;
        }
    }
}
