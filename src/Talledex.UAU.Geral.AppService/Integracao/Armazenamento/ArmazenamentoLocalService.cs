/*
 * Manages the local storage integration: file category groups, categories, and the general
 * settings for local attachment storage. Category work goes to one IConfiguracaoCategoriasGrupos
 * per thread, created through FabricaServicos. Settings work goes to one IConfiguracoesLocal per
 * thread, fetched from the inherited attachment service by the local integration key. Both are
 * kept in ThreadStatic fields shared by instances on the same thread. Query methods copy results
 * into caller-chosen types created with Activator, and write methods copy caller values into
 * objects supplied by the category service, or into the settings object, before saving.
 */
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes;
using UAU.GestaoArmazenamentos.Interfaces.CategoriasGrupos;
using Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Interfaces;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Injector.Clientes;
using static Talledex.UAU.Repositorio.Integracao;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Geral.AppService.Integracao.Armazenamento
{
    public class ArmazenamentoLocalService : ArmazenamentoBaseService
    {
        #region PROPRIEDADES

        public override string NomeIntegracaoCadastrada => ChavesIntegracao.AnexoLocal;

        [System.ThreadStatic]
        private static IConfiguracaoCategoriasGrupos valueArmazenamento = null;
        private IConfiguracaoCategoriasGrupos armazenamento
        {
            get
            {
                if (valueArmazenamento == null)
                    valueArmazenamento = FabricaServicos.CriarInstanciaObjeto<IConfiguracaoCategoriasGrupos>();
                return valueArmazenamento;
            }
        }

        /// <summary>
        /// Fetched with the AnexoLocal key and false as the second argument, and kept for the
        /// thread until Dispose.
        /// </summary>
        [System.ThreadStatic]
        private static IConfiguracoesLocal valueConfiguracoes = null;
        private IConfiguracoesLocal configuracoes
        {
            get
            {
                if (valueConfiguracoes == null)
                    valueConfiguracoes = servicoAnexo.ObterConfiguracaoIntegracoesArmazenamento<IConfiguracoesLocal>(NomeIntegracaoCadastrada, false);
                return valueConfiguracoes;
            }
        }

        #endregion PROPRIEDADES






        /// <summary>
        /// The category service reference is cleared so the next access creates a new one, and the
        /// settings object is disposed and cleared; both happen before base.Dispose, which releases
        /// the servicoAnexo that supplied the settings.
        /// </summary>
        public override void Dispose()
        {
            valueArmazenamento = null;
            if (valueConfiguracoes != null)
                valueConfiguracoes.Dispose();
            valueConfiguracoes = null;
            base.Dispose();
        }

        /// <summary>
        /// Excluir definitivamente os grupos, isso vai remover qualquer possibilidade de recuperar algum arquivo que esta na base
        /// </summary>
        public IResultValue<bool> ExcluirCategoriasGrupos(int codigo)
        {
            return armazenamento.ExcluirArquivoCategoriaGrupos(codigo);
        }

        /// <summary>
        /// Excluir definitivamente as categorias, isso vai remover qualquer possibilidade de recuperar algum arquivo que esta na base
        /// </summary>
        public IResultValue<bool> ExcluirCategorias(int codigo)
        {
            return armazenamento.ExcluirArquivoCategoria(codigo);
        }

        public List<T> ConsultarCategoriasGrupos<T>() where T : IArquivoCategoriaGrupos
        {
            List<T> ret = new List<T>();
            var all = armazenamento.ConsultarGruposCategoria();
            // A null or empty result gives an empty list, so callers never receive null; each
            // group becomes a new T with only its number and name copied.
            if (all != null && all.Length > 0)
                ret.AddRange(all.Select(x =>
                {
                    T novo = Activator.CreateInstance<T>();
                    novo.Num_acg = x.Num_acg;
                    novo.Nome_acg = x.Nome_acg;
                    return novo;
                }).ToArray());
            return ret;
        }

        public List<T> ConsultarCategorias<T>(int numGrupo) where T : IArquivoCategorias
        {
            List<T> ret = new List<T>();
            // Returns the categories of one group, with the same null and empty handling and the
            // same copy of name, group number and number as the overload that takes ids.
            var all = armazenamento.ConsultarCategoriaDoGrupo(numGrupo);
            if (all != null && all.Length > 0)
                ret.AddRange(all.Select(x =>
                {
                    T novo = Activator.CreateInstance<T>();
                    novo.Nome_arc = x.Nome_arc;
                    novo.NumGru_arc = x.NumGru_arc;
                    novo.Num_arc = x.Num_arc;
                    return novo;
                }).ToArray());
            return ret;
        }

        public List<T> ConsultarCategorias<T>(int[] IdsCategoria) where T : IArquivoCategorias
        {
            List<T> ret = new List<T>();
            var all = armazenamento.ConsultarCategorias(IdsCategoria);
            if (all != null && all.Length > 0)
                ret.AddRange(all.Select(x =>
                {
                    T novo = Activator.CreateInstance<T>();
                    novo.Nome_arc = x.Nome_arc;
                    novo.NumGru_arc = x.NumGru_arc;
                    novo.Num_arc = x.Num_arc;
                    return novo;
                }).ToArray());
            return ret;
        }

        public void GravarCategoriasGrupos<T>(T grupo) where T : class, IArquivoCategoriaGrupos
        {
            // The item to save comes from the category service rather than from the caller, so
            // only the name and number of the given group are stored.
            var item = armazenamento.CriarNovaCategoriaGrupo();
            item.Nome_acg = grupo.Nome_acg;
            item.Num_acg = grupo.Num_acg;
            armazenamento.GravarArquivoCategoriaGrupos(item);
        }

        public void GravarCategorias<T>(T categoria) where T : class, IArquivoCategorias
        {
            // Follows the same pattern as groups: a new category from the service receives name,
            // group number and number, and is then saved.
            var item = armazenamento.CriarNovaCategoria();
            item.Nome_arc = categoria.Nome_arc;
            item.NumGru_arc = categoria.NumGru_arc;
            item.Num_arc = categoria.Num_arc;
            armazenamento.GravarArquivoCategoria(item);
        }

        public T ConsultarConfiguracoesGerais<T>(int codigo) where T : class, IArmazenamentoConfigLocal
        {
            T ret = Activator.CreateInstance<T>();
            // The given code is queried before any field is read, so the returned object reflects
            // that query.
            configuracoes.ConsultarConfiguracao(codigo);
            ret.IdConfigLocal = configuracoes.IntegracaoId;
            ret.OcultarCaminhoAnexos = configuracoes.OcultarCaminhoAnexos;
            ret.TamanhoMaximoUpload = configuracoes.TamanhoMaximoUpload;
            ret.UsaCategoriaUpload = configuracoes.UsaCategoriaUpload;
            ret.UsaCompactarArquivos = configuracoes.UsaCompactarArquivos;
            // The stored flag refers to the local user and the returned flag to the network user,
            // so one is the negation of the other: a stored true returns false.
            ret.UsaUsuarioRedeSalvarAnexos = !configuracoes.UsaUsuarioLocalSalvarAnexos;
            ret.MostrarPastasSemPermissao = configuracoes.MostrarPastasSemPermissao;
            ret.DesativarVisaoAnexos = configuracoes.DesativarVisaoAnexo;
            ret.AbrirArquivosNaOrigem = configuracoes.AbrirArquivosNaOrigem;
            ret.IsPadrao = configuracoes.ArmazenamentoPadrao;

            return ret;
        }

        /// <summary>
        /// No query comes before the writes: every listed field, including IntegracaoId, is
        /// assigned from item and then saved, so fields not listed keep whatever the per-thread
        /// object already held.
        /// </summary>
        public void GravarConfiguracoesGerais<T>(T item) where T : class, IArmazenamentoConfigLocal
        {
            configuracoes.IntegracaoId = item.IdConfigLocal;
            configuracoes.OcultarCaminhoAnexos = item.OcultarCaminhoAnexos;
            configuracoes.TamanhoMaximoUpload = item.TamanhoMaximoUpload;
            configuracoes.UsaCategoriaUpload = item.UsaCategoriaUpload;
            configuracoes.UsaCompactarArquivos = item.UsaCompactarArquivos;
            // Reverses the negation in ConsultarConfiguracoesGerais, so a value read and written
            // back unchanged keeps its meaning: a network value of true stores a local value of
            // false.
            configuracoes.UsaUsuarioLocalSalvarAnexos = !item.UsaUsuarioRedeSalvarAnexos;
            configuracoes.MostrarPastasSemPermissao = item.MostrarPastasSemPermissao;
            configuracoes.ArmazenamentoPadrao = item.IsPadrao;
            configuracoes.DesativarVisaoAnexo = item.DesativarVisaoAnexos;
            configuracoes.AbrirArquivosNaOrigem = item.AbrirArquivosNaOrigem;
            configuracoes.GravarConfiguracao();
        }
    }
}
