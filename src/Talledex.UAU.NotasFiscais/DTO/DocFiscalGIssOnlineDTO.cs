/*
 * Holds one fiscal document row as plain settable properties and implements
 * IDocFiscalGIssOnlineDTO, with no logic of its own. A property that is never assigned keeps its
 * default. Numbers such as NumNF, ValorNF and ISSRetido read as zero, DataEmissao reads as
 * DateTime.MinValue, and strings read as null, so consumers must allow for that.
 */
using Talledex.UAU.NotasFiscais.Interfaces;
using System;

namespace Talledex.UAU.NotasFiscais.DTO
{
    internal class DocFiscalGIssOnlineDTO : IDocFiscalGIssOnlineDTO
    {
        public string Especie { get; set; }
        public int NumNF { get; set; }
        public decimal ValorNF { get; set; }
        public DateTime DataEmissao { get; set; }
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
