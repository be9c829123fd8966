/*
 * Joins a Trinus payer's person data with its address.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOPagadorTrinus
    {
        IDTOPessoaTrinus pessoa { get; set; }
        IDTOEnderecoTrinus endereco { get; set; }
    }
}
