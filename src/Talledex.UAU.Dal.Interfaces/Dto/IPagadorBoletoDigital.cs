/*
 * Declares a payer with nine lowercase snake_case string properties; renaming any of them changes
 * the member name that every implementation must expose, unlike the PascalCase IPagador.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IPagadorBoletoDigital
    {
        string tipo_de_pessoa { get; set; }
        string nome { get; set; }
        string documento_de_identificacao { get; set; }
        string logradouro { get; set; }
        string numero { get; set; }
        string complemento { get; set; }
        string cidade { get; set; }
        string estado { get; set; }
        string cep { get; set; }
    }
}
