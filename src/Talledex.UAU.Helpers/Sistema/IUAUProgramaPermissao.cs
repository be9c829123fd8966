/*
 * Defines access permission levels and an interface that checks a level for a program, optionally
 * with empresa and obra arguments. Each check comes in two forms, with an alert or without one,
 * and the form without an alert can also return the alert text through an out parameter.
 */
using System;

namespace Talledex.UAU.Helpers.Sistema
{
    /// <summary>
    /// Levels are distinct powers of two from 1 to 128, so each occupies its own bit.
    /// SemValorAtribuido is -1, which has every bit set, so a bitwise test against it matches any
    /// level.
    /// </summary>
    public enum PermissaoAcesso
    {
        SemValorAtribuido = -1,
        SemAcesso = 1,
        Consulta = 2,
        Emissao = 4,
        Inclusao = 8,
        Alteracao = 16,
        Exclusao = 32,
        Autorizacao_Aprovacao = 64,

        // The same permissions under the names other callers give them.
        Consultar = Consulta,
        ConsultaIntegracao = Consulta,
        EmiteRelatorio = Emissao,
        Incluir = Inclusao,
        Inserir = Inclusao,
        IncusaoIntegracao = Inclusao,
        Alterar = Alteracao,
        Editar = Alteracao,
        Gravar = Alteracao,
        AlteracaoIntegracao = Alteracao,
        Excluir = Exclusao,
        Deletar = Exclusao,
        ExclusaoIntegracao = Exclusao,
        ExclusaoAnexo = Exclusao,
        ExcluirParcelaCusta = Exclusao,
        PermiteAutorizar = Autorizacao_Aprovacao,
        AcessarMenuAprovarManutencaoContrato = Autorizacao_Aprovacao,
        /// <summary>
        /// Aliases hold the same value as their base level, so checking AdicionarChavePix is the
        /// same as checking Inclusao.
        /// </summary>
        ConsultarChavePix = Consulta,
        VisualizarTipoCobranca = Consulta,
        AdicionarChavePix = Inclusao,
        AlterarChavePix = Alteracao,
        ExcluirChavePix = Exclusao,
        VisualizarSenhaIntegracao = 128
    }

    public interface IUAUProgramaPermissao
    {
        bool ValidarPermissao(string programa,                                                      PermissaoAcesso permissao);
        bool ValidarPermissao(Int16 empresa, string obra,                                           string programa,    PermissaoAcesso permissao);
        bool ValidarPermissaoSemAlerta(string programa,                                             PermissaoAcesso permissao);
        bool ValidarPermissaoSemAlerta(Int16 empresa, string obra,                                  string programa,    PermissaoAcesso permissao);
        bool ValidarPermissaoSemAlerta(string programa,                                             PermissaoAcesso permissao,  out string mensagemAlerta);
        bool ValidarPermissaoSemAlerta(Int16 empresa, string obra,                                  string programa,    PermissaoAcesso permissao,  out string mensagemAlerta);
    }
}
