using Talledex.UAU.Dal.Interfaces.Entity.C;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Fiscal.ContratoSocial.Proxy
{
    /// <summary>
    /// Contract that the service behind FabricaServicos must implement. Each out parameter must be
    /// assigned by the implementation before it returns, so callers always receive values.
    /// </summary>
    public interface IGerFechaFiscalProxy
    {
        /// <summary>
        /// The result is returned in the bool, and mensagem carries the accompanying text for the
        /// caller to show.
        /// </summary>
        bool FechouCaixaContabil(DateTime? data, byte tipo, int? codigoEmpresa, DateTime? dataAnterior, byte tipoFechamento, out String mensagem);
        /// <summary>
        /// Cliente do Proxy - ConsultarContratoSocial
        /// </summary>
        object ConsultarContratoSocial(out string empresa, out int numHistorico, out bool mostraAlteracao, out bool mostraHistorico, out bool mostrarContratoEmpresasSocias, out string usuarioLogado);
        
        /// <summary>
        /// Cliente do Proxy - ExcluirContratoSocial
        /// </summary>
        void ExcluirContratoSocial(int empresa, out int numHist, int? numAlteracaoContratual);
        
        /// <summary>
        /// Cliente do Proxy - ValidarSePodeExcluirContratoSocial
        /// </summary>
        bool ValidarSePodeExcluirContratoSocial(int empresa, out int numHist, out int? numAlteracaoContratual, out string mensagem);
        
        /// <summary>
        /// Cliente do Proxy - ValidarPreenchimentoContratoSocial
        /// </summary>
        bool ValidarPreenchimentoContratoSocial(out int? empresa, out int? numhistorico, out decimal? valortotalcotas, out string descricao, out int? qtdesocios, out decimal dblPorc, out decimal dblValor, out decimal dblPorcVot, DateTime? DataRegistro, int? NumAlteracaoContratual, bool geraAlteracaoContratual, out string mensagem);
        
        /// <summary>
        /// Cliente do Proxy - RetornaDataRegistroContratoSocial
        /// </summary>
        DateTime RetornaDataRegistroContratoSocial(int? empresa, int? numAlteracaoContratual);
        
        /// <summary>
        /// Cliente do Proxy - GravarContratoSocial
        /// </summary>
        void GravarContratoSocial(out bool novoregistro, out bool gerarnovocontrato, IContratoSocial contratoSocial, out List<IContratoSocialSocio> listaSociosPessoa, List<IContratoSocialSocioEmpresa> listaSociosEmpresa);
        
        /// <summary>
        /// Cliente do Proxy - CarregaEmpresas
        /// </summary>
        object CarregaEmpresas(out string usuarioLogado, bool ehContratoEspecial = false);
    }
}
