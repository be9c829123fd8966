/*
 * Holds the network user for Windows impersonation as one integration header plus three
 * configuration rows (domain, user and password), matched by the names Dominio, Usuario and Senha.
 * It reads, saves and deletes them through ImpersonateRepository after permission checks on
 * GEUSUARIOREDE. ExisteConfiguracaoImpersonate loads the stored rows into this object, and the
 * public properties read and write the row values directly. The password is stored encrypted with
 * the AES service from FabricaServicos. DescriptografarSenha decrypts it and sets a flag, and on
 * update GravarConfiguracao re-encrypts only when that flag is set, so decrypting must come before
 * saving.
 */
using System;
using UAUADODB;
using Talledex.UAU.Interfaces.Infra.Criptografia;
using Talledex.UAU.Repositorio;
using static Talledex.UAU.Repositorio.Integracao;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Seguranca.Interfaces.Impersonate;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Seguranca.LogUso;
using UAU.Utils.GenericStringUtils;

namespace Talledex.UAU.Seguranca.Impersonate
{
    internal class ImpersonateConfiguracao : IImpersonateConfiguracao
    {
        #region Constantes

        /// <summary>
        /// Program code under which every permission check in this class is made.
        /// </summary>
        public const string PROGRAMA_PERMISSAO = "GEUSUARIOREDE";

        public const string KEY_Dominio = "Dominio";
        public const string KEY_Usuario = "Usuario";
        public const string KEY_Senha = "Senha";

        public const string KEY_DescricaoIntegracao = "Definição das configurações do usuário impersonate do UAU.";

        #endregion

        /// <summary>
        /// Set when DescriptografarSenha gets past the permission check. On update,
        /// GravarConfiguracao then encrypts whatever SenhaUsuario holds before writing and clears
        /// the flag; while it is false, the password value is written exactly as loaded.
        /// </summary>
        private bool descriptografouSenha;

        #region Construtor

        /// <summary>
        /// Builds blank in-memory rows with every id at 0, so IdImpersonate 0 makes
        /// GravarConfiguracao insert unless ExisteConfiguracaoImpersonate has loaded stored rows.
        /// </summary>
        public ImpersonateConfiguracao()
        {
            Integracao = new IntegracaoInfo();
            Integracao.Nome_int = NomeIntegracao;
            Integracao.Descr_int = KEY_DescricaoIntegracao;
            Integracao.Ativo_int = true;
            Integracao.Num_int = 0;

            ConfigDominio = new IntegracaoConfigInfo();
            ConfigDominio.Configuracao_intc = KEY_Dominio;
            ConfigDominio.Ativo_intc = true;
            ConfigDominio.NumInt_intc = 0;
            ConfigDominio.Num_intc = 0;

            ConfigUsuario = new IntegracaoConfigInfo();
            ConfigUsuario.Configuracao_intc = KEY_Usuario;
            ConfigUsuario.Ativo_intc = true;
            ConfigUsuario.NumInt_intc = 0;
            ConfigUsuario.Num_intc = 0;

            ConfigSenha = new IntegracaoConfigInfo();
            ConfigSenha.Configuracao_intc = KEY_Senha;
            ConfigSenha.Ativo_intc = true;
            ConfigSenha.NumInt_intc = 0;
            ConfigSenha.Num_intc = 0;

            descriptografouSenha = false;
        }

        #endregion

        #region Atributos

        public string NomeIntegracao
        {
            get { return ChavesIntegracao.UserImpersonate; }
        }

        private IntegracaoInfo Integracao { get; set; }

        /// <summary>
        /// Id of the integration header; 0 means not stored yet, and GravarConfiguracao takes a
        /// value above 0 as the signal to update instead of insert.
        /// </summary>
        public int IdImpersonate
        {
            get { return Integracao.Num_int; }
            set { Integracao.Num_int = value; }
        }

        private IntegracaoConfigInfo ConfigDominio { get; set; }

        public string NomeDominio
        {
            get { return ConfigDominio.Valor_intc; }
            set { ConfigDominio.Valor_intc = value; }
        }

        private IntegracaoConfigInfo ConfigUsuario { get; set; }

        public string NomeUsuario
        {
            get { return ConfigUsuario.Valor_intc; }
            set { ConfigUsuario.Valor_intc = value; }
        }

        private IntegracaoConfigInfo ConfigSenha { get; set; }

        public string SenhaUsuario
        {
            get { return ConfigSenha.Valor_intc; }
            set { ConfigSenha.Valor_intc = value; }
        }

        #endregion

        #region Métodos

        /// <summary>
        /// Returns the decrypted text only when the current user has VisualizarSenhaIntegracao.
        /// Without it, the input comes back unchanged, the flag stays false and no alert is shown.
        /// </summary>
        public string DescriptografarSenha(string senhaCriptografada)
        {
            try
            {
                if (!UAUInfra.UAUPermissao.ValidarPermissaoSemAlerta(PROGRAMA_PERMISSAO, PermissaoAcesso.VisualizarSenhaIntegracao))
                    return senhaCriptografada;

                descriptografouSenha = true;
                IUAUCriptografia servicoCriptografia = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();

                return servicoCriptografia.AlgorithmAes.Descriptografar(senhaCriptografada);
            }
            catch (Exception)
            {
                // Any exception in the try lands here, including one from the permission check,
                // the factory or Descriptografar. The input is then encrypted, placed in
                // ConfigSenha, the header and all three rows are written back, and the input
                // itself is returned.
                IUAUCriptografia servicoCriptografia = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();
                string senhaEncriptografada = servicoCriptografia.AlgorithmAes.Encriptografar(senhaCriptografada);

                ConfigSenha.Valor_intc = senhaEncriptografada;

                ImpersonateRepository rep = new ImpersonateRepository();
                rep.AlterarImpersonate(Integracao, new IntegracaoConfigInfo[] { ConfigDominio, ConfigUsuario, ConfigSenha });

                return senhaCriptografada;
            }
        }

