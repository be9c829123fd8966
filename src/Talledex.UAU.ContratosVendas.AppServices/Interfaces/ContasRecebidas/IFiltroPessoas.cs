/*
 * Row shape for ConsultarPessoas<T>: an int code with name, trade name and CNPJ text.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.ContasRecebidas
{
    public interface IFiltroPessoas
    {
        int Codigo { get; set; }
        string Descricao { get; set; }
        string NomeFantasia { get; set; }
        string Cnpj { get; set; }
    }
}
