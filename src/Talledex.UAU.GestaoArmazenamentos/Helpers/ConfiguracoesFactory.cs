/*
 * Resolves storage integrations from a fixed in-code catalogue of two entries, local files and AWS
 * S3, each tying an origin byte and a name key to a configuration type. Lookups by origin or name
 * scan a catalogue that is rebuilt on every call, so the objects they return are fresh and
 * unshared. CreateConfiguracaoBasePorOrigem creates the matching configuration type by reflection
 * and stamps its origin. CreateConfiguracaoBasePorOrigemConsultada builds on it, loads stored
 * settings and fills defaults when the query leaves IntegracaoId at 0.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.GestaoArmazenamentos.Configuracoes;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes;
using static Talledex.UAU.Repositorio.Integracao;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.GestaoArmazenamentos.Helpers
{
    internal static class ConfiguracoesFactory
    {
        public static IDTOIntegracaoArmazenamento[] ObtemListaIntegracoesArmazenamentos()
        {
            return DTOIntegracaoArmazenamento.ObterListaIntegracoes().Cast<IDTOIntegracaoArmazenamento>().ToArray<IDTOIntegracaoArmazenamento>();
        }
        /// <summary>
        /// Casts to the private DTO, so any other implementation of IDTOIntegracaoArmazenamento
        /// throws InvalidCastException. Because entries are rebuilt on each lookup, the change
        /// lives only on the instance passed in.
        /// </summary>
        public static void AtualizarIDTOIntegracaoArmazenamento(this IDTOIntegracaoArmazenamento value, int pNum_int, string pLocalRedeSalvarAnexos, bool pIsPadrao, bool pAtivo_int)
        {
            ((DTOIntegracaoArmazenamento)value).SetDadosIntegracao(pNum_int, pLocalRedeSalvarAnexos, pIsPadrao, pAtivo_int);
        }
        /// <summary>
        /// Returns null when no catalogue entry has this origin byte.
        /// </summary>
        public static IDTOIntegracaoArmazenamento ObterIntegracaoPorOrigem(byte origem_arq)
        {
            return DTOIntegracaoArmazenamento.ObterListaIntegracoes().Where((x) => { return x.Origem_arq == origem_arq; }).FirstOrDefault();
        }
        /// <summary>
        /// Uses an exact, case-sensitive match on the name key and returns null when nothing
        /// matches.
        /// </summary>
        public static IDTOIntegracaoArmazenamento ObterIntegracaoPorNome(string nome_int)
        {
            return DTOIntegracaoArmazenamento.ObterListaIntegracoes().Where((x) => { return x.Nome_int == nome_int; }).FirstOrDefault();
        }
        public static IConfiguracoesBase CreateConfiguracaoBasePorOrigem(byte origem_arq)
        {
            DTOIntegracaoArmazenamento integracaoArmazenamento = DTOIntegracaoArmazenamento.ObterListaIntegracoes()
                                                                    .Where((x) => { return x.Origem_arq == origem_arq; })
                                                                    .FirstOrDefault();

            // The exception type is ArgumentNullException even though the argument is a non-null
            // byte, so callers that catch by type must expect it.
            if (integracaoArmazenamento == null)
            {
                throw new ArgumentNullException(nameof(origem_arq), string.Format("O valor de Origem_arq = {0}, vindo da tabela ArquivoVinculado não está na lista de integrações do sistema.", origem_arq));
            }
            else
            {
                // Activator needs a public parameterless constructor on the configuration type.
                // The as cast expects the instance to derive from ConfiguracoesBase; otherwise
                // setting OrigemIntegracao throws NullReferenceException.
                object _config = Activator.CreateInstance(integracaoArmazenamento.TypeIntegracao);
                (_config as ConfiguracoesBase).OrigemIntegracao = origem_arq;
                return (_config as IConfiguracoesBase);
            }
        }

        public static IConfiguracoesBase CreateConfiguracaoBasePorOrigemConsultada(byte origem_arq)
        {
            IConfiguracoesBase configuracaoBase = CreateConfiguracaoBasePorOrigem(origem_arq);
            // Origin, name and description are captured before ConsultarConfiguracao so they can
            // be put back when IntegracaoId is 0 after the query.
            var _LOrigemIntegracao = configuracaoBase.OrigemIntegracao;
            var _LIntegracaoNome = configuracaoBase.IntegracaoNome;
            var _LIntegracaoDescricao = configuracaoBase.IntegracaoDescricao;

            configuracaoBase.ConsultarConfiguracao(0);
            if (configuracaoBase.IntegracaoId == 0)
            {
                (configuracaoBase as ConfiguracoesBase).OrigemIntegracao = _LOrigemIntegracao;
                (configuracaoBase as ConfiguracoesBase).IntegracaoNome = _LIntegracaoNome;
                (configuracaoBase as ConfiguracoesBase).IntegracaoDescricao = _LIntegracaoDescricao;

                // Only the local integration gets defaults here. It always becomes active, and it
                // also becomes the default storage when the database has no rows for any catalogue
                // name. For example, a fresh database returns the local configuration with
                // ArmazenamentoPadrao and IsAtivo true, while AWS S3 keeps whatever the query
                // left.
                if (configuracaoBase.IntegracaoNome == ChavesIntegracao.AnexoLocal)
                {
                    using (IUauSqlUnitOfWork _uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                    {
                        var _LintegracoesDB = _uow.NewService<IGestaoAnexosService>();
                        // The filter is every catalogue name, so only rows for known integrations
                        // count.
                        var _LIntegracaoFiltro = ObtemListaIntegracoesArmazenamentos()
                                                        .Select(x => x.Nome_int)
                                                            .ToArray();
                        var _LIntegracoesDB = _LintegracoesDB.ConsultarIntegracoes(_LIntegracaoFiltro).ToArray();

                        if(_LIntegracoesDB == null || _LIntegracoesDB.Length == 0)
                        {
                            configuracaoBase.ArmazenamentoPadrao = true;
                        }

                        configuracaoBase.IsAtivo = true;
                    }
                }
            }

            return configuracaoBase;
        }

        private class DTOIntegracaoArmazenamento : IDTOIntegracaoArmazenamento
        {
            /// <summary>
            /// Builds new instances on every call, local first and then AWS S3, with their settings
            /// at the constructor defaults.
            /// </summary>
            public static DTOIntegracaoArmazenamento[] ObterListaIntegracoes()
            {
                return new List<DTOIntegracaoArmazenamento>() {
                        new DTOIntegracaoArmazenamento((byte)Talledex.UAU.Dal.Interfaces.Entity.EnumArquivoVinculado.TipoOrigem.OrigemLocal, ChavesIntegracao.AnexoLocal, "Serviço de gerenciamento dos arquivos", typeof(ConfiguracoesLocal)),
                        new DTOIntegracaoArmazenamento((byte)Talledex.UAU.Dal.Interfaces.Entity.EnumArquivoVinculado.TipoOrigem.OrigemAWSS3, ChavesIntegracao.AnexoAWSS3, "Armazenamento de arquivos AWS S3", typeof(ConfiguracoesAWSS3))
                }.ToArray();

            }
            public DTOIntegracaoArmazenamento(byte pOrigem_arq, string pNome_int, string pDescr_int, Type pTypeIntegracao)
            {
                Origem_arq = pOrigem_arq;
                Nome_int = pNome_int;
                Descr_int = pDescr_int;
                TypeIntegracao = pTypeIntegracao;
                // Settings start at 0, false, false and an empty string, and only
                // SetDadosIntegracao changes them.
                Num_int = 0;
                IsPadrao = false;
                Ativo_int = false;
                LocalRedeSalvarAnexos = string.Empty;
            }
            public byte Origem_arq { get; }

            public string Nome_int { get; }

            public string Descr_int { get; }

            public int Num_int { get; private set; }

            public bool IsPadrao { get; private set; }

            public bool Ativo_int { get; private set; }

            public string LocalRedeSalvarAnexos { get; private set; }

            public Type TypeIntegracao { get; }

            public void SetDadosIntegracao(int pNum_int, string pLocalRedeSalvarAnexos, bool pIsPadrao, bool pAtivo_int)
            {
                Num_int = pNum_int;
                LocalRedeSalvarAnexos = pLocalRedeSalvarAnexos;
                IsPadrao = pIsPadrao;
                Ativo_int = pAtivo_int;
            }
        }
    }
}
