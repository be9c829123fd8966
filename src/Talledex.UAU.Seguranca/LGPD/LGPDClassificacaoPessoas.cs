/*
 * Classifies a person or prospect record for LGPD purposes by checking which business tables
 * reference its code. Each role found contributes one power-of-two weight: client 1, employee 2,
 * supplier 4 and prospect 8. BuscarAClassificacaoPessoa sums the distinct weights for one code
 * into a combined value. ConsultarPessoasClassificadas returns every person and prospect paired
 * with each single weight it matches. ClassificacaoPorPeso lists which single weights make up each
 * combined value. The SQL weights, ClassificacaoLGPD and ClassificacaoPessoa must stay aligned, so
 * a change to one needs the same change in the others.
 */
using Talledex.UAU.DAL;
using Talledex.UAU.Representation.Cadastros.Pessoas.Pessoas.DTO;
using Talledex.UAU.Seguranca.LGPD.DTOs;
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Seguranca.LGPD
{
    public class LGPDClassificacaoPessoas
    {
        #region Enum 

        public enum TipoPersonagem
        {
            Pessoa = 0,
            Prospect = 1
        }

        /// <summary>
        /// Single-role weights, each a distinct bit, so any set of roles sums to a unique value
        /// from 1 to 15 with no collisions.
        /// </summary>
        public enum ClassificacaoLGPD
        {
            Cliente = 1,
            Funcionario = 2,
            Fornecedor = 4,
            Prospect = 8
        }

        /// <summary>
        /// Every combination of the ClassificacaoLGPD bits, with each value equal to the sum of its
        /// roles' weights, e.g. ClienteFornecedor 5 = Cliente 1 + Fornecedor 4; Description holds
        /// the display label, and Nenhuma 0 means no role was found.
        /// </summary>
        public enum ClassificacaoPessoa
        {
            [Description("NÃO IDENTIFICADO")]
            Nenhuma = 0,
            [Description("CLIENTE")]
            Cliente = 1,
            [Description("FUNCIONÁRIO")]
            Funcionario = 2,
            [Description("CLIENTE/FUNCIONÁRIO")]
            ClienteFuncionario = 3,
            [Description("FORNECEDOR")]
            Fornecedor = 4,
            [Description("CLIENTE/FORNECEDOR")]
            ClienteFornecedor = 5,
            [Description("FUNCIONÁRIO/FORNECEDOR")]
            FuncionarioFornecedor = 6,
            [Description("CLIENTE/FUNCIONÁRIO/FORNECEDOR")]
            ClienteFuncionarioFornecedor = 7,
            [Description("PROSPECT")]
            Prospect = 8,
            [Description("CLIENTE/PROSPECT")]
            ClienteProspect = 9,
            [Description("FUNCIONÁRIO/PROSPECT")]
            FuncionarioProspect = 10,
            [Description("CLIENTE/FUNCIONÁRIO/PROSPECT")]
            ClienteFuncionarioProspect = 11,
            [Description("FORNECEDOR/PROSPECT")]
            FornecedorProspect = 12,
            [Description("CLIENTE/FORNECEDOR/PROSPECT")]
            ClienteFornecedorProspect = 13,
            [Description("FORNECEDOR/FUNCIONÁRIO/PROSPECT")]
            FornecedorFuncionarioProspect = 14,
            [Description("CLIENTE/FORNECEDOR/FUNCIONÁRIO/PROSPECT")]
            ClienteFornecedorFuncionarioProspect = 15
        }

        #endregion

        #region Métodos         
        /// <summary>
        /// Método responsável por buscar a classificação da pessoa
        /// </summary>
        /// <param name="pessoa"></param>
        /// <returns></returns>
        public ClassificacaoPessoa BuscarAClassificacaoPessoa(int pessoa, enTipoCadastro tipoCadastro)
        {
            // Each branch yields at most one row through TOP 1, tagged with its weight and with 0
            // for person tables or 1 for prospect tables. The outer WHERE keeps only branches
            // whose tag equals the byte value of tipoCadastro. DISTINCT collapses the two supplier
            // sources and the two client sources, so each weight counts once in the sum below.
            var sql = new StringBuilder()
            .AppendLine("SELECT DISTINCT Peso FROM (")
            .AppendLine(string.Format("   SELECT TOP 1 2 AS Peso, 0 [TipoCadastro]  FROM CapacitacaoRH WHERE CodPes_CapRH = {0} UNION ALL ", pessoa))
            .AppendLine(string.Format("   SELECT TOP 1 4 AS Peso, 0 [TipoCadastro] FROM ResumoFiscal WHERE CodForn_Ref = {0} UNION ALL ", pessoa))
            .AppendLine(string.Format("   SELECT TOP 1 4 AS Peso, 0 [TipoCadastro] FROM vwDadosProc WHERE CodForn_dproc = {0} UNION ALL ", pessoa))
            .AppendLine(string.Format("   SELECT TOP 1 1 AS Peso, 0 [TipoCadastro] FROM VendaClientes WHERE Cliente_CVen = {0} UNION ALL ", pessoa))
            .AppendLine(string.Format("   SELECT TOP 1 1 AS Peso, 0 [TipoCadastro] FROM VendaRecClientes WHERE Cliente_Vrc = {0} UNION ALL ", pessoa))
            .AppendLine(string.Format("   SELECT TOP 1 8 AS Peso, 1 [TipoCadastro] FROM Prospect WHERE CodPes_ppt = {0} UNION ALL ", pessoa))
            .AppendLine(string.Format("   SELECT TOP 1 8 AS Peso, 1 [TipoCadastro] FROM PropostaClientes WHERE NumPptCliente_pcli = {0}", pessoa))
            .AppendLine(") AS Classificacao")
            .AppendLine(string.Format("WHERE Classificacao.TipoCadastro = {0}", (byte)tipoCadastro));
            var classificacaoEntity = new SqlClientEntity();
            ListDictionary parametros = null;
            classificacaoEntity.LoadFromSqlRepository(sql.ToString(), ref parametros);
            var classificacao = classificacaoEntity.GetDataTable("");
            // Summing the distinct weights gives the combined value: a person found in
            // CapacitacaoRH (2) and VendaClientes (1) yields rows 2 and 1, sum 3,
            // ClienteFuncionario. Under the prospect tag only weight 8 can appear, so the result
            // is Prospect or Nenhuma. When no row survives, Nenhuma is returned, including when a
            // code exists only under the other tag.
            if (classificacao.Rows.Count > 0)
                return (ClassificacaoPessoa)classificacao.AsEnumerable().Sum(x => x.Field<int>("Peso"));
            else
                return ClassificacaoPessoa.Nenhuma;
        }


        /// <summary>
        /// Método responsável por consultar as pessoas com suas respectivas classificacoes
        /// </summary>
        /// <returns></returns>
        public List<DTOClassificacaoPessoa> ConsultarPessoasClassificadas()
        {
            var classificacaoEntity = new SqlClientEntity();
            // TabPessoa lists every person code and prospect number with its type tag. The LEFT
            // JOIN matches classification rows on both code and tag, so a person and a prospect
            // sharing a number stay apart. A record in several roles comes back as several rows,
            // one per distinct weight, since UNION drops duplicates, rather than as a summed
            // value. A record with no role keeps one row with Classificacao 0, and ISNULL falls
            // back to TabPessoa's code because the joined Codigo is null.
            var sql = new StringBuilder()
            .AppendLine("SELECT  ISNULL(Classificacao,0) [Classificacao], ISNULL(Codigo,CodigoPessoa) [CodigoPessoa],  TabPessoa.Tipo [Tipo]  ")
            .AppendLine("FROM (\t\t\t    ")
            .AppendLine(string.Format("\t\tSELECT cod_pes [CodigoPessoa], {0} AS [Tipo] FROM Pessoas  ", (int)enTipoCadastro.Pessoa))
            .AppendLine("\t\tUNION ")
            .AppendLine(string.Format("\t\tSELECT Num_ppt [CodigoPessoa], {0} AS [Tipo] FROM Prospect ", (int)enTipoCadastro.Prospect))
            .AppendLine(") AS TabPessoa ")
            .AppendLine("LEFT JOIN (  ")
            .AppendLine(
             string.Format("SELECT {0} AS Classificacao, ", (int)ClassificacaoLGPD.Funcionario) +
             "CodPes_CapRH AS [Codigo], " +
             string.Format("{0} AS [Tipo] FROM CapacitacaoRH UNION ", (int)enTipoCadastro.Pessoa))
            .AppendLine(string.Format("SELECT {0} AS Classificacao, ", (int)ClassificacaoLGPD.Fornecedor) + "CodForn_Ref AS [Codigo], " + string.Format("{0} AS [Tipo] FROM ResumoFiscal UNION ", (int)enTipoCadastro.Pessoa))
            .AppendLine(string.Format("SELECT {0} AS Classificacao, ", (int)ClassificacaoLGPD.Fornecedor) + "CodForn_dproc AS [Codigo], " + string.Format("{0} AS [Tipo] FROM vwDadosProc UNION ", (int)enTipoCadastro.Pessoa))
            .AppendLine(string.Format("SELECT {0} AS Classificacao, ", (int)ClassificacaoLGPD.Cliente) + "Cliente_CVen AS [Codigo], " + string.Format("{0} AS [Tipo] FROM VendaClientes UNION ", (int)enTipoCadastro.Pessoa))
            .AppendLine(string.Format("SELECT {0} AS Classificacao, ", (int)ClassificacaoLGPD.Cliente) + "Cliente_Vrc AS [Codigo], " + string.Format("{0} AS [Tipo] FROM VendaRecClientes UNION ", (int)enTipoCadastro.Pessoa))
            .AppendLine(string.Format("SELECT {0} AS Classificacao, ", (int)ClassificacaoLGPD.Prospect) + "Num_ppt AS [Codigo], " + string.Format("{0} AS [Tipo] FROM Prospect UNION ", (int)enTipoCadastro.Prospect))
            .AppendLine(string.Format("SELECT {0} AS Classificacao, ", (int)ClassificacaoLGPD.Prospect) + "NumPptCliente_pcli AS [Codigo], " + string.Format("{0} AS [Tipo] FROM PropostaClientes ", (int)enTipoCadastro.Prospect))
            .AppendLine(") AS TabClassificacao ON TabPessoa.CodigoPessoa = TabClassificacao.Codigo")
            .AppendLine("AND TabClassificacao.Tipo = TabPessoa.Tipo");

            // The parameter dictionary stays null because every value is already formatted into
            // the SQL text as a constant.
            ListDictionary parametros = null;
            classificacaoEntity.LoadFromSqlRepository(sql.ToString(), ref parametros);
            var classificacao = classificacaoEntity.GetToList<DTOClassificacaoPessoa>();
            return classificacao;
        }

        /// <summary>
        /// Maps each combined classification value (first argument) to each single weight it
        /// contains (second argument), with one entry per set bit. For example, 13 appears with 1,
        /// 4 and 8 because 13 = 1 + 4 + 8, and 15 appears with all four weights. The list is
        /// rebuilt on every call and holds 32 entries: four one-role values, six two-role values
        /// twice each, four three-role values three times each, and 15 four times.
        /// </summary>
        public List<DTOPesoClassificacao> ClassificacaoPorPeso()
        {
            return new List<DTOPesoClassificacao>
            {
                new DTOPesoClassificacao(1,1),
                new DTOPesoClassificacao(2,2),
                new DTOPesoClassificacao(3,1),
                new DTOPesoClassificacao(3,2),
                new DTOPesoClassificacao(4,4),
                new DTOPesoClassificacao(5,1),
                new DTOPesoClassificacao(5,4),
                new DTOPesoClassificacao(6,2),
                new DTOPesoClassificacao(6,4),
                new DTOPesoClassificacao(7,1),
                new DTOPesoClassificacao(7,2),
                new DTOPesoClassificacao(7,4),
                new DTOPesoClassificacao(8,8),
                new DTOPesoClassificacao(9,1),
                new DTOPesoClassificacao(9,8),
                new DTOPesoClassificacao(10,2),
                new DTOPesoClassificacao(10,8),
                new DTOPesoClassificacao(11,1),
                new DTOPesoClassificacao(11,2),
                new DTOPesoClassificacao(11,8),
                new DTOPesoClassificacao(12,4),
                new DTOPesoClassificacao(12,8),
                new DTOPesoClassificacao(13,1),
                new DTOPesoClassificacao(13,4),
                new DTOPesoClassificacao(13,8),
                new DTOPesoClassificacao(14,2),
                new DTOPesoClassificacao(14,4),
                new DTOPesoClassificacao(14,8),
                new DTOPesoClassificacao(15,1),
                new DTOPesoClassificacao(15,2),
                new DTOPesoClassificacao(15,4),
                new DTOPesoClassificacao(15,8)
            };
        }
        #endregion
    }
}
