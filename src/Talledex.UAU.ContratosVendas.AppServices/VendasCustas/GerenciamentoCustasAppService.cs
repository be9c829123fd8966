/*
 * Wraps each item of a dynamic list in a GerenciamentoCustasDto and passes the typed list to an
 * IGerenciamentoCustasService, obtained once in the constructor, which applies the actual rules.
 * Each method returns a bool for the outcome and a message through an out parameter. The
 * permission check, the request check and the deletion are separate calls, and this class does not
 * require the checks to run before ExcluirParcelaCusta.
 */
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.ContratosVendas.AppServices.Interfaces.VendasCustas;
using Talledex.UAU.ContratosVendas.VendasCustas.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector.Clientes;

namespace Talledex.UAU.ContratosVendas.AppServices.VendasCustas
{
    public class GerenciamentoCustasAppService : ServicesBase, IGerenciamentoCustasAppService
    {
        private IGerenciamentoCustasService GerenciamentoCustas;
        public GerenciamentoCustasAppService()
        {
            this.GerenciamentoCustas = FabricaServicos.CriarInstanciaObjeto<IGerenciamentoCustasService>();
        }

        /// <summary>
        /// Checks the ExcluirParcelaCusta permission for each item's Empresa and Obra. Any stops at
        /// the first refusal, so mensagem holds that item's message and later items are never
        /// checked. An empty list passes, returning true with an empty message. The local mensagem
        /// exists because a lambda cannot capture an out parameter.
        /// </summary>
        public bool ValidarPermissaoParaExclusao(dynamic Lista, out string mensagemRetorno)
        {
            var mensagem = string.Empty;
            var Lista2 = new List<IGerenciamentoCustasDto>();
            foreach (var item in Lista)
                Lista2.Add(new GerenciamentoCustasDto(item));

            if (Lista2.Any(x => GerenciamentoCustas.ValidarPermissoes(
                                                   (short)x.Empresa,
                                                   (string)x.Obra,
                                                   PermissaoAcesso.ExcluirParcelaCusta,
                                                   out mensagem) == false))
            {
                mensagemRetorno = mensagem;
                return false;
            }
            mensagemRetorno = string.Empty;
            return true;
        }

        public bool ValidarDadosRequest(bool ExcluirParcelaBanco, dynamic Lista, out string mensagemRetorno)
        {
            var Lista2 = new List<IGerenciamentoCustasDto>();

            foreach (var item in Lista)
                Lista2.Add(new GerenciamentoCustasDto(item));

           
            if (GerenciamentoCustas.ValidarDadosRequest(ExcluirParcelaBanco, Lista2, out mensagemRetorno) == false)
                return false;
            // On success the message is reset to empty, which discards any text the service wrote.
            mensagemRetorno = string.Empty;
            return true;

        }

        public bool ExcluirParcelaCusta(dynamic Lista, out string mensagemRetorno)
        {
            try
            {
                var Lista2 = new List<IGerenciamentoCustasDto>();
                foreach (var item in Lista)
                    Lista2.Add(new GerenciamentoCustasDto(item));

                if (GerenciamentoCustas.ExcluirParcelaCusta(Lista2, out mensagemRetorno) == false)
                {
                    return false;
                }
                return true;


            }
            catch
            {
                throw;
            }
        }
    }

}
