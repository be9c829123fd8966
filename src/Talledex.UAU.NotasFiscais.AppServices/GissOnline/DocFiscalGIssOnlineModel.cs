/*
 * Plain settable property bag for one fiscal document record, with one auto-property for each
 * member of IDocFiscalGIssOnlineModel. GissOnlineService.ToModel fills types like it from proxy
 * DTOs.
 */
using Talledex.UAU.NotasFiscais.AppServices.GissOnline.Interfaces;

namespace Talledex.UAU.NotasFiscais.AppServices.GissOnline
{
    /// <summary>
    /// Internal, so code outside the assembly reaches it only through the interface. The assembly
    /// factory returns the first concrete type assignable to a requested interface, so it can find
    /// this class for IDocFiscalGIssOnlineModel.
    /// </summary>
    internal class DocFiscalGIssOnlineModel : IDocFiscalGIssOnlineModel
    {
        public string Especie { get; set; }
        public int NumNF { get; set; }
        public decimal ValorNF { get; set; }
        public System.DateTime DataEmissao { get; set; }
        public int TipoNF { get; set; }
        public string Serie { get; set; }
        public int CodPes { get; set; }
        public string Nome { get; set; }
        public int Status { get; set; }
        public string TipoDes { get; set; }
        public string SerieDes { get; set; }
        public string Situacao { get; set; }
        public string NumServicoDES { get; set; }
        public string CpfCnpj { get; set; }
        public decimal ISSRetido { get; set; }
        public decimal AliquotaIss { get; set; }
        public string Municipio { get; set; }
        public string Observacoes { get; set; }
        public string Cont { get; set; }
        public string TipoPessoa { get; set; }
        public string NumeroFinal { get; set; }
        public string NumeroPaginaLivro57 { get; set; }
        public string ObjetoIsencao { get; set; }
        public string NumCont { get; set; }
        public string Empresa { get; set; }
        public int QtdVinculosObra { get; set; }
        public string UF { get; set; }
    }
}
