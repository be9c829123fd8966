/*
 * Manages the HCM webservice configuration through IIntegracaoWebserviceHCMService, using a new
 * SQL unit of work for each call. The SenhaHCM_iwh password is encrypted with the AES algorithm of
 * the IUAUCriptografia instance that FabricaServicos creates. ObtenhaPrimeiro decrypts it after
 * reading. Salvar and Atualizar encrypt it before handing the instance to the service and then put
 * the plain text back. Salvar sends a new record through SalvarNovo, while Atualizar uses the
 * service's Salvar. Excluir reports any failure as false.
 */
using System;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Interfaces.Infra.Criptografia;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.WebserviceHCM;

namespace Talledex.UAU.IntegracaoHCMConfig.WebserviceHCM
{
    public class CotroleWebserviceHCM : ICotroleWebserviceHCM
    {
        public IIntegracaoWebserviceHCM ObtenhaPrimeiro()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IIntegracaoWebserviceHCMService>().ObtenhaPrimeiro();

                // When there is no record, null is returned before any cryptography instance is
                // created.
                if (service == null)
                    return null;

                var criptografia = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();
                // The decrypted value overwrites the property on the returned object, so the
                // caller sees plain text.
                service.SenhaHCM_iwh = criptografia.AlgorithmAes.Descriptografar(service.SenhaHCM_iwh);
                return service;
            }
        }

        public bool Excluir(int num_iwh)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IIntegracaoWebserviceHCMService>();
                try
                {
                    uow.Begin();
                    // The result is true only when the service returns exactly 1. Otherwise the
                    // change is still committed but reported as false.
                    bool retorno = (service.Exclua(num_iwh) == 1);
                    uow.Commit();
                    return retorno;
                }
                catch (Exception)
                {
                    // Any exception from Begin, Exclua or Commit is reported as false.
                    return false;
                }
            }
        }

        public IIntegracaoWebserviceHCM ObtenhaInstancia()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var logWebservice = uow.NewService<IIntegracaoWebserviceHCMService>().ObtenhaInstancia();
                return logWebservice;
            }
        }

        public void Salvar(IIntegracaoWebserviceHCM instancia)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var criptografia = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();
                var provider = uow.NewService<IIntegracaoWebserviceHCMService>();
                // The caller's instance gets its plain-text password back after saving, so saving
                // the same object again encrypts the value only once.
                var senha = instancia.SenhaHCM_iwh;
                // Encryption runs before Begin. If it throws, the instance is left unchanged and
                // no transaction has started.
                instancia.SenhaHCM_iwh = criptografia.AlgorithmAes.Encriptografar(senha);
                try
                {
                    uow.Begin();
                    provider.SalvarNovo(instancia);
                    uow.Commit();
                }
                finally
                {
                    // The finally block runs on failure too. If Begin, SalvarNovo or Commit
                    // throws, the caller's object still gets its plain text back and the exception
                    // propagates.
                    instancia.SenhaHCM_iwh = senha;
                }
            }
        }

        public void Atualizar(IIntegracaoWebserviceHCM instancia)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var criptografia = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();
                var provider = uow.NewService<IIntegracaoWebserviceHCMService>();
                // As in Salvar, the caller's instance gets its plain-text password back after
                // saving, so calling this again on the same object encrypts the value only once.
                var senha = instancia.SenhaHCM_iwh;
                instancia.SenhaHCM_iwh = criptografia.AlgorithmAes.Encriptografar(senha);
                try
                {
                    uow.Begin();
                    // The service's Salvar, not SalvarNovo, is what writes an existing record
                    // here.
                    provider.Salvar(instancia);
                    uow.Commit();
                }
                finally
                {
                    // As in Salvar, the plain text is restored whether the write succeeded or
                    // threw.
                    instancia.SenhaHCM_iwh = senha;
                }
            }
        }
    }
}
