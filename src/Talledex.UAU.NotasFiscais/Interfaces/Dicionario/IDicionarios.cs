/*
 * One lookup entry: a unique code, a group key, a per-group item value and a description.
 */
namespace Talledex.UAU.NotasFiscais.Interfaces.Dicionario
{
    public interface IDicionarios
    {
        int Codigo_dic { get; set; }
        int Item_dic { get; set; }
        string Chave_dic { get; set; }
        string Descricao_dic { get; set; }
    }
}
