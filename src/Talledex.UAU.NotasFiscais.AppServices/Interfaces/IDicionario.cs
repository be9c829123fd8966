/*
 * Four-field dictionary item filled by DicionarioService.CarregarDicionario.
 */
namespace Talledex.UAU.NotasFiscais.AppServices.Interfaces
{
    public interface IDicionario
    {
        int Codigo { get; set; }
        int Item { get; set; }
        string Chave { get; set; }
        string Descricao { get; set; }
    }
}
