namespace Talledex.UAU.Interfaces.Infra.Criptografia
{
    /// <summary>
    /// The deprecated DES routines of UAU, kept to read and write the values stored with them.
    /// </summary>
    public interface ICriptografiaDes
    {
        string CriptografaDES(string Valor, string Chave1, string chave2);
        string DesCriptografaDES(string Valor, string Chave1, string chave2);

        string CriptografaPortalUAU(string Valor);
        string DesCriptografaPortalUAU(string Valor);

        string CriptografaGerModulosUAU(string Valor);
        string DesCriptografaGerModulosUAU(string Valor);

        string CriptografaGerSegurancaUAU(string Valor);
        string DesCriptografaGerSegurancaUAU(string Valor);

        string DesCriptografaSenhasUAUBD(string Valor);

        string CriptografaSenhaUAUDeprecated(string stValor);

        string CriptografaSenhaSMTP(string valor);
        string DescriptografarSenhaSMTP(string valorCriptografado);

        string RetornaCodigoAnsciSenha(string senha);
    }
}
