/*
 * Keeps two bank-integration records, one for production and one for homologation, both keyed by
 * "bank number|description" built from the input DTO. The constructor looks up each record, or
 * prepares an unsaved new one. It then selects production only when the production record's
 * Num_int is above zero. Setting AmbienteProducao calls the subclass hook
 * CarregarPadraoCobrancaBanco with the selected record's ID. GravarIntegracao saves only the
 * selected record and writes the returned ID back, which GravarIntegracaoConfig needs because it
 * refuses to run while that ID is zero.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Cobranca.Services.Interfaces.Bancario;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Sistema;

namespace Talledex.UAU.Cobranca.Services.Dominios.Bancario
{
    internal abstract class BancosConfigBasic : ApiBase, IBancosConsentimento
    {
        /// <summary>
        /// Backing field for AmbienteProducao; the property setter also reloads the charge pattern,
        /// so assigning this field directly would skip that step.
        /// </summary>
        private bool valueAmbienteProducao;


        /// <summary>
        /// Items supplied by the subclass; GravarIntegracaoConfig marks each one active before
        /// saving it under the selected record's ID.
        /// </summary>
        public abstract IIntegracaoConfig[] GetItensIntegracaoConfig();
        public abstract T GetItemIntegracaoConfigPersonalizado<T>(string conta) where T : class, IBancosConsentimentoConfig;
        public abstract T ObterEscopos<T>(string conta) where T : class, IBancosConsentimentoConfig;

        /// <summary>
        /// Both records must be assigned before AmbienteProducao is set, because its setter and
        /// IDProducao read them. The setter runs inside this base constructor, so
        /// CarregarPadraoCobrancaBanco executes before the derived class's constructor body.
        /// </summary>
        public BancosConfigBasic(IDTOIntegracaoBancario inputBanco) : base("")
        {
            IntegracaoBasicaProducao = ConsultarIntegracao(IntegracaoTipos.GetNome_int().ConsentimentoBancarioProducao, inputBanco);
            IntegracaoBasicaHomologacao = ConsultarIntegracao(IntegracaoTipos.GetNome_int().ConsentimentoBancarioHomologacao, inputBanco);

            // Example: if the production record has Num_int 0, this is false, homologation is
            // selected and CarregarPadraoCobrancaBanco receives IDHomologacao.
            AmbienteProducao = IDProducao > 0;
        }


        /// <summary>
        /// Recupera a integração e em caso de não existir irá criar a mesma.
        /// </summary>
        /// <param name="ambiente"></param>
        /// <returns></returns>
        public IIntegracao ConsultarIntegracao(string ambiente, IDTOIntegracaoBancario value)
        {
            // Each call opens its own unit of work, so the lookup is not part of any later save
            // transaction.
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var bancosConsentimentoService =
                    uow.NewService<IBancosConsentimentoService>();
                // The lookup matches on the environment name plus the bank key; when several rows
                // match, only the first is used.
                var integracaoResult = bancosConsentimentoService.ConsultarIntegracao(ambiente, MontaChaveIntegracaoBanco(value));

                //Buscar dados
                if (integracaoResult != null && integracaoResult.Any())
                    return integracaoResult.First();

                //Criar novo
                var integracaoNovo = bancosConsentimentoService.CreateNewIIntegracao();
                // The key is stored in Descr_int so Numero and Descricao can later split it back
                // on '|'.
                integracaoNovo.Descr_int = MontaChaveIntegracaoBanco(value);
                integracaoNovo.Ativo_int = true;
                integracaoNovo.DataCad_int = DateTime.Now;
                integracaoNovo.UsrCad_int = Talledex.UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU;
                integracaoNovo.Nome_int = ambiente;

                // The new record is returned without being persisted; it is saved only when
                // GravarIntegracao runs for the selected environment.
                return integracaoNovo;
            }
        }

        /// <summary>
        /// Consulta as empresas permitidas ao usuario
        /// </summary>
        /// <param name="usuario"></param>
        /// <returns></returns>
        public IEnumerable<IEmpresas> ConsultarEmpresas(string usuario)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // ToList materializes the query before the unit of work is disposed.
                var empresas = uow.NewService<IBancosConsentimentoService>().ConsultarEmpresas(usuario).ToList();

                // An empty result is replaced by a new empty list, so callers receive an empty
                // collection in that case.
                if (empresas.Count < 1)
                    return new List<IEmpresas>();

                return empresas;
            }
        }


        /// <summary>
        /// Integração Banco - Homologacao
        /// </summary>
        private IIntegracao IntegracaoBasicaHomologacao { get; set; }

        /// <summary>
        /// Integração Banco - Produção
        /// </summary>
        private IIntegracao IntegracaoBasicaProducao { get; set; }

        /// <summary>
        /// Monta a chave de integração conforme dto
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        private string MontaChaveIntegracaoBanco(IDTOIntegracaoBancario value)
        {
            // Example: NumeroBanco 1 and Descricao "ABC" give "1|ABC". A '|' inside Descricao
            // would make the Descricao property return only the text before that bar.
            return $"{value.NumeroBanco}|{value.Descricao}";
        }


        /// <summary>
        /// Grava a integração, caso não exista deverá ser criado.
        /// </summary>
        public virtual void GravarIntegracao()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var bancosConsentimentoService =
                   uow.NewService<IBancosConsentimentoService>();

                // Begin and Commit wrap the single save, so only the record for the selected
                // environment is written.
                uow.Begin();

                //Caso tenha sido selecionado para ser produção
                if (AmbienteProducao)
                    IntegracaoBasicaProducao.Num_int = bancosConsentimentoService.GravarIntegracao(IntegracaoBasicaProducao);
                //Caso tenha sido selecionado Homologação
                else
                    IntegracaoBasicaHomologacao.Num_int = bancosConsentimentoService.GravarIntegracao(IntegracaoBasicaHomologacao);

                uow.Commit();
            }
        }

        /// <summary>
        /// Grava os parametros de integração.
        /// </summary>
        public virtual void GravarIntegracaoConfig()
        {
            // The ID comes from the selected environment only; an unsaved record with Num_int 0
            // makes this throw before any database work.
            var id = AmbienteProducao ? IDProducao : IDHomologacao;
            if (id == 0)
                throw new KeyNotFoundException("Não foi informado o ID da integração, essa informação é obrigatória para gravar uma integração config.");

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var bancosConsentimentoService =
                   uow.NewService<IBancosConsentimentoService>();

                uow.Begin();

                bancosConsentimentoService.GravarIntegracaoConfig(id,
                    GetItensIntegracaoConfig().Select(x =>
                    {
                        // Select modifies the objects returned by GetItensIntegracaoConfig,
                        // setting each one active, and ToArray forces this before the service
                        // call.
                        x.Ativo_intc = true;
                        return x;
                    }).ToArray());

                uow.Commit();
            }
        }

        /// <summary>
        /// ID Integração - Produção
        /// </summary>
        public int IDProducao => IntegracaoBasicaProducao.Num_int;

        /// <summary>
        /// ID Integração - Homologacao
        /// </summary>
        public int IDHomologacao => IntegracaoBasicaHomologacao.Num_int;

        /// <summary>
        /// Indica se o ambiente é produção e carrega o padrão de cobrança do ambiente selecionado.
        /// </summary>
        public bool AmbienteProducao
        {
            get => valueAmbienteProducao;
            set
            {
                // The field is assigned first so that, during loading, the hook sees the new
                // environment through AmbienteProducao.
                valueAmbienteProducao = value;

                if (value)
                    CarregarPadraoCobrancaBanco(IDProducao);
                else
                    CarregarPadraoCobrancaBanco(IDHomologacao);
            }
        }

        /// <summary>
        /// Número do seu banco. Ex: Itau - 341
        /// </summary>
        public int Numero => Convert.ToInt32((AmbienteProducao ? IntegracaoBasicaProducao.Descr_int : IntegracaoBasicaHomologacao.Descr_int).Split('|')[0]);

        /// <summary>
        /// Descrição do seu banco, ex: Itau 
        /// </summary>
        public string Descricao => (AmbienteProducao ? IntegracaoBasicaProducao.Descr_int : IntegracaoBasicaHomologacao.Descr_int).Split('|')[1];

        /// <summary>
        /// Usuario de cadastro do integração
        /// </summary>
        public string UsuarioCadastro
        {
            // Reads and writes go to whichever record is currently selected; switching
            // AmbienteProducao later points this property at the other record.
            get => AmbienteProducao ? IntegracaoBasicaProducao.UsrCad_int : IntegracaoBasicaHomologacao.UsrCad_int;
            set
            {
                if (AmbienteProducao)
                    IntegracaoBasicaProducao.UsrCad_int = value;
                else
                    IntegracaoBasicaHomologacao.UsrCad_int = value;
            }
        }

        /// <summary>
        /// Receives the selected record's Num_int, which may be 0 when that record has not been
        /// saved.
        /// </summary>
        protected abstract void CarregarPadraoCobrancaBanco(int num_int);
    }
}
