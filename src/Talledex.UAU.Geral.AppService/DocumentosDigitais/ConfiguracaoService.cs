/*
 * Exposes the digital-signature integration settings to callers by forwarding most calls to one
 * domain object obtained from FabricaServicos in the constructor. Domain records are mapped into
 * caller-chosen model types built with Activator.CreateInstance. One person query,
 * ConsultarPessoasDocumentosEnvio, reads a recordset through GerPessoas and converts it via a
 * DataTable instead of using the domain. Static properties fetch each provider's integration name
 * once and cache it in static fields, so every instance and caller shares the same values.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Comp;
using Talledex.UAU.DAL;
using Talledex.UAU.DocumentosDigitais;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Interfaces;
using Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Repositorio;
using System;
using System.Collections.Generic;
using System.Linq;
using TiposProcessoSenior = Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums.TipoProcesso;

namespace Talledex.UAU.Geral.AppService.DocumentosDigitais
{
    public class ConfiguracaoService : ServicesBase
    {
        /// <summary>
        /// Static caches for the provider names, shared across all instances; while one is null or
        /// empty, the matching property asks the factory again on each read.
        /// </summary>
        private static string valueIntegracaoNomeDocuSign = null;
        private static string valueIntegracaoNomeClickSign = null;
        private static string valueIntegracaoNomeSeniorSign = null;
        private static string valueIntegracaoNomeAssineOnLine = null;

        /// <summary>
        /// Created once per instance in the constructor; every instance query and command below
        /// goes through it.
        /// </summary>
        private IDocumentosDigitaisIntegracao dominio { get; set; }

        public ConfiguracaoService()
        {
            this.dominio = FabricaServicos.CriarInstanciaObjeto<IDocumentosDigitaisIntegracao>();
        }
        /// <summary>
        /// Reads active people's emails through GerPessoas, not the domain; a non-empty result is
        /// cast from DefaultView to a Recordset, turned into a DataTable and mapped to T by
        /// ConvertToList from ServicesBase.
        /// </summary>
        public List<T> ConsultarPessoasDocumentosEnvio<T>() where T : class, IEnvelopesPessoaModel
        {
            Talledex.UAU.Repositorio.Pessoas _pess = new GerPessoas().ConsultarEmailPessoasAtivas();

            // A zero-row result returns a fresh empty list and skips the recordset conversion
            // entirely.
            if (_pess.RowCount == 0)
            {
                return new List<T>();
            }
            return this.ConvertToList<T>(MetodosGerais.RetornaDataTable((UAUADODB.Recordset)_pess.DefaultView));
        }

        /// <summary>
        /// The category code is passed straight to the domain; each returned person becomes a new T
        /// with code, name, email and phone copied. T must have a public parameterless constructor,
        /// or Activator.CreateInstance throws MissingMethodException at runtime, since the
        /// constraint does not require new().
        /// </summary>
        public List<T> ConsultarPessoasEmailCategoria<T>(string CodCat_cp) where T : class, IEnvelopesPessoaModel
        {
            return this.dominio.ConsultaPessoasEnvelopeCategoria(CodCat_cp).Select(x =>
            {
                T item = Activator.CreateInstance<T>();
                item.Cod_pes = x.Cod_pes;
                item.Nome_pes = x.Nome_pes;
                item.Email_pes = x.Email_pes;
                item.Fone_tel = x.Fone_tel;
                return item;
            }).ToList();
        }

        /// <summary>
        /// Same four-field mapping as the category query, but over the domain's full person list.
        /// </summary>
        public List<T> ConsultarPessoasEmail<T>() where T : class, IEnvelopesPessoaModel
        {
            return this.dominio.ConsultaPessoasEnvelope().Select(x =>
            {
                T item = Activator.CreateInstance<T>();
                item.Cod_pes = x.Cod_pes;
                item.Nome_pes = x.Nome_pes;
                item.Email_pes = x.Email_pes;
                item.Fone_tel = x.Fone_tel;
                return item;
            }).ToList();
        }

        /// <summary>
        /// Only the category code and description are copied into each T.
        /// </summary>
        public List<T> ConsultarCategoriasPessoasEmail<T>() where T : class, IEnvelopesCategoriaPessoaModel
        {
            return this.dominio.ConsultaCategoriaPessoasEnvelope().Select(x =>
            {
                T item = Activator.CreateInstance<T>();
                item.codigo_cger = x.codigo_cger;
                item.Desc_cger = x.Desc_cger;
                return item;
            }).ToList();
        }



        /// <summary>
        /// Maps the domain's homologated integrations one to one into T, copying active flag,
        /// description, id and name.
        /// </summary>
        public List<T> ListaIntegracoesDigitais<T>() where T : class, IDocumentosDigitais
        {
            return this.dominio.ListaIntegracoesHomologadas().Select(x =>
            {
                T item = Activator.CreateInstance<T>();
                item.Ativo = x.Ativo;
                // DateTime.MinValue marks a missing date, so in that case DataCadastro is left at
                // whatever default T gives it.
                if (x.DataCadastro != DateTime.MinValue)
                {
                    item.DataCadastro = x.DataCadastro;
                }
                item.Descricao = x.Descricao;
                item.Id = x.Id;
                item.Nome = x.Nome;
                return item;
            }).ToList();
        }

        public string DocumentosDigitaisAtivo()
        {
            return this.dominio.DocumentosDigitaisAtivo();
        }

        public string DocumentosDigitaisConfigurado()
        {
            return this.dominio.DocumentosDigitaisConfigurado();
        }
        public void GravarDocumentosDigitaisAtivo(string nomeIntegracao, string nameView)
        {
            this.dominio.GravarDocumentosDigitaisAtivo(nomeIntegracao, nameView);
        }

        public void DesativarDocumentosDigitais()
        {
            this.dominio.DesativarIntegracoes();
        }

        public bool ExisteUauApiAtiva()
        {
            return this.dominio.ExisteUauApi();
        }

        /// <summary>
        /// Start, finish and cancel of an update are forwarded as-is; this layer does no checking
        /// of the order in which they are called.
        /// </summary>
        public void AtualizacaoIniciar()
        {
            this.dominio.AtualizacaoIniciar();
        }

        public void AtualizacaoFinalizar()
        {
            this.dominio.AtualizacaoFinalizar();
        }

        public void AtualizacaoCancelar()
        {
            this.dominio.AtualizacaoCancelar();
        }

        /// <summary>
        /// Retorna a lista de tipos de processos suportados pela senior sign
        /// </summary>
        public Dictionary<int, string> GetTiposProcessos()
        {
            // Keys are each enum member's integer value and values come from
            // SistemaHelpers.GetDescricaoStatus; ToDictionary throws ArgumentException if two
            // members share the same numeric value.
            return Enum.GetValues(typeof(TiposProcessoSenior))
                       .Cast<TiposProcessoSenior>()
                       .ToDictionary(x => (int)x,
                                     x => SistemaHelpers.GetDescricaoStatus(x));
        }

        /// <summary>
        /// On first read, creates a DocuSign envelopes object from the factory only to read its
        /// NomeIntegracao, then keeps the string in the static field. The object itself is not
        /// kept, and an empty name means a new object is created on every read.
        /// </summary>
        public static string IntegracaoNomeDocuSign
        {
            get
            {
                if (string.IsNullOrEmpty(valueIntegracaoNomeDocuSign))
                {
                    valueIntegracaoNomeDocuSign = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.DocumentosDigitais.Interfaces.DocuSign.IEnvelopes>().NomeIntegracao;
                }

                return valueIntegracaoNomeDocuSign;
            }
        }

        /// <summary>
        /// Same lazy caching as the DocuSign name, using the ClickSign envelopes object.
        /// </summary>
        public static string IntegracaoNomeClickSign
        {
            get
            {
                if (string.IsNullOrEmpty(valueIntegracaoNomeClickSign))
                {
                    valueIntegracaoNomeClickSign = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.DocumentosDigitais.Interfaces.ClickSign.IEnvelopes>().NomeIntegracao;
                }

                return valueIntegracaoNomeClickSign;
            }
        }

        /// <summary>
        /// Unlike the other three, the SeniorSign name is read from its configuration object rather
        /// than its envelopes object.
        /// </summary>
        public static string IntegracaoNomeSeniorSign
        {
            get
            {
                if (string.IsNullOrEmpty(valueIntegracaoNomeSeniorSign))
                {
                    valueIntegracaoNomeSeniorSign = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.DocumentosDigitais.Interfaces.SeniorSign.IConfiguracao>().NomeIntegracao;
                }
                return valueIntegracaoNomeSeniorSign;
            }
        }

        /// <summary>
        /// Same lazy caching, using the AssineOnline envelopes object.
        /// </summary>
        public static string IntegracaoNomeAssineOnLine
        {
            get
            {
                if (string.IsNullOrEmpty(valueIntegracaoNomeAssineOnLine))
                {
                    valueIntegracaoNomeAssineOnLine = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.DocumentosDigitais.Interfaces.AssineOnline.IEnvelopes>().NomeIntegracao;
                }

                return valueIntegracaoNomeAssineOnLine;
            }
        }
    }
}
