/*
 * Contract for a bank record: an integer number paired with a name string.
 */
namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface IDtoBanco
    {
        int Numero_banco { get; set; }
        string Nome_banco { get; set; }
    }
}
