using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Comp.Boletos;
using System;

namespace Talledex.UAU.Geral.AppService.Configuracoes
{
    /// <summary>
    /// Classe Service para obter algumas configurações maquinas
    /// </summary>
    public class ConfigGeraisServices:ServicesBase
    {
        /// <summary>
        /// Retorna se existe configuração de boleto com senha
        /// </summary>
        /// <returns></returns>
        public bool ExisteConfigBoletosComSenha()
        {
            // Chama a classe que possui as configurações aramazenadas na máquina
            Comp.Boletos.GerBoleto comp = new Comp.Boletos.GerBoleto();

            // Retorne se os boletos do sistema são com senha ou não.
            return comp.BoletoComSenhaUsa();
        }


        /// <summary>
        /// Monta a Senha do Boleto com o formato Nome[2 a 6] + Cpf
        /// </summary>
        /// <param name="cpf">Cpf obrigatório</param>
        /// <param name="nome">Nome obrigatório, mas caso não queira enviar basta enviar uma string.Empty que monta somente com CPF</param>
        /// <returns>Senha do Boleto</returns>
        public string MontarSenhaBoleto(String cpf, string nome)
        {
            // Chama a classe que possui as configurações aramazenadas na máquina
            Comp.Boletos.GerBoleto comp = new Comp.Boletos.GerBoleto();

            // Monta uma senha de boleto com apartir do nome e cpf
            return comp.BoletoComSenhaValorSenha(nome, cpf);
        }

        /// <summary>
        /// Retorna as configurações padrões salvas na máquina da instalação do sistema
        /// </summary>
        /// <param name="item">item da configuração padrão</param>
        /// <param name="configuração">configuração padrão</param>
        /// <returns></returns>
        public String ObtemConfigGerais(String item, string configuração)
        {
            // "-1" is passed as the third argument. ObtemLicCriptografada treats a returned "-1"
            // as no value.
            return new Comp.GerConfiguracoesUAU().ConsultarConfigGerais(item, configuração, "-1");
        }

        /// <summary>
        /// Retorna o primeiro remetente do usuário que está logado
        /// </summary>
        /// <param name="usuario"></param>
        /// <returns>Retorna Num_rem da tabela</returns>
        public String ObtemRemententeUsuario(string usuario)
        {
            return new Comp.GerUsuarios().ObtemPrimeiroRemetenteDoUsuario(usuario);
        }

        /// <summary>
        /// Atualiza as configurações gerais da máquina
        /// </summary>
        /// <param name="item"></param>
        /// <param name="configuração"></param>
        /// <param name="valor"></param>
        /// <param name="alterou"></param>
        /// <returns></returns>
        public Boolean AtualizaConfigGerais(string item, string configuração, string valor, ref bool alterou)
        {
            // alterou is passed by reference so the caller can see whether the stored value
            // changed.
            return new Comp.GerConfiguracoesUAU().GravarConfigGerais(item, configuração, valor, ref alterou);
        }

        /// <summary>
        /// Recupera a chave de licença sem criptografia
        /// </summary>
        /// <param name="item"></param>
        /// <param name="configuração"></param>
        /// <returns></returns>
        public string ObtemLicCriptografada(string item, string configuração)
        {
            
                string chaveEncrypted = ObtemConfigGerais(item, configuração);
                // A missing key, an empty value or "-1" gives "0" without trying to decrypt.
                if (string.IsNullOrEmpty(chaveEncrypted) || chaveEncrypted == "-1")
                {
                    return "0";
                }
                // Only a value that was actually found is decrypted.
                string chaveDescrypted = Utils.Criptografia.DescriptografarSenhaUAU(chaveEncrypted);

            return chaveDescrypted;
        }
    }

   
}
