/*
 * Checks the current UAU user's permission for a program through IControlePermissao, created once
 * in the constructor. Each overload passes UAUInfra.ContextoSeguranca.UsuarioUAU and the
 * permission cast to int, optionally with company and obra, and returns TemPermissao.
 * ValidarPermissao shows the denial message in an error alert, the SemAlerta overloads stay
 * silent, and the out overloads hand the message back instead.
 */
using Talledex.UAU.Seguranca.Interfaces.Permissao;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Helpers.Sistema;

namespace Talledex.UAU.Seguranca.Permissao
{
    internal class ProgramaPermissao : IUAUProgramaPermissao
    {
        #region ATRIBUTOS

        private IControlePermissao controleServices;

        #endregion

        public ProgramaPermissao()
        {
            controleServices = FabricaServicos.CriarInstanciaObjeto<IControlePermissao>();
        }

        /// <summary>
        /// On denial, shows an OK-only error alert titled Permissão UAU with MensValidacao and
        /// returns false; when granted, it returns true with no alert.
        /// </summary>
        public bool ValidarPermissao(string programa, PermissaoAcesso permissao)
        {
            IValidadePermissao validade = controleServices.UsuarioPossuiPermissaoInterface(UAUInfra.ContextoSeguranca.UsuarioUAU, programa, (int)permissao);

            if (!validade.TemPermissao)
                UAUInfra.UAUAlerta.SendAlerta(validade.MensValidacao, "Permissão UAU", UAUMessageBoxButtons.OK, UAUMessageBoxIcon.Error);

            return validade.TemPermissao;
        }

        /// <summary>
        /// Same behaviour as the overload above, scoped to a company and obra.
        /// </summary>
        public bool ValidarPermissao(short empresa, string obra, string programa, PermissaoAcesso permissao)
        {
            IValidadePermissao validade = controleServices.UsuarioPossuiPermissaoInterface(UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, obra, programa, (int)permissao);

            if (!validade.TemPermissao)
                UAUInfra.UAUAlerta.SendAlerta(validade.MensValidacao, "Permissão UAU", UAUMessageBoxButtons.OK, UAUMessageBoxIcon.Error);

            return validade.TemPermissao;
        }

        /// <summary>
        /// Shows no alert, so on false the caller decides what to tell the user.
        /// </summary>
        public bool ValidarPermissaoSemAlerta(string programa, PermissaoAcesso permissao)
        {
            IValidadePermissao validade = controleServices.UsuarioPossuiPermissaoInterface(UAUInfra.ContextoSeguranca.UsuarioUAU, programa, (int)permissao);

            return validade.TemPermissao;
        }

        public bool ValidarPermissaoSemAlerta(short empresa, string obra, string programa, PermissaoAcesso permissao)
        {
            IValidadePermissao validade = controleServices.UsuarioPossuiPermissaoInterface(UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, obra, programa, (int)permissao);

            return validade.TemPermissao;
        }

        /// <summary>
        /// mensagemAlerta is empty when granted and holds MensValidacao when denied.
        /// </summary>
        public bool ValidarPermissaoSemAlerta(string programa, PermissaoAcesso permissao, out string mensagemAlerta)
        {
            mensagemAlerta = string.Empty;
            IValidadePermissao validade = controleServices.UsuarioPossuiPermissaoInterface(UAUInfra.ContextoSeguranca.UsuarioUAU, programa, (int)permissao);

            if (!validade.TemPermissao)
                mensagemAlerta = validade.MensValidacao;

            return validade.TemPermissao;
        }

        /// <summary>
        /// Scoped form of the out overload; the message rule is the same.
        /// </summary>
        public bool ValidarPermissaoSemAlerta(short empresa, string obra, string programa, PermissaoAcesso permissao, out string mensagemAlerta)
        {
            mensagemAlerta = string.Empty;
            IValidadePermissao validade = controleServices.UsuarioPossuiPermissaoInterface(UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, obra, programa, (int)permissao);

            if (!validade.TemPermissao)
                mensagemAlerta = validade.MensValidacao;

            return validade.TemPermissao;
        }
    }
}
