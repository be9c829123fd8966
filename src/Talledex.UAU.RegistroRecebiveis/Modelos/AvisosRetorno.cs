/*
 * Declares no members, so an instance holds no warning data.
 */
namespace Talledex.UAU.RegistroRecebiveis.Modelos
{
    public class AvisosRetorno
    {
    }
}
