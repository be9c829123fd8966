/*
 * Reads, stores, deletes and tests the HCM web service connection settings through an
 * ICotroleWebserviceHCM created in the constructor. Obtenha maps the control's first record onto a
 * model. The two save methods fill an entity from ObtenhaInstancia with the connection data, the
 * logged user and the current time. They differ only in copying Num_iwh and in calling Salvar or
 * Atualizar. Testar builds a client from the model's URL, user, password and integration id and
 * returns the connection test result, with its message in the out parameter.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Geral.AppService.Integracao.HCM.Interface;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.TeldeLin.HCM.Webservice;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.WebserviceHCM;

namespace Talledex.UAU.Geral.AppService.Integracao.HCM {
    public class WebserviceHCMService : IWebserviceHCMService {
        private readonly ICotroleWebserviceHCM controle;

        public WebserviceHCMService() {
            controle = FabricaServicos.CriarInstanciaObjeto<ICotroleWebserviceHCM>();
        }
        public bool Exclua(IWebserviceHCMModel item) {
            return controle.Excluir(item.Num_iwh);
        }

        public bool Testar(IWebserviceHCMModel item, out string msgAutenticacao) {
            // The client is created per call from the values in the model, so a test can run on
            // settings that have not been saved.
            return FabricaServicos.CriarInstanciaObjeto<IWsIntegracaoHCM>(item.URL,item.Usuario,item.Senha,item.IDIntegracao_iwh).TesteConexao(out msgAutenticacao);
        }

        public T Obtenha<T>() where T : class, IWebserviceHCMModel {
            var dto = controle.ObtenhaPrimeiro();
            if (dto==null) {
                // With no stored record the result is null, since T is constrained to a class.
                return default(T);
            }
            var model = Activator.CreateInstance<T>();
            model.Num_iwh = dto.Num_iwh;
            model.URL = dto.UrlWebService_iwh;
            model.Usuario = dto.UsuarioHCM_iwh;
            model.Senha = dto.SenhaHCM_iwh;
            model.IDIntegracao_iwh = dto.IDIntegracao_iwh;
            return model;
        }

        /// <summary>
        /// Num_iwh is left unset, so the key comes from whatever the control or storage assigns on
        /// insert.
        /// </summary>
        public void SalvarNovo(IWebserviceHCMModel item, string usuarioUAU) {
            IIntegracaoWebserviceHCM dto = controle.ObtenhaInstancia();
            dto.UrlWebService_iwh = item.URL;
            dto.UsuarioHCM_iwh = item.Usuario;
            dto.SenhaHCM_iwh = item.Senha;
            dto.IDIntegracao_iwh = item.IDIntegracao_iwh;
            dto.UsrAlteracao_iwh = usuarioUAU;
            dto.DtAlteracao_iwh = DateTime.Now;
            controle.Salvar(dto);
        }

        /// <summary>
        /// Same mapping as SalvarNovo plus Num_iwh, which identifies the record that Atualizar
        /// changes.
        /// </summary>
        public void SalvarExistente(IWebserviceHCMModel item, string usuarioUAU) {
            IIntegracaoWebserviceHCM dto = controle.ObtenhaInstancia();
            dto.Num_iwh = item.Num_iwh;
            dto.UrlWebService_iwh = item.URL;
            dto.UsuarioHCM_iwh = item.Usuario;
            dto.SenhaHCM_iwh = item.Senha;
            dto.IDIntegracao_iwh = item.IDIntegracao_iwh;
            dto.UsrAlteracao_iwh = usuarioUAU;
            dto.DtAlteracao_iwh = DateTime.Now;
            controle.Atualizar(dto);
        }
    }
}