        private string EncriptografarSenha(string senhaAtual)
        {
            IUAUCriptografia servicoCriptografia = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();
            return servicoCriptografia.AlgorithmAes.Encriptografar(senhaAtual);
        }

        /// <summary>
        /// Deletes only with ExclusaoIntegracao and returns silently otherwise. It deletes by
        /// IdImpersonate, so ExisteConfiguracaoImpersonate must have loaded the header first.
        /// </summary>
        public void ExcluirConfiguracao()
        {
            if (!UAUInfra.UAUPermissao.ValidarPermissaoSemAlerta(PROGRAMA_PERMISSAO, PermissaoAcesso.ExclusaoIntegracao))
                return;

            ImpersonateRepository rep = new ImpersonateRepository();
            rep.ExcluirImpersonate(IdImpersonate);
        }

        /// <summary>
        /// Returns false without ConsultaIntegracao or when no header named UserImpersonate exists.
        /// Otherwise it replaces the header, plus each of the three rows found by name, and returns
        /// true.
        /// </summary>
        public bool ExisteConfiguracaoImpersonate()
        {
            // Verifica permissão de consulta das Integrações
            if (!UAUInfra.UAUPermissao.ValidarPermissaoSemAlerta(PROGRAMA_PERMISSAO, PermissaoAcesso.ConsultaIntegracao))
                return false;

            ImpersonateRepository rep = new ImpersonateRepository();

            IntegracaoInfo integracao = rep.ConsultarImpersonate();
            // The current values are blanked before the result is checked, so a missing header
            // leaves Id 0 and empty values, and a later GravarConfiguracao inserts.
            IdImpersonate = 0;
            NomeDominio = string.Empty;
            NomeUsuario = string.Empty;
            SenhaUsuario = string.Empty;

            if (integracao == null)
                return false;

            Integracao = integracao;
            IntegracaoConfigInfo[] configs = rep.ConsultarConfigImpersonate(integracao);

            foreach (IntegracaoConfigInfo config in configs)
            {
                // Rows are matched by Configuracao_intc and unknown names are ignored. With
                // duplicate names the last row wins. A name absent from the result keeps the blank
                // row built by the constructor, whose ids are 0.
                switch (config.Configuracao_intc)
                {
                    case KEY_Dominio:
                        {
                            ConfigDominio = config;
                            break;
                        }
                    case KEY_Usuario:
                        {
                            ConfigUsuario = config;
                            break;
                        }
                    case KEY_Senha:
                        {
                            ConfigSenha = config;
                            break;
                        }
                }
            }

            return true;
        }

        /// <summary>
        /// Updates when IdImpersonate is above 0, which needs AlteracaoIntegracao, and inserts
        /// otherwise, which needs IncusaoIntegracao. These checks use ValidarPermissao, which shows
        /// an alert on denial, unlike the silent checks elsewhere in this class. A denial returns
        /// false; otherwise the result is whether the id ends above 0.
        /// </summary>
        public bool GravarConfiguracao()
        {
            ImpersonateRepository rep = new ImpersonateRepository();

            if (IdImpersonate > 0)
            {
                if (!UAUInfra.UAUPermissao.ValidarPermissao(PROGRAMA_PERMISSAO, PermissaoAcesso.AlteracaoIntegracao))
                    return false;

                Integracao.UsrAlt_int = UAUInfra.ContextoSeguranca.UsuarioUAU;
                // Only the date part of the current time is stored.
                Integracao.DataAlt_int = DateTime.Now.Date;

                if (descriptografouSenha == true)
                {
                    ConfigSenha.Valor_intc = EncriptografarSenha(ConfigSenha.Valor_intc);
                    descriptografouSenha = false;
                }

                rep.AlterarImpersonate(Integracao, new IntegracaoConfigInfo[] { ConfigDominio, ConfigUsuario, ConfigSenha });
            }
            else
            {
                if (!UAUInfra.UAUPermissao.ValidarPermissao(PROGRAMA_PERMISSAO, PermissaoAcesso.IncusaoIntegracao))
                    return false;

                Integracao.UsrCad_int = UAUInfra.ContextoSeguranca.UsuarioUAU;
                Integracao.DataCad_int = DateTime.Now.Date;
                // On insert the password is always encrypted, whatever the flag says.
                ConfigSenha.Valor_intc = EncriptografarSenha(ConfigSenha.Valor_intc);

                // InserirImpersonate also writes the new header id into each row's NumInt_intc and
                // each row's own new id into Num_intc, so a later update here targets the stored
                // rows.
                IdImpersonate = rep.InserirImpersonate(Integracao, new IntegracaoConfigInfo[] { ConfigDominio, ConfigUsuario, ConfigSenha });
            }

            return (IdImpersonate > 0);
        }

        /// <summary>
        /// Only tries a Windows logon through IImpersonateUser and stores nothing. The arguments
        /// are reordered to match ValidarCredenciaisUsuario, which takes user, password, domain. If
        /// the factory yields ImpersonateUser, its constructor also loads the stored configuration.
        /// </summary>
        public bool CredenciaisRedeValido(string NomeDominio, string NomeUsuario, string SenhaUsuario)
        {
            IImpersonateUser user = FabricaServicos.CriarInstanciaObjeto<IImpersonateUser>();
            return user.ValidarCredenciaisUsuario(NomeUsuario, SenhaUsuario, NomeDominio);
        }
        #endregion
    }
}
