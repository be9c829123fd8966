/*
 * Wraps the list of registered rule lines.
 */
using Newtonsoft.Json;
using System.Collections.Generic;


namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras
{
    public interface IRegrasCadastradasDTO
    {
        List<IRegraDTO> Regra { get; set; }
    }
}
