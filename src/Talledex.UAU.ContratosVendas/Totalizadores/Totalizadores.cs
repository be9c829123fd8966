/*
 * Builds SQL expression fragments, as strings, that total the value columns of a row aliased
 * Recebidas, each optionally followed by " AS alias". The simple methods add each non-confirmed
 * column to its Conf counterpart. The composite methods nest those fragments by calling sibling
 * methods with no alias, so no AS ever appears inside an expression. The CASE variants switch on
 * VendasRecebidas.AniversarioContr_VRec, so the caller's query must expose the aliases Recebidas
 * and VendasRecebidas, plus RecebePgtoDiv for one method.
 */
using System;
using Talledex.UAU.ContratosVendas.Totalizadores.Interfaces;

namespace Talledex.UAU.ContratosVendas.Totalizadores
{
    /// <summary>
    /// Every method builds a fixed fragment, then appends " AS " and the alias when the alias is
    /// non-empty after trimming. The alias is appended as given, untrimmed and unquoted. A null
    /// alias throws NullReferenceException from Trim before the emptiness test. The class has no
    /// fields, so calls are independent and may come in any order.
    /// </summary>
    public class Totalizadores : ITotalizadores
    {
        #region Recebidas

        /// <summary>
        /// With AniversarioContr_VRec equal to 0 the confirmed correction is used whole; any other
        /// value subtracts the confirmed embedded correction, e.g. 100 and 30 give 70. Only Conf
        /// columns are read here.
        /// </summary>
        public string CorrecaoConfirmadoTestaViradaRecebidas(string alias = "")
        {
            string novaString = " (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0 \r\n" +
                                                                  "                                                                  THEN Recebidas.VlCorrecaoConf_Rec \r\n" +
                                                                  "                                                                  ELSE Recebidas.VlCorrecaoConf_Rec - Recebidas.VlCorrecaoEmbConf_Rec \r\n" +
                                                                "                                                                END) ";

            // Only the trimmed copy is tested: a whitespace-only alias adds nothing, while " X" is
            // appended with its space, giving " AS  X".
            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Non-confirmed counterpart of CorrecaoConfirmadoTestaViradaRecebidas: VlCorrecao_Rec
        /// minus VlCorrecaoEmb_Rec when the flag is non-zero, the plain column when it is 0.
        /// </summary>
        public string CorrecaoNaoConfirmadoTestaViradaRecebidas(string alias = "")
        {
            string novaString = " (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0 \r\n" +
                                                                      "                                                                      THEN Recebidas.VlCorrecao_Rec \r\n" +
                                                                      "                                                                      ELSE Recebidas.VlCorrecao_Rec - Recebidas.VlCorrecaoEmb_Rec \r\n" +
                                                                   "                                                                   END) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Confirmed installment interest, reduced by its embedded part whenever
        /// AniversarioContr_VRec is not 0; that same embedded amount is what
        /// PrincipalConfirmadoTestaViradaRecebidas adds to principal.
        /// </summary>
        public string JurosParcelaConfirmadoTestaViradaRecebidas(string alias = "")
        {
            string novaString = " (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0 \r\n" +
                                                                      "                                                                      THEN Recebidas.VlJurosParcConf_Rec \r\n" +
                                                                      "                                                                      ELSE Recebidas.VlJurosParcConf_Rec - Recebidas.VlJurosParcEmbConf_Rec \r\n" +
                                                                   "                                                                   END) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Same rule on the non-confirmed columns: VlJurosParc_Rec 80 with VlJurosParcEmb_Rec 50
        /// yields 30 when the flag is non-zero and 80 when it is 0.
        /// </summary>
        public string JurosParcelaNaoConfirmadoTestaViradaRecebidas(string alias = "")
        {
            string novaString = " (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0 \r\n" +
                                                                         "                                                                         THEN Recebidas.VlJurosParc_Rec \r\n" +
                                                                         "                                                                         ELSE Recebidas.VlJurosParc_Rec - Recebidas.VlJurosParcEmb_Rec \r\n" +
                                                                      "                                                                      END) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// When the flag is non-zero, the confirmed embedded interest and correction are added to
        /// principal, mirroring the subtractions in the two confirmed CASE methods above. As a
        /// result, principal plus interest plus correction has the same sum in both branches. For
        /// example, principal 1000 with embedded interest 50 and embedded correction 20 gives 1070
        /// instead of 1000.
        /// </summary>
        public string PrincipalConfirmadoTestaViradaRecebidas(string alias = "")
        {
            string novaString = " (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0 \r\n" +
                                                                    "                                                                    THEN Recebidas.ValorConf_Rec \r\n" +
                                                                    "                                                                    ELSE Recebidas.ValorConf_Rec + Recebidas.VlJurosParcEmbConf_Rec + Recebidas.VlCorrecaoEmbConf_Rec \r\n" +
                                                                "                                                                END) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Non-confirmed mirror of PrincipalConfirmadoTestaViradaRecebidas, balancing
        /// CorrecaoNaoConfirmadoTestaViradaRecebidas and
        /// JurosParcelaNaoConfirmadoTestaViradaRecebidas.
        /// </summary>
        public string PrincipalNaoConfirmadoTestaViradaRecebidas(string alias = "")
        {
            string novaString = " (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0 \r\n" +
                                                                        "                                                                        THEN Recebidas.Valor_Rec \r\n" +
                                                                        "                                                                        ELSE Recebidas.Valor_Rec + Recebidas.VlJurosParcEmb_Rec + Recebidas.VlCorrecaoEmb_Rec \r\n" +
                                                                    "                                                                    END) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Applies the principal rule to RecebePgtoDiv percentage columns instead of Recebidas
        /// values, adding PercentJurCompEmb_Rpd and PercentCorrEmb_Rpd when the flag is non-zero.
        /// The CASE still reads VendasRecebidas, so the query must join both aliases.
        /// </summary>
        public string PrincipalTestaViradaRecebePgtoDiv(string alias = "")
        {
            string novaString = " (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0 \r\n" +
                                                              "                                                              THEN (RecebePgtoDiv.PercentPrinc_Rpd) \r\n" +
                                                              "                                                              ELSE (RecebePgtoDiv.PercentPrinc_Rpd + RecebePgtoDiv.PercentJurCompEmb_Rpd + RecebePgtoDiv.PercentCorrEmb_Rpd)\r\n" +
                                                           "                                                           END) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Combined VlAcres columns of both statuses; each net total adds only the column of its
        /// own status.
        /// </summary>
        public string TotalAcrescimoRecebidas(string alias = "")
        {
            string novaString = " (Recebidas.VlAcres_Rec + Recebidas.VlAcresConf_Rec) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Net confirmed amount: eight Conf value columns are added, then four Conf discount
        /// columns are subtracted as one group, e.g. 1000 in additions and 60 in discounts give
        /// 940. The anniversary flag is not tested; the CASE methods only move embedded amounts
        /// between principal, interest and correction, so either branch would give this same sum.
        /// The outer parentheses let the fragment sit inside larger arithmetic such as
        /// TotalRecebidas.
        /// </summary>
        public string TotalConfirmadoRecebidas(string alias = "")
        {
            string novaString = " ((   Recebidas.ValorConf_Rec                \r\n" +
                                                    "                                                    + Recebidas.VlJurosParcConf_Rec           \r\n" +
                                                    "                                                    + Recebidas.VlCorrecaoConf_Rec            \r\n" +
                                                    "                                                    + Recebidas.VlAcresConf_Rec               \r\n" +
                                                    "                                                    + Recebidas.VlTaxaBolConf_Rec             \r\n" +
                                                    "                                                    + Recebidas.VlMultaConf_Rec               \r\n" +
                                                    "                                                    + Recebidas.VlJurosConf_Rec               \r\n" +
                                                    "                                                    + Recebidas.VlCorrecaoAtrConf_Rec         \r\n" +
                                                "                                                ) \r\n" +
                                                "                                                - \r\n" +
                                                "                                                ( \r\n" +
                                                     "                                                     Recebidas.VlDescontoConf_Rec            \r\n" +
                                                   "                                                   + Recebidas.ValDescontoCustaConf_Rec      \r\n" +
                                                   "                                                   + Recebidas.ValDescontoImpostoConf_Rec    \r\n" +
                                                   "                                                   + Recebidas.ValDescontoCondicionalConf_rec\r\n" +
                                               "                                               )) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Combined VlCorrecaoAtr columns; no embedded column is involved, so there is no CASE
        /// variant of this total.
        /// </summary>
        public string TotalCorrecaoAtrasoRecebidas(string alias = "")
        {
            string novaString = " (Recebidas.VlCorrecaoAtr_Rec + Recebidas.VlCorrecaoAtrConf_Rec) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Combined embedded correction; it is the amount subtracted in
        /// TotalCorrecaoTestaViradaRecebidas and added in TotalPrincipalComAniversario.
        /// </summary>
        public string TotalCorrecaoEmbutidoRecebidas(string alias = "")
        {
            string novaString = " (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Combined correction of both statuses; TotalCorrecaoTestaViradaRecebidas calls it with no
        /// alias so no AS lands inside its CASE.
        /// </summary>
        public string TotalCorrecaoRecebidas(string alias = "")
        {
            string novaString = " (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Works on combined totals: with the flag 0 it yields confirmed plus non-confirmed
        /// correction, otherwise that sum minus the combined embedded correction. The fragment ends
        /// at "END)" with no trailing space.
        /// </summary>
        public string TotalCorrecaoTestaViradaRecebidas(string alias = "")
        {
            string novaString = " (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0 \r\n" +
                                                                "                                                                THEN " + this.TotalCorrecaoRecebidas() + " \r\n" +
                                                                "                                                                ELSE " + this.TotalCorrecaoRecebidas() + " - " + this.TotalCorrecaoEmbutidoRecebidas() + "\r\n" +
                                                            "                                                            END)";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Combined conditional discount; TotalDescontosRecebidas adds it to the normal discount.
        /// </summary>
        public string TotalDescontoCondicional(string alias = "")
        {
            string novaString = " (Recebidas.ValDescontoCondicional_rec + Recebidas.ValDescontoCondicionalConf_rec) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Combined ValDescontoCusta columns; both net totals subtract these columns, but
        /// TotalDescontosRecebidas leaves them out.
        /// </summary>
        public string TotalDescontoCustasRecebidas(string alias = "")
        {
            string novaString = " (Recebidas.ValDescontoCusta_Rec + Recebidas.ValDescontoCustaConf_Rec) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        public string TotalDescontoImpostoRecebidas(string alias = "")
        {
            string novaString = " (Recebidas.ValDescontoImposto_Rec + Recebidas.ValDescontoImpostoConf_Rec) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Combined normal discount, the first operand of TotalDescontosRecebidas.
        /// </summary>
        public string TotalDescontoNormalRecebidas(string alias = "")
        {
            string novaString = " (Recebidas.VlDesconto_Rec + Recebidas.VlDescontoConf_Rec) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Adds only the normal and conditional discount totals, leaving out the ValDescontoCusta
        /// and ValDescontoImposto columns that the net totals subtract. The fragment ends with two
        /// spaces before any AS.
        /// </summary>
        public string TotalDescontosRecebidas(string alias = "")
        {
            string novaString = " (" + this.TotalDescontoNormalRecebidas() + " + " + this.TotalDescontoCondicional() + ")  ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString
                ;
        }

        /// <summary>
        /// Combined embedded installment interest; it is subtracted in
        /// TotalJurosParcelaTestaViradaRecebidas and added to principal in
        /// TotalPrincipalComAniversario.
        /// </summary>
        public string TotalJurosParcelaEmbutidoRecebidas(string alias = "")
        {
            string novaString = " (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Same shape as TotalCorrecaoTestaViradaRecebidas, but for installment interest: the
        /// combined VlJurosParc columns, minus their combined embedded part when
        /// AniversarioContr_VRec is not 0. For example, 80 minus 50 gives 30.
        /// </summary>
        public string TotalJurosParcelaTestaViradaRecebidas(string alias = "")
        {
            string novaString = " (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0 \r\n" +
                                                                "                                                                THEN  " + this.TotalJurosParcRecebidas() + " \r\n" +
                                                                "                                                                ELSE  " + this.TotalJurosParcRecebidas() + " - " + this.TotalJurosParcelaEmbutidoRecebidas() + " \r\n" +
                                                                "                                                                END) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Combined installment interest; the nested calls from
        /// TotalJurosParcelaTestaViradaRecebidas pass no alias.
        /// </summary>
        public string TotalJurosParcRecebidas(string alias = "")
        {
            string novaString = " (Recebidas.VlJurosParc_Rec + Recebidas.VlJurosParcConf_Rec) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Combined VlJuros columns, kept apart from the VlJurosParc columns summed by
        /// TotalJurosParcRecebidas.
        /// </summary>
        public string TotalJurosRecebidas(string alias = "")
        {
            string novaString = " (Recebidas.VlJuros_Rec + Recebidas.VlJurosConf_Rec) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        public string TotalMultaRecebidas(string alias = "")
        {
            string novaString = " (Recebidas.VlMulta_Rec + Recebidas.VlMultaConf_Rec) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Non-confirmed counterpart of TotalConfirmadoRecebidas, with the same eight additions and
        /// four discounts applied to the non-Conf columns. Unlike the other fragments it starts
        /// with no leading space, so text joined directly before it needs its own separator;
        /// TotalRecebidas supplies one.
        /// </summary>
        public string TotalNaoConfirmadoRecebidas(string alias = "")
        {
            string novaString = "((Recebidas.Valor_Rec    \r\n" +
                                                  "                                                  + Recebidas.VlJurosParc_Rec            \r\n" +
                                                  "                                                  + Recebidas.VlCorrecao_Rec             \r\n" +
                                                  "                                                  + Recebidas.VlAcres_Rec                \r\n" +
                                                  "                                                  + Recebidas.VlTaxaBol_Rec              \r\n" +
                                                  "                                                  + Recebidas.VlMulta_Rec                \r\n" +
                                                  "                                                  + Recebidas.VlJuros_Rec                \r\n" +
                                                  "                                                  + Recebidas.VlCorrecaoAtr_Rec          \r\n" +
                                                  "                                                  ) \r\n" +
                                                  "                                                  - \r\n" +
                                                  "                                                  ( \r\n" +
                                                    "                                                    Recebidas.VlDesconto_Rec             \r\n" +
                                                  "                                                  + Recebidas.ValDescontoCusta_Rec       \r\n" +
                                                  "                                                  + Recebidas.ValDescontoImposto_Rec     \r\n" +
                                                  "                                                  + Recebidas.ValDescontoCondicional_rec \r\n" +
                                                 "                                                 )) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Principal with both embedded parts added back, each built from combined columns of both
        /// statuses. It serves as the ELSE branch of TotalPrincipalTestaViradaRecebidas and does
        /// not test the flag itself.
        /// </summary>
        public string TotalPrincipalComAniversario(string alias = "")
        {
            string novaString = " (" + this.TotalPrincipalRecebidas() + " \r\n" +
                                                       "                                                       + " + this.TotalJurosParcelaEmbutidoRecebidas() + " \r\n" +
                                                       "                                                       + " + this.TotalCorrecaoEmbutidoRecebidas() + ") ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Combined principal; the base of TotalPrincipalComAniversario and the THEN branch of
        /// TotalPrincipalTestaViradaRecebidas.
        /// </summary>
        public string TotalPrincipalRecebidas(string alias = "")
        {
            string novaString = " (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Chooses plain combined principal when AniversarioContr_VRec is 0, and
        /// TotalPrincipalComAniversario otherwise. With principal 1000, embedded interest 50 and
        /// embedded correction 20, the results are 1000 and 1070. Together with the interest and
        /// correction CASE totals, the three columns sum to the same value in either branch.
        /// </summary>
        public string TotalPrincipalTestaViradaRecebidas(string alias = "")
        {
            string novaString = " (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0  \r\n" +
                                                               "                                                               THEN " + this.TotalPrincipalRecebidas() + "\r\n" +
                                                               "                                                               ELSE " + this.TotalPrincipalComAniversario() + " \r\n" +
                                                            "                                                            END) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Grand net total: non-confirmed net plus confirmed net, e.g. 500 and 940 give 1440. The
        /// nested calls take no alias, and the leading " (" separates the unspaced non-confirmed
        /// fragment from preceding text.
        /// </summary>
        public string TotalRecebidas(string alias = "")
        {
            string novaString = " (" + this.TotalNaoConfirmadoRecebidas() + " + " + this.TotalConfirmadoRecebidas() + ") ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        /// <summary>
        /// Combined VlTaxaBol columns; each net total adds only the column of its own status.
        /// </summary>
        public string TotalTaxaBoletoRecebidas(string alias = "")
        {
            string novaString = " (Recebidas.VlTaxaBol_Rec + Recebidas.VlTaxaBolConf_Rec) ";

            if (!string.IsNullOrEmpty(alias.Trim()))
            {
                novaString = novaString + " AS " + alias;
            }

            return novaString;
        }

        #endregion
    }
}
