/*
 * Contract implemented by ImpersonateConfiguracao: domain, user and password properties, saving,
 * deleting and loading the stored configuration, password decryption, and a Windows credential
 * check.
 */
namespace Talledex.UAU.Seguranca.Interfaces.Impersonate
{
    public interface IImpersonateConfiguracao
    {
        string NomeIntegracao { get; }

        int IdImpersonate { get; set; }
        string NomeDominio { get; set; }
        string NomeUsuario { get; set; }
        string SenhaUsuario { get; set; }

        string DescriptografarSenha(string senhaCriptografada);

        bool GravarConfiguracao();
        void ExcluirConfiguracao();
        bool ExisteConfiguracaoImpersonate();

        /// <summary>
        /// Domain comes first here, unlike IImpersonateUser.ValidarCredenciaisUsuario.
        /// </summary>
        bool CredenciaisRedeValido(string NomeDominio, string NomeUsuario, string SenhaUsuario);
    }
}
