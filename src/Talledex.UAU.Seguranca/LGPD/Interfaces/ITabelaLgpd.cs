/*
 * Describes a table whose named columns are loaded for one person code, turned into
 * PesHashInfoLgpd entries, and then written back as nulls or as values taken from those entries.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Seguranca.LGPD.Interfaces
{
    internal interface ITabelaLgpd
    {
        #region Atributos
        string Nome { get; }
        List<string> Colunas { get; } 
        #endregion

        void CarregarRepositorio(int cod_pes);

        LGPDClassificacaoPessoas.TipoPersonagem TipoPessoa { get; }

        List<Estrutura.PesHashInfoLgpd> MontarDadosCriptografia();

        List<Estrutura.PesHashInfoLgpd> VoltarDadosCriptografia();

        void GravarNuloNosCamposTabela(List<Estrutura.PesHashInfoLgpd> infos);

        void GravarValorRetornoCamposTabela(List<Estrutura.PesHashInfoLgpd> infos);

        IBusinessEntity Persistencia { get; }
    }
}
