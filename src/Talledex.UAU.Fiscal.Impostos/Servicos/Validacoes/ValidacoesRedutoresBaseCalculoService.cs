/*
 * Checks user permissions on the CLREDUTORSOCIAL program for delete, update and insert, and checks
 * that a decimal lies in the accepted range. Each permission method maps one PermissaoAcesso level
 * to TemPermissao, which passes the message from UAUPermissao back unchanged.
 */
using Talledex.UAU.Helpers.Sistema;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;

namespace Talledex.UAU.Fiscal.Impostos.Servicos.Validacoes
{
    public class ValidacoesRedutoresBaseCalculoService : IValidacaoRedutoresBaseCalculo
    {
        private const string PROGRAMA_PERMISSAO = "CLREDUTORSOCIAL";

        public bool ValidarExclusao(out string mensagemErro)
        {
            if (!TemPermissao(PermissaoAcesso.Excluir, out mensagemErro))
                return false;

            return true;
        }

        public bool ValidarGravacaoDados(out string mensagemErro)
        {
            if (!TemPermissao(PermissaoAcesso.Alterar, out mensagemErro))
                return false;

            return true;
        }

        /// <summary>
        /// This is virtual, unlike the other two checks, so a subclass can change insert
        /// validation.
        /// </summary>
        public virtual bool ValidarInserir(out string mensagemErro)
        {
            if (!TemPermissao(PermissaoAcesso.Incluir, out mensagemErro))
                return false;

            return true;
        }

        protected bool TemPermissao(PermissaoAcesso nivelPermissao, out string mensagem)
        {
            if (!UAUPermissao.ValidarPermissaoSemAlerta(PROGRAMA_PERMISSAO, nivelPermissao, out mensagem))
                return false;

            return true;
        }

        public bool ValorValido(decimal valor, out string mensagem)
        {
            // Bounds are inclusive: 0 and 999,999,999,999.99 pass, while -0.01 and
            // 1,000,000,000,000.00 fail.
            var valorMaximoValido = 999_999_999_999.99m;
            mensagem = string.Empty;

            if (valor > valorMaximoValido || valor < 0)
            {
                mensagem = "O valor deve deve estar entre 0 e 999.999.999.999,99";
                return false;
            }

            return true;
        }
    }
}
