/*
 * Manages an RSA key pair for a boleto integration. GerarChavesRSA creates a 2048-bit pair, and
 * SalvarChaves stores the public and private keys as two config rows under the integration number
 * found by name, in one transaction. CarregarPadraoCobrancaBanco loads the integration's configs
 * into an instance list. The three config accessors always throw NotSupportedException.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Cobranca.Services.Interfaces.Bancario;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Sistema;
using Dradevio.Utils;

namespace Talledex.UAU.Cobranca.Services.Dominios.Bancario.Bancos.ITAU
{
    internal class ITAUBoletoOnline : BancosConfigBasic, IITAUBoletoOnline
    {
        public const int NumeroBanco = 341;
        public const string DescricaoBanco = "Itaú boleto online";

        public ITAUBoletoOnline(IDTOIntegracaoBancario value) : base(value)
        { }
        #region Vars

        /// <summary>
        /// Per instance, and null until CarregarPadraoCobrancaBanco runs.
        /// </summary>
        private List<IIntegracaoConfig> ListaPadraoCobrancaConfig { get; set; }
        #endregion

        /// <summary>
        /// Each call generates a new pair and writes two more rows; whether earlier keys are
        /// replaced depends on GravarChavesRSA.
        /// </summary>
        public void GerarChavesRSA()
        {
            var CSR = new CSRCobrancaPix();
            CSRCobrancaPix.InfoCertificado infoCert = CSR.GerarParChavesPrivadaEPublica(CSRCobrancaPix.RsaKeyLength.Length2048Bits);
            SalvarChaves(infoCert.PublicKey, infoCert.PrivateKey);
            
            return;
        }

        private void SalvarChaves(string chavePublica, string chavePrivada)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IBancosConsentimentoService serviceConsent = uow.NewService<IBancosConsentimentoService>();

                // The integration is looked up by name, and both key rows take whatever number it
                // returns.
                int numeroIntegracao = serviceConsent.ConsultarNumeroIntegracao("Itaú Boleto");
                // Starts from whatever CreateNewListIntegracaoConfig supplies, so any items it
                // already holds are also written in the loop.
                var listConfig = serviceConsent.CreateNewListIntegracaoConfig().ToList();

                var configPublic = serviceConsent.CreateNewIntegracaoConfig();
                configPublic.NumInt_intc = numeroIntegracao;
                configPublic.Configuracao_intc = "Public Key";
                configPublic.Valor_intc = chavePublica;
                configPublic.Ativo_intc = true;

                var configPrivate = serviceConsent.CreateNewIntegracaoConfig();
                configPrivate.NumInt_intc = numeroIntegracao;
                configPrivate.Configuracao_intc = "Private Key";
                configPrivate.Valor_intc = chavePrivada;
                configPrivate.Ativo_intc = true;

                listConfig.Add(configPublic);
                listConfig.Add(configPrivate);

                // Both rows are written in one transaction, so the public and private keys are
                // committed together.
                uow.Begin();
                foreach (var item in listConfig)
                {
                    serviceConsent.GravarChavesRSA(item);
                }
                uow.Commit();
            }
        }

        protected override void CarregarPadraoCobrancaBanco(int num_int)
        {
            ListaPadraoCobrancaConfig = new List<IIntegracaoConfig>();

            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IEnumerable<IIntegracaoConfig> configs = uow.NewService<IBancosConsentimentoService>().ConsultarConfiguracaoConsentimento(num_int);
                ListaPadraoCobrancaConfig = configs.ToList();
            }
        }

        public override T GetItemIntegracaoConfigPersonalizado<T>(string conta)
        {
            throw new NotSupportedException();
        }

        public override IIntegracaoConfig[] GetItensIntegracaoConfig()
        {
            throw new NotSupportedException();
        }

        public override T ObterEscopos<T>(string conta)
        {
            throw new NotSupportedException();
        }
    }
}
