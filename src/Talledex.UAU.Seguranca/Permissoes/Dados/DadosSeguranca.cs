namespace Talledex.UAU.Seguranca.Permissoes.Dados
{
    /// <summary>Security settings of the system.</summary>
    public static class DadosSeguranca
    {
        /// <summary>
        /// How users log in (the metodoLogin that Configuracao.AutenticarUsuarioUau receives): 0
        /// with the UAU user and password, 1 with the Active Directory account.
        /// </summary>
        public enum eMetodoLogin
        {
            CorporativoBanco = 0,
            CorporativoAD = 1
        }
    }
}
