/*
 * Result of a permission check: the granted flag and the denial message.
 */
namespace Talledex.UAU.Seguranca.Interfaces.Permissao
{
    public interface IValidadePermissao
    {
        bool TemPermissao { get; set; }
        string MensValidacao { get; set; }

    }
}
