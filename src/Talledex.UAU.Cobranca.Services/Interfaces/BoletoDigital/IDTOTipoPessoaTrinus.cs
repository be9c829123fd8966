/*
 * Holds a Trinus person type code, with separate strings for the CPF and CNPJ numbers.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOTipoPessoaTrinus
    {
        string codigo_tipo_pessoa { get; set; }
        string numero_cadastro_nacional_pessoa_fisica { get; set; }
        string numero_cadastro_nacional_pessoa_juridica { get; set; }
    }
}
