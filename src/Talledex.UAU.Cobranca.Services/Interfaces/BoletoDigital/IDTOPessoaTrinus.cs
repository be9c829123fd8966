/*
 * Holds a Trinus person's name and the nested person-type record.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOPessoaTrinus
    {
        string nome_pessoa { get; set; }
        IDTOTipoPessoaTrinus tipo_pessoa { get; set; }
    }
}
