using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.GestaoArmazenamentos.Helpers;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Helpers.Sistema;
using System.Linq;
using UAU.GestaoArmazenamentos.Interfaces.CategoriasGrupos;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;

namespace Talledex.UAU.GestaoArmazenamentos.CategoriasGrupos
{
    /// <summary>
    /// Represetna a classe principal de gestão das categorias de Grupos de Categorias
    /// </summary>
    internal class ConfiguracaoCategoriasGrupos : IConfiguracaoCategoriasGrupos
    {
        /// <summary>
        /// Cria instancia do grupo de categorias
        /// </summary>
        /// <returns></returns>
        public IArquivoCategoriaGrupos CriarNovaCategoriaGrupo()
        {
            // The unit of work is disposed on return, so the new instance is returned detached
            // from any open transaction; nothing is saved until it is passed to
            // GravarArquivoCategoriaGrupos.
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IGestaoAnexosService gestao = uow.NewService<IGestaoAnexosService>();
                return gestao.CreateNewArquivoCategoriaGrupos();
            }
        }

        /// <summary>
        /// Cria instancia de Categorias de Anexos
        /// </summary>
        /// <returns></returns>
        public IArquivoCategoria CriarNovaCategoria()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IGestaoAnexosService gestao = uow.NewService<IGestaoAnexosService>();
                return gestao.CreateNewArquivoCategoria();
            }
        }

        /// <summary>
        /// Consultar grupos de categorias
        /// </summary>
        /// <returns></returns>
        public IArquivoCategoriaGrupos[] ConsultarGruposCategoria()
        {
            // Without query permission the caller gets an empty array rather than an error, so an
            // empty result cannot tell "no groups" apart from "not allowed".
            var isValid = UAUPermissao.ValidarPermissaoSemAlerta(RegrasAnexos.PROGRAMA_PERMISSAO, PermissaoAcesso.Consulta);
            if (isValid)
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IGestaoAnexosService gestao = uow.NewService<IGestaoAnexosService>();
                    return gestao.ConsultarArquivoCategoriaGrupos().ToArray();
                }

            return new IArquivoCategoriaGrupos[] { };

        }

        /// <summary>
        /// Consultar as categorias do grupo
        /// </summary>
        /// <param name="codigo">Código do grupo (Num_acg)</param>
        /// <returns></returns>
        public IArquivoCategoria[] ConsultarCategoriaDoGrupo(int codigo)
        {
            // Same rule as the other queries: a failed permission check yields an empty array,
            // never null and never a message.
            var isValid = UAUPermissao.ValidarPermissaoSemAlerta(RegrasAnexos.PROGRAMA_PERMISSAO, PermissaoAcesso.Consulta);
            if (isValid)
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IGestaoAnexosService gestao = uow.NewService<IGestaoAnexosService>();
                    return gestao.ConsultarArquivoCategoriaPorGrupos(codigo).ToArray();
                }

            return new IArquivoCategoria[] { };
        }

        /// <summary>
        /// Consulta os vinculos configurados para esse grupo em específico
        /// </summary>
        /// <param name="codigo"></param>
        /// <returns></returns>
        public IArquivoCategoria[] ConsultarVinculosDoGrupo(int codigo)
        {
            // A user without query permission sees no links here; ExcluirArquivoCategoriaGrupos
            // queries the links through the service directly.
            var isValid = UAUPermissao.ValidarPermissaoSemAlerta(RegrasAnexos.PROGRAMA_PERMISSAO, PermissaoAcesso.Consulta);
            if (isValid)
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IGestaoAnexosService gestao = uow.NewService<IGestaoAnexosService>();
                    return gestao.ConsultarVinculosGrupo(codigo).ToArray();
                }

            return new IArquivoCategoria[] { };
        }

        /// <summary>
        /// Consulta as categorias criadas
        /// </summary>
        /// <param name="codigos">
        /// <para>Passe os códigos caso você queira consultar apenas algumas categorias específicas</para>
        /// <para>Caso contrário passe nulo ou deixe sem parametro para retornar todas as categorias criadas</para>
        /// </param>
        /// <returns></returns>
        public IArquivoCategoria[] ConsultarCategorias(int[] codigos)
        {
            // A null array means all categories, as the doc comment states; the service receives
            // the value unchanged.
            var isValid = UAUPermissao.ValidarPermissaoSemAlerta(RegrasAnexos.PROGRAMA_PERMISSAO, PermissaoAcesso.Consulta);
            if (isValid)
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IGestaoAnexosService gestao = uow.NewService<IGestaoAnexosService>();
                    return gestao.ConsultarArquivoCategoria(codigos).ToArray();
                }

            return new IArquivoCategoria[] { };
        }

        /// <summary>
        /// Grava o grupo de categorias, atualizando ou inserindo dependendo do valor que está em sua propriedade "Num_acg"
        /// </summary>
        /// <param name="grupo">
        /// Nova instancia criada por: <see cref="CriarNovaCategoriaGrupo"/>
        /// </param>
        public void GravarArquivoCategoriaGrupos(IArquivoCategoriaGrupos grupo)
        {
            // A positive Num_acg means update and zero or less means insert, and each path needs
            // its own permission, Alterar or Inserir.
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IGestaoAnexosService gestao = uow.NewService<IGestaoAnexosService>();
                if (grupo.Num_acg > 0)
                {
                    var isValid = UAUPermissao.ValidarPermissaoSemAlerta(RegrasAnexos.PROGRAMA_PERMISSAO, PermissaoAcesso.Alterar);
                    // Returning before Begin leaves nothing to roll back; a denied save is silent,
                    // with no exception and no message.
                    if (!isValid)
                        return;
                    uow.Begin();
                    gestao.AlterarArquivoCategoriaGrupos(grupo);
                }
                else
                {
                    var isValid = UAUPermissao.ValidarPermissaoSemAlerta(RegrasAnexos.PROGRAMA_PERMISSAO, PermissaoAcesso.Inserir);
                    if (!isValid)
                        return;
                    uow.Begin();
                    // The generated key is written back into the object, so saving the same
                    // instance a second time takes the update path.
                    grupo.Num_acg = gestao.InserirArquivoCategoriaGrupos(grupo);
                }

                uow.Commit();
            }
        }

        /// <summary>
        /// Gravar a categoria, atualizando ou inserindo dependendo do valor que está em sua propriedade "Num_arc"
        /// </summary>
        /// <param name="categoria">
        ///Nova instancia criada por: <see cref="CriarNovaCategoria"/>
        /// </param>
        public void GravarArquivoCategoria(IArquivoCategoria categoria)
        {
            // The transaction begins before the permission check, unlike in
            // GravarArquivoCategoriaGrupos.
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IGestaoAnexosService gestao = uow.NewService<IGestaoAnexosService>();
                uow.Begin();
                try
                {
                    if (categoria.Num_arc > 0)
                    {
                        var isValid = UAUPermissao.ValidarPermissaoSemAlerta(RegrasAnexos.PROGRAMA_PERMISSAO, PermissaoAcesso.Alterar);
                        // Commit runs only after the service call succeeds; an early return on denial
                        // or an exception leaves the transaction uncommitted.
                        if (!isValid)
                            return;
                        gestao.AlterarArquivoCategoria(categoria);
                    }
                    else
                    {
                        var isValid = UAUPermissao.ValidarPermissaoSemAlerta(RegrasAnexos.PROGRAMA_PERMISSAO, PermissaoAcesso.Inserir);
                        if (!isValid)
                            return;
                        // The generated Num_arc is assigned back so the caller's instance can be
                        // saved again as an update.
                        categoria.Num_arc = gestao.InserirArquivoCategoria(categoria);
                    }
                    uow.Commit();
                }
                catch (System.Exception)
                {
                    throw;
                }

            }
        }

        /// <summary>
        /// Exclui um grupo de categoria, se possível
        /// </summary>
        /// <param name="codigo"></param>
        /// <returns></returns>
        public IResultValue<bool> ExcluirArquivoCategoriaGrupos(int codigo)
        {
            // The result reports success with true and refusal with false plus an Impedimento
            // message and BadRequest.
            IResultCreate<bool> resulta = ResultValueEx.NewResultValue<bool>();
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IGestaoAnexosService gestao = uow.NewService<IGestaoAnexosService>();
                uow.Begin();

                try
                {
                    string mensagem = string.Empty;
                    // The out overload fills mensagem with the denial text, which is then shown to
                    // the caller.
                    var isValid = UAUPermissao.ValidarPermissaoSemAlerta(RegrasAnexos.PROGRAMA_PERMISSAO, PermissaoAcesso.Deletar, out mensagem);
                    if (!isValid)
                    {
                        resulta.AddResultValid(false);
                        resulta.AddMessage(mensagem, StatusPendencia.Impedimento);
                        resulta.Status = StatusReturn.BadRequest;
                        return resulta;
                    }
                    // A group that no longer exists counts as deleted successfully, so repeating
                    // the delete is harmless.
                    var consulta = gestao.ConsultarArquivoCategoriaGrupos(codigo);
                    if (consulta == null)
                    {
                        resulta.AddResultValid(true);
                        return resulta;
                    }

                    // A group still linked to categories or linked-file configurations is refused,
                    // and its code and name go into the message.
                    var vinculos = gestao.ConsultarVinculosGrupo(codigo).ToArray();
                    if (vinculos != null && vinculos.Length > 0)
                    {
                        resulta.AddResultValid(false);
                        resulta.Status = StatusReturn.BadRequest;
                        resulta.AddMessage($"O grupo {codigo} - {consulta.Nome_acg}, está em uso para as categorias cadastradas ou em grupo de categorias da configuração de Arquivos Vinculados e não poderá ser excluído.", StatusPendencia.Impedimento);
                        return resulta;
                    }

                    gestao.ExcluirArquivoCategoriaGrupos(codigo);
                    resulta.AddResultValid(true);
                    uow.Commit();
                    return resulta;
                }
                catch (System.Exception)
                {
                    // Commit runs only after the delete succeeds; refusals and exceptions leave the
                    // transaction uncommitted.
                    throw;
                }
            }
        }

        /// <summary>
        /// Exclui uma categoria, se possível
        /// </summary>
        /// <param name="codigo"></param>
        /// <returns></returns>
        public IResultValue<bool> ExcluirArquivoCategoria(int codigo)
        {
            // Here the transaction begins only after every check has passed, so refusals open no
            // transaction.
            IResultCreate<bool> resulta = ResultValueEx.NewResultValue<bool>();
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IGestaoAnexosService gestao = uow.NewService<IGestaoAnexosService>();
                string mensagem = string.Empty;
                try
                {
                    var isValid = UAUPermissao.ValidarPermissaoSemAlerta(RegrasAnexos.PROGRAMA_PERMISSAO, PermissaoAcesso.Deletar, out mensagem);
                    if (!isValid)
                    {
                        resulta.AddResultValid(false);
                        resulta.AddMessage(mensagem, StatusPendencia.Impedimento);
                        resulta.Status = StatusReturn.BadRequest;
                        return resulta;
                    }

                    // A missing category is reported as a successful delete.
                    var consulta = gestao.ConsultarArquivoCategoria(codigo);
                    if (consulta == null)
                    {
                        resulta.AddResultValid(true);
                        return resulta;
                    }

                    // Only the first linked attachment is fetched; one is enough to block the
                    // delete.
                    var arquivoVinculado = gestao.ConsultarArquivosVinculadosTopUm(codigo);
                    if (arquivoVinculado != null)
                    {
                        resulta.AddResultValid(false);
                        resulta.AddMessage($"A categoria \"{consulta.Num_arc} - {consulta.Nome_arc}\" está sendo utilizada nos anexos do UAU e não poderá ser excluída.", StatusPendencia.Impedimento);
                        resulta.Status = StatusReturn.BadRequest;
                        return resulta;
                    }

                    uow.Begin();
                    gestao.ExcluirArquivoCategoria(codigo);
                    resulta.AddResultValid(true);
                    resulta.Status = StatusReturn.Ok;
                    uow.Commit();
                }
                catch (System.Exception)
                {
                    // Rethrows unchanged, leaving the uncommitted transaction to the disposal of
                    // the unit of work.
                    throw;
                }
            }

            return resulta;
        }

    }
}
