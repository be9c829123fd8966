/*
 * Declares a mutable List of IParcelasBoleto items and one UsuarioCadastro string; the list can be
 * null unless an implementation creates it.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ICobrancaBoleto
    {
        List<IParcelasBoleto> Parcelas { get; set; }
        string UsuarioCadastro { get; set; }
    }
}
