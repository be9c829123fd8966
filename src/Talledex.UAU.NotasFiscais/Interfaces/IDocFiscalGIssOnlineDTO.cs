/*
 * Contract for one fiscal document row, as returned by IGerGissOnlineProxy.BuscarDocFiscais. Every
 * member is a read-write property with no behavior. Amounts and counts are typed as numbers, while
 * identifiers such as CpfCnpj, Serie and NumeroFinal are carried as strings.
 */
using System;

namespace Talledex.UAU.NotasFiscais.Interfaces
{
    public interface IDocFiscalGIssOnlineDTO
    {
        string Especie { get; set; }
        int NumNF { get; set; }
        decimal ValorNF { get; set; }
        DateTime DataEmissao { get; set; }
        int TipoNF { get; set; }
        string Serie { get; set; }
        int CodPes { get; set; }
        string Nome { get; set; }
        int Status { get; set; }
        string TipoDes { get; set; }
        string SerieDes { get; set; }
        string Situacao { get; set; }
        string NumServicoDES { get; set; }
        string CpfCnpj { get; set; }
        decimal ISSRetido { get; set; }
        decimal AliquotaIss { get; set; }
        string Municipio { get; set; }
        string Observacoes { get; set; }
        string Cont { get; set; }
        string TipoPessoa { get; set; }
        string NumeroFinal { get; set; }
        string NumeroPaginaLivro57 { get; set; }
        string ObjetoIsencao { get; set; }
        string UF { get; set; }
        string NumCont { get; set; }
        string Empresa { get; set; }
        int QtdVinculosObra { get; set; }
    }
}
