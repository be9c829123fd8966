/*
 * Registers one payment record's values as Dapper parameters and appends a matching placeholder
 * tuple to a StringBuilder, so a caller can build a multi-row VALUES list one index at a time. The
 * other two helpers append AND filters on NumPfh_pfhp and NumPfhr_pfhp to a query string and add
 * their parameters to the same parameter set.
 */
using Dapper;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Text;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer.ParametrosPagamentoHCM
{
    internal static class ExtensionsQueryPendenciaFinanceiraHCMPagamento
    {
        internal static StringBuilder AddInfoPagamentoParaInsert(
            this StringBuilder sb,
            IPendenciaFinanceiraHCMPagamento value,
            int index,
            DynamicParameters actualParams)
        {

            actualParams.Add($"NumPfh_pfhp_{index}", value.NumPfh_pfhp);
            actualParams.Add($"NumPfhr_pfhp_{index}", value.NumPfhr_pfhp);
            actualParams.Add($"EmpresaProc_pfhp_{index}", value.EmpresaProc_pfhp);
            actualParams.Add($"ObraProc_pfhp_{index}", value.ObraProc_pfhp);
            actualParams.Add($"CodForn_pfhp_{index}", value.CodForn_pfhp);
            actualParams.Add($"EmpresaBanco_pfhp_{index}", value.EmpresaBanco_pfhp);
            // A bank number of null or 0 is stored as NULL, while 5 is passed through as 5.
            actualParams.Add($"NumeroBanco_pfhp_{index}", (value.NumeroBanco_pfhp == null || value.NumeroBanco_pfhp == 0) ? null : value.NumeroBanco_pfhp);
            // Empty strings become NULL here and on the lines below, so a blank value and a
            // missing one are stored alike.
            actualParams.Add($"ContaBanco_pfhp_{index}", string.IsNullOrEmpty(value.ContaBanco_pfhp) ? null : value.ContaBanco_pfhp);
            actualParams.Add($"ConvenioConta_pfhp_{index}", string.IsNullOrEmpty(value.ConvenioConta_pfhp) ? null : value.ConvenioConta_pfhp);
            actualParams.Add($"TipoChq_pfhp_{index}", string.IsNullOrEmpty(value.TipoChq_pfhp) ? null : value.TipoChq_pfhp);
            actualParams.Add($"FormaPgto_pfhp_{index}", string.IsNullOrEmpty(value.FormaPgto_pfhp) ? null : value.FormaPgto_pfhp);
            actualParams.Add($"TipoPgto_pfhp_{index}", value.TipoPgto_pfhp);
            actualParams.Add($"Grupo_pfhp_{index}", value.Grupo_pfhp);
            actualParams.Add($"NossoNumero_pfhp_{index}", string.IsNullOrEmpty(value.NossoNumero_pfhp) ? null : value.NossoNumero_pfhp);

            // The placeholders follow the same order as the parameters above, and the INSERT
            // column list must match that order. No comma is appended, so the caller separates the
            // tuples.
            sb.Append("(");
            sb.Append($"@NumPfh_pfhp_{index}");
            sb.Append($", @NumPfhr_pfhp_{index}");
            sb.Append($", @EmpresaProc_pfhp_{index}");
            sb.Append($", @ObraProc_pfhp_{index}");
            sb.Append($", @CodForn_pfhp_{index}");
            sb.Append($", @EmpresaBanco_pfhp_{index}");
            sb.Append($", @NumeroBanco_pfhp_{index}");
            sb.Append($", @ContaBanco_pfhp_{index}");
            sb.Append($", @ConvenioConta_pfhp_{index}");
            sb.Append($", @TipoChq_pfhp_{index}");
            sb.Append($", @FormaPgto_pfhp_{index}");
            sb.Append($", @TipoPgto_pfhp_{index}");
            sb.Append($", @Grupo_pfhp_{index}");
            sb.Append($", @NossoNumero_pfhp_{index}");
            sb.Append(")");

            return sb;
        }

        /// <summary>
        /// The filter starts with AND, so the base query must already have a WHERE condition.
        /// Because the parameter name is fixed, the filter can appear only once per query.
        /// </summary>
        internal static string AddParametroNumPendencia(this string query, int value, DynamicParameters param)
        {
            param.Add("num_pfh", value);
            return query + " AND NumPfh_pfhp = @num_pfh ";
        }

        internal static string AddParametroNumRateio(this string query, int value, DynamicParameters param)
        {
            param.Add("num_pfhr", value);
            return query + " AND NumPfhr_pfhp = @num_pfhr ";
        }
    }
}
