/*
 * Wraps the fiscal contract operations behind IGerFechaFiscalProxy so callers need no direct
 * reference to an implementation. Every method asks FabricaServicos for a proxy instance, forwards
 * its arguments in the same order, and returns the proxy's result and out values unchanged. The
 * class keeps no fields, so nothing is shared between calls, and they can be made in any order the
 * proxy accepts.
 */
using Talledex.UAU.Dal.Interfaces.Entity.C;
using Talledex.UAU.Fiscal.ContratoSocial.Proxy;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Fiscal.ContratoSocial
{
    public class ContratoSocial
    {
        /// <summary>
        /// Cliente do Proxy - FechouCaixaContabil
        /// </summary>
        public bool FechouCaixaContabil(DateTime? data, byte tipo, int? codigoEmpresa, DateTime? dataAnterior, byte tipoFechamento, out String mensagem)
        {
            // The proxy is fetched on every call rather than stored, so each operation uses
            // whatever instance the factory hands out at that moment.
            IGerFechaFiscalProxy proxy = FabricaServicos.CriarInstanciaObjeto<IGerFechaFiscalProxy>();
            // No checks or defaults are added here; mensagem is whatever the proxy assigns.
            return proxy.FechouCaixaContabil(data, tipo, codigoEmpresa, dataAnterior, tipoFechamento, out mensagem);
        }

        /// <summary>
        /// Cliente do Proxy - ConsultarContratoSocial
        /// </summary>
        public object ConsultarContratoSocial(out string empresa, out int numHistorico, out bool mostraAlteracao, out bool mostraHistorico, out bool mostrarContratoEmpresasSocias, out string usuarioLogado)
        {
            IGerFechaFiscalProxy proxy = FabricaServicos.CriarInstanciaObjeto<IGerFechaFiscalProxy>();
            // The result is passed on as a plain object, so its actual type is set by the proxy
            // implementation.
            return proxy.ConsultarContratoSocial(out empresa, out numHistorico, out mostraAlteracao, out mostraHistorico, out mostrarContratoEmpresasSocias, out usuarioLogado);
        }

        /// <summary>
        /// Cliente do Proxy - ExcluirContratoSocial
        /// </summary>
        public void ExcluirContratoSocial(int empresa, out int numHist, int? numAlteracaoContratual)
        {
            IGerFechaFiscalProxy proxy = FabricaServicos.CriarInstanciaObjeto<IGerFechaFiscalProxy>();
            // A null numAlteracaoContratual is forwarded as is; numHist is filled only by the
            // proxy.
            proxy.ExcluirContratoSocial(empresa, out numHist, numAlteracaoContratual);
        }

        /// <summary>
        /// Cliente do Proxy - ValidarSePodeExcluirContratoSocial
        /// </summary>
        public bool ValidarSePodeExcluirContratoSocial(int empresa, out int numHist, out int? numAlteracaoContratual, out string mensagem)
        {
            IGerFechaFiscalProxy proxy = FabricaServicos.CriarInstanciaObjeto<IGerFechaFiscalProxy>();
            return proxy.ValidarSePodeExcluirContratoSocial(empresa, out numHist, out numAlteracaoContratual, out mensagem);
        }

        /// <summary>
        /// Cliente do Proxy - ValidarPreenchimentoContratoSocial
        /// </summary>
        public bool ValidarPreenchimentoContratoSocial(out int? empresa, out int? numhistorico, out decimal? valortotalcotas, out string descricao, out int? qtdesocios, out decimal dblPorc, out decimal dblValor, out decimal dblPorcVot, DateTime? DataRegistro, int? NumAlteracaoContratual, bool geraAlteracaoContratual, out string mensagem)
        {
            IGerFechaFiscalProxy proxy = FabricaServicos.CriarInstanciaObjeto<IGerFechaFiscalProxy>();
            // Inputs and outputs are interleaved by position, so any change to this parameter list
            // must mirror the interface signature exactly.
            return proxy.ValidarPreenchimentoContratoSocial(out empresa, out numhistorico, out valortotalcotas, out descricao, out qtdesocios, out dblPorc, out dblValor, out dblPorcVot, DataRegistro, NumAlteracaoContratual, geraAlteracaoContratual, out mensagem);
        }

        /// <summary>
        /// Cliente do Proxy - RetornaDataRegistroContratoSocial
        /// </summary>
        public DateTime RetornaDataRegistroContratoSocial(int? empresa, int? numAlteracaoContratual)
        {
             IGerFechaFiscalProxy proxy = FabricaServicos.CriarInstanciaObjeto<IGerFechaFiscalProxy>();
             // The DateTime result is non-nullable even when both keys are null, so what comes
             // back in that case depends on the proxy.
             return proxy.RetornaDataRegistroContratoSocial(empresa, numAlteracaoContratual);
        }
        
        /// <summary>
        /// Cliente do Proxy - GravarContratoSocial
        /// </summary>
        public void GravarContratoSocial(out bool novoregistro, out bool gerarnovocontrato, IContratoSocial contratoSocial, out List<IContratoSocialSocio> listaSociosPessoa, List<IContratoSocialSocioEmpresa> listaSociosEmpresa)
        {
            IGerFechaFiscalProxy proxy = FabricaServicos.CriarInstanciaObjeto<IGerFechaFiscalProxy>();
            // listaSociosEmpresa is passed in, while listaSociosPessoa is an out list that the
            // proxy assigns and returns.
            proxy.GravarContratoSocial(out novoregistro, out gerarnovocontrato, contratoSocial, out listaSociosPessoa, listaSociosEmpresa);
        }
        
        /// <summary>
        /// Cliente do Proxy - CarregaEmpresas
        /// </summary>
        public object CarregaEmpresas(out string usuarioLogado, bool ehContratoEspecial = false)
        {
            IGerFechaFiscalProxy proxy = FabricaServicos.CriarInstanciaObjeto<IGerFechaFiscalProxy>();
            // The caller's ehContratoEspecial is passed explicitly, so the interface's own default
            // never applies on this path.
            return proxy.CarregaEmpresas(out usuarioLogado, ehContratoEspecial);
        }
    }
}
