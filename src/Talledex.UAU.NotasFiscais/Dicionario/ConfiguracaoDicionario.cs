/*
 * Serves a fixed lookup table of fourteen entries grouped by Chave_dic: Status, TipoArquivo,
 * TipoNF, Situacao and TipoPessoa. Codigo_dic is unique across the whole table. Item_dic restarts
 * at 0 within each group and is the value that other code compares against, as
 * ArquivoXMLNotaFiscal does for Status_nfe.
 */
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.NotasFiscais.Interfaces.Dicionario;

namespace Talledex.UAU.NotasFiscais.Dicionario
{
    internal static class ConfiguracaoDicionario
    {
        public static IDicionarios[] ObtemListaDicionario()
        {
            return Dicionario.ObterListaDicionario().Cast<IDicionarios>().ToArray();
        }

        public static IDicionarios ObtemDicionarioPorCodigo(int codigo)
        {
            // Searches a freshly built array in order and returns null for an unknown code. For
            // example, code 5 yields Item_dic 1, the "CT-e" entry of the TipoArquivo group.
            return ObtemListaDicionario().Where(x => x.Codigo_dic == codigo).FirstOrDefault();
        }

        class Dicionario : IDicionarios
        {
            public static Dicionario[] ObterListaDicionario()
            {
                // New entries are built on every call, so a caller that changes a returned entry
                // through its public setters does not affect later lookups.
                var listaDicionario = new List<Dicionario>()
                {
                    new Dicionario(1, 0, "Status", "XML recebido"),
                    new Dicionario(2, 1, "Status", "Nota fiscal gravada"),
                    new Dicionario(3, 2, "Status", "Nota fiscal excluída"),
                    new Dicionario(4, 0, "TipoArquivo", "NF-e"),
                    new Dicionario(5, 1, "TipoArquivo", "CT-e"),
                    new Dicionario(6, 2, "TipoArquivo", "NFS-e"),
                    new Dicionario(7, 0, "TipoNF", "Estadual"),
                    new Dicionario(8, 1, "TipoNF", "Municipal"),
                    new Dicionario(9, 2, "TipoNF", "Mista"),
                    new Dicionario(10, 0, "Situacao", "Pendente"),
                    new Dicionario(11, 1, "Situacao", "Conferida"),
                    new Dicionario(12, 2, "Situacao", "Cancelada"),
                    new Dicionario(13, 0, "TipoPessoa", "Física"),
                    new Dicionario(14, 1, "TipoPessoa", "Jurídica"),
                }.ToArray();

                return listaDicionario;
            }
            public Dicionario(int pCodigo_dic, int pItem_dic, string pChave_dic, string pDescricao_dic)
            {
                Codigo_dic = pCodigo_dic;
                Item_dic = pItem_dic;
                Chave_dic = pChave_dic;
                Descricao_dic = pDescricao_dic;
            }

            public int Codigo_dic { get; set; }
            public int Item_dic { get; set; }
            public string Chave_dic { get; set; }
            public string Descricao_dic { get; set; }
        }
    }
}
