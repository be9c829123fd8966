/*
 * Forwards document, company and file-generation requests to a proxy and copies the returned DTOs
 * into caller-chosen model types. Two private ToModel overloads do the copying, one per DTO
 * interface. The proxy is held in a static field shared by every instance, created on first access
 * and cleared by Dispose for all instances alike.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.NotasFiscais.AppServices.GissOnline.Interfaces;
using Talledex.UAU.NotasFiscais.Interfaces;
using Talledex.UAU.NotasFiscais.Interfaces.Proxy;
using Talledex.UAU.NotasFiscais.Interfaces.GissOnline;

namespace Talledex.UAU.NotasFiscais.AppServices.GissOnline
{
    public class GissOnlineService : IDisposable
    {
        private static IGerGissOnlineProxy valueDominio;

        private IGerGissOnlineProxy Dominio => valueDominio = valueDominio ?? FabricaServicos.CriarInstanciaObjeto<IGerGissOnlineProxy>();

        public IEnumerable<T> BuscarDocFiscais<T>(int empresa, string periodoEmissaoInicial, string periodoEmissaoFinal) where T : class, IDocFiscalGIssOnlineModel, new()
        {
            // ToList runs the proxy call and every copy before returning, so later enumeration
            // makes no further proxy calls. The ToModel overload is fixed at compile time by the
            // DTO element type the proxy returns.
            return Dominio.BuscarDocFiscais(empresa, periodoEmissaoInicial, periodoEmissaoFinal).Select(dto => ToModel<T>(dto)).ToList();
        }

        public IEnumerable<T> CarregaEmpresas<T>(string usuarioLogado) where T : class, IEmpresasGissOnlineModel, new()
        {
            // Same eager pattern, taking the two-field overload for company DTOs.
            return Dominio.CarregaEmpresas(usuarioLogado).Select(dto => ToModel<T>(dto)).ToList();
        }

        public bool GerarArquivo(string empresa, string periodoEmissaoInicial, string periodoEmissaoFinal,
                                 string caminhoArquivo, out string mensagem, string notas = "")
        {
            
            // Passed straight through; mensagem holds whatever the proxy assigns, and notas
            // defaults to an empty string when omitted.
            return Dominio.GerarArquivo(empresa, periodoEmissaoInicial, periodoEmissaoFinal,
                caminhoArquivo, out mensagem, notas);
        }

        public void Dispose()
        {
            // Unlike the other services here, this clears the shared proxy without forcing a
            // collection.
            valueDominio = null;
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Copies all 27 interface properties one by one. A property added to the interface must be
        /// added here too, or it keeps its default on every model.
        /// </summary>
        private T ToModel<T>(IDocFiscalGIssOnlineDTO dto) where T : IDocFiscalGIssOnlineModel, new()
        {
            T value = new T();

            value.Especie = dto.Especie; 
            value.NumNF = dto.NumNF; 
            value.ValorNF = dto.ValorNF; 
            value.DataEmissao = dto.DataEmissao; 
            value.TipoNF = dto.TipoNF; 
            value.Serie = dto.Serie; 
            value.CodPes = dto.CodPes; 
            value.Nome = dto.Nome; 
            value.Status = dto.Status; 
            value.TipoDes = dto.TipoDes; 
            value.SerieDes = dto.SerieDes; 
            value.Situacao = dto.Situacao; 
            value.NumServicoDES = dto.NumServicoDES; 
            value.CpfCnpj = dto.CpfCnpj; 
            value.ISSRetido = dto.ISSRetido; 
            value.AliquotaIss = dto.AliquotaIss; 
            value.Municipio = dto.Municipio; 
            value.Observacoes = dto.Observacoes; 
            value.Cont = dto.Cont; 
            value.TipoPessoa = dto.TipoPessoa; 
            value.NumeroFinal = dto.NumeroFinal;
            value.NumeroPaginaLivro57 = dto.NumeroPaginaLivro57;
            value.ObjetoIsencao = dto.ObjetoIsencao;
            value.UF = dto.UF;
            value.NumCont = dto.NumCont;
            value.Empresa = dto.Empresa;
            value.QtdVinculosObra = dto.QtdVinculosObra;
            
            return value;
        }

        /// <summary>
        /// Only code and description are copied.
        /// </summary>
        private T ToModel<T>(IEmpresasGissOnlineDTO dto) where T : IEmpresasGissOnlineModel, new()
        {
            T value = new T();

            value.Codigo_emp = dto.Codigo_emp;
            value.Desc_emp = dto.Desc_emp;

            return value;

        }
    }
}
