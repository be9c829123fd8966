/*
 * Attachment configuration tag: a position, table and column names, a value wrapped by pre and
 * post text, a used flag, a TipoTag kind, a description, a database value and the current
 * separator character.
 */
namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface ITagsConfiguracaoAnexos
    {
        int Index { get; set; }
        string TabelaColuna { get; set; }
        string ColunaTabela { get; set; }
        string ColunaDescricao { get; set; }
        string ColunaBD { get; set; }
        string ValorPre { get; set; }
        string Valor { get; set; }
        string ValorPos { get; set; }
        bool Utilizado { get; set; }
        TipoTag Tipo { get; set; }
        string DescricaoApresentacao { get; set; }
        string ValorTagGravacaoBd { get; set; }
        char SeparadorAtual { get; set; }
    }
}
