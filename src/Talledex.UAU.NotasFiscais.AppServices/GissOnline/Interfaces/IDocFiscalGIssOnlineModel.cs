/*
 * Contract for a fiscal document model with 27 settable properties, which
 * GissOnlineService.ToModel assigns one by one.
 */
namespace Talledex.UAU.NotasFiscais.AppServices.GissOnline.Interfaces
{
    /// <summary>
    /// The service methods require new(), so implementers need a public parameterless constructor.
    /// </summary>
    public interface IDocFiscalGIssOnlineModel
    {
        string Especie { get; set; }
        int NumNF { get; set; }
        decimal ValorNF { get; set; }
        System.DateTime DataEmissao { get; set; }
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
