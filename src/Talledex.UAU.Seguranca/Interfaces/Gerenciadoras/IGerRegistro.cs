/*
 * Declares VerificarTipoBancoTeste, which LogUsoRegistroUau negates to mark production-database
 * records.
 */
using Talledex.UAU.Repositorio;
using UAUADODB;

namespace Talledex.UAU.Seguranca.Interfaces.Gerenciadoras
{
    public interface IGerRegistro
    {
        bool VerificarTipoBancoTeste();        
    }
}
