/*
 * Forwards CPF and CNPJ validation to a ValidarDadosPessoas instance created with each
 * PessoasService and returns its result unchanged.
 */
namespace Talledex.UAU.Geral.AppService.Pessoas
{
    using global::UAU.Pessoas.Services;

    public class PessoasService
    {
        ValidarDadosPessoas validarDadosPessoas = new ValidarDadosPessoas();

        public bool ValidarCpf(string cpf)
        {
            return validarDadosPessoas.ValidarCpf(cpf);
        }

        public bool ValidarCnpj(string cnpj)
        {
            return validarDadosPessoas.ValidarCnpj(cnpj);
        }
    }
}
