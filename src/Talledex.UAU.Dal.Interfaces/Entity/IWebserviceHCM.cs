/*
 * Carries three string properties and, unlike the entity interfaces, has no TableAttribute.
 */
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface IWebserviceHCM
    {
        string URL { get; set; }
        string Usuario { get; set; }
        string Senha { get; set; }
    }
}
