/*
 * Contract for a selectable structure type: code, module and screen.
 */
namespace Talledex.UAU.ArquivosLayout.Interfaces
{
    public interface ITipoEstrutura
    {
        int Codigo { get; set; }
        string Modulo { get; set; }
        string Tela { get; set; }
    }
}
