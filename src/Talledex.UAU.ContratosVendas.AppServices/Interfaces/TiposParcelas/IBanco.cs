/*
 * Row shape that pairs an int bank number with its name.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    public interface IBanco
    {
        int Numero_banco { get; set; }
        string Nome_banco { get; set; }
    }
}
