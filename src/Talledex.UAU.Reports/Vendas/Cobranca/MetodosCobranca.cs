/*
 * Supports payment slip output with a rule for whether a bank code allows changing the cedente,
 * and a remap of certain bank codes to the code, check digit and cedente text printed on the slip.
 * It also builds payer and beneficiary text blocks from DataRow columns and formats money, bank
 * codes and CPF/CNPJ numbers. The methods share no state, and each one works only on its
 * arguments.
 */
using System;
using System.Data;
using System.Drawing.Printing;

namespace Talledex.UAU.Reports.Vendas.Cobranca
{
    public class MetodosCobranca
    {
        /// <summary>
        /// The checks run in order, so the first two rules return true even when cedenteAlteracao
        /// is null or empty. Every later rule needs it to have text. Example: banco 756 with
        /// bancoCorrespondente 1 returns true, and so does banco 104 with tipoCNAB 4 when
        /// cedenteAlteracao has text. Banco 104 with tipoCNAB 2 falls through to the switch and
        /// gets false.
        /// </summary>
        public bool BancoPodeAlterarCedente(int banco, byte tipoCNAB, int bancoCorrespondente, string cedenteAlteracao)
        {
            if (banco == 756 && bancoCorrespondente == 1)
            {
                return true;
            }
            if (banco == 444)
            {
                return true;
            }
            // An empty cedenteAlteracao returns false here, even for codes listed in the switch
            // below.
            if (string.IsNullOrEmpty(cedenteAlteracao)) { 
                return false;
            }           
            if (banco == 104 && tipoCNAB == 4)
            {
                return true;
            }
            switch (banco)
            {
                case 33:
                case 42:
                case 212:
                case 237:
                case 246:
                case 320:
                case 341:
                case 353:
                case 422:
                case 612:
                case 643:
                case 756:
                    return true;
                default:
                    return false;
            }
        }

        /// <summary>
        /// Rewrites the ref arguments in place when identificacaoBanco matches a listed code,
        /// replacing the cedente text, bank code and check digit. An unlisted code leaves all of
        /// them as passed. Matching is by exact string, so "44" does not match "044". campoLivre
        /// and carteira are only read.
        /// </summary>
        public void GerarBoletoCorrespondente(ref string identificacaoBanco, ref string digitoBanco, ref string cedenteBanco, ref string campoLivre, string carteira = "0")
        {
            try
            {
                switch (identificacaoBanco)
                {
                    case "044":
                        cedenteBanco = "BANCO BVA S.A   cnpj: 32.254.138/0001-03";
                        identificacaoBanco = "237";
                        digitoBanco = "2";
                        break;
                    case "107":
                        cedenteBanco = "BANCO BBM S.A   cnpj: 15.114.366/0001-69";
                        identificacaoBanco = "237";
                        digitoBanco = "2";
                        break;
                    case "243":
                        cedenteBanco = "BANCO MAXIMA S.A   cnpj: 33.923.798/0001-00";
                        identificacaoBanco = "237";
                        digitoBanco = "2";
                        break;
                    // The remap here depends on campoLivre. Example: with code "320", a campoLivre
                    // ending in "0" becomes "237"/"2", while one ending in "5" leaves every
                    // argument unchanged.
                    case "320":
                        if (!string.IsNullOrEmpty(campoLivre) &&
                            campoLivre.EndsWith("0"))
                        {
                            cedenteBanco = "BCO INDL E COML S/A - ( BICBANCO )   cnpj: 07.450.604/0001-89";
                            identificacaoBanco = "237";
                            digitoBanco = "2";
                        }
                        break;
                    case "422":
                        if (!string.IsNullOrEmpty(campoLivre) &&
                            campoLivre.EndsWith("0"))
                        {
                            cedenteBanco = "BANCO SAFRA S/A";
                            identificacaoBanco = "237";
                            digitoBanco = "2";
                        }
                        break;
                    // All four conditions must hold. carteira defaults to "0", so callers that
                    // omit it never hit the "6" exclusion.
                    case "604":
                        if (!string.IsNullOrEmpty(campoLivre) &&
                            campoLivre.EndsWith("0") &&
                            campoLivre.Contains("19") &&
                            carteira != "6")
                        {
                            cedenteBanco = "BANCO INDUSTRIAL";
                            identificacaoBanco = "237";
                            digitoBanco = "2";
                        }
                        break;
                    // Unlike the other conditional cases, the code and digit always become
                    // "033"/"7". Only the cedente text depends on campoLivre having text.
                    case "612":
                        if (!string.IsNullOrEmpty(campoLivre))
                        {
                            cedenteBanco = "BANCO SANTANDER S.A";
                        }
                        identificacaoBanco = "033";
                        digitoBanco = "7";
                        break;
                    case "643":
                        cedenteBanco = "BANCO PINE S.A   CNPJ: 62.144.175/0001-20 Av. das Nações Unidas, 8501 - 30º andar | São Paulo - Brasil - 05425-070";
                        identificacaoBanco = "237";
                        digitoBanco = "2";
                        break;
                    case "707":
                        if (!string.IsNullOrEmpty(campoLivre) &&
                            campoLivre.StartsWith("109"))
                        {
                            cedenteBanco = "BANCO DAYCOVAL S.A   cnpj: 62.232.889/0001-90";
                            identificacaoBanco = "341";
                            digitoBanco = "7";
                        }
                        break;
                    case "756":
                        if (!string.IsNullOrEmpty(campoLivre) &&
                            campoLivre.StartsWith("00000") &&
                            campoLivre.EndsWith("17"))
                        {
                            cedenteBanco = "VIDE CAMPO SACADOR / AVALISTA ABAIXO";
                            identificacaoBanco = "001";
                            digitoBanco = "9";
                        }
                        break;
                    case "444":
                        if (!string.IsNullOrEmpty(campoLivre))
                        {
                            cedenteBanco = "BANCO TRINUS   cnpj: 40.654.622/0001-58";
                            identificacaoBanco = "341";
                            digitoBanco = "7";
                        }
                        break;
                    // This case keeps identificacaoBanco as "208" and sets only the digit and the
                    // cedente text.
                    case "208":
                        if (!string.IsNullOrEmpty(campoLivre))
                        {
                            cedenteBanco = "BANCO BTG Pactual   cnpj: 30.306.294/0001-45";
                            identificacaoBanco = "208";
                            digitoBanco = "9";
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Builds three lines: the name, then street, number, complement and district, then city,
        /// state and postal code. DBNull values concatenate as empty text.
        /// </summary>
        public string PreencherDadosPagador(DataRow item)
        {

            return item["Nome_pes"].ToString() + "\n" + item["Endereco_pend"] + " " + item["NumEnd_pend"]
                     + " " + item["ComplEndereco_pend"] + " " + item["Bairro_pend"] + " \n"
                     + item["Cidade_pend"] + " " + item["UF_pend"] + " " + item["CEP_pend"];
        }

        /// <summary>
        /// Both conversions use the current culture. A null string converts to 0 and so returns an
        /// empty string, and non-numeric text throws. Example: "12.5" under a culture with '.' as
        /// the decimal separator gives "12.50".
        /// </summary>
        public string FormatarValor(string row)
        {
            if (Convert.ToDouble(row) == 0)
            {
                return "";
            }
            else
            {
                return Convert.ToDecimal(row).ToString("F2");
            }
        }

        /// <summary>
        /// The CPF/CNPJ value comes already formatted from the row and is not passed through
        /// FormatCpfOrCnpj.
        /// </summary>
        public string PreencherDadosBeneficiario(DataRow item)
        {
            return item["Desc_emp"] + "\nCNPJ/CPF: " + item["CGCForm_emp"];

        }

        /// <summary>
        /// The fields are joined with single spaces, so empty columns leave double spaces in the
        /// line.
        /// </summary>
        public string PreencherDadosBeneficiarioEndereco(DataRow item)
        {
            return item["Desc_emp"] + "\n" + item["Endereco_emp"] + " " + item["NumEnd_emp"] + " " + item["Setor_emp"]
                   + " " + item["Cidade_emp"] + " " + item["UF_emp"] + " " + item["CEP_emp"];
        }

        /// <summary>
        /// Pads only two-character codes: "33" becomes "033", while "7" and "341" are returned as
        /// given.
        /// </summary>
        public string ObterNumBancoDigito(string numeroBanco)
        {
            var numDigitoBanco = numeroBanco;
            if (numDigitoBanco.Length == 2)
            {
                numDigitoBanco = "0" + numDigitoBanco;
            }
            return numDigitoBanco;
        }

        //METODO AUXILIAR PARA FORMATAR CPF E CNPJ
        public string FormatCpfOrCnpj(String input)
        {
            //Retira qualquer caractere não numérico
            String onlyNumbers = System.Text.RegularExpressions.Regex.Replace(input, "[^0-9]", string.Empty);

            // The length is tested after non-digits are removed. Convert.ToInt64 drops leading
            // zeros, but the zero-padded format restores them: "012.345.678-90" is stripped to
            // "01234567890" and formats back to "012.345.678-90".
            if (onlyNumbers.Length == 11)
            {
                //formato CPF
                return String.Format(@"{0:000\.000\.000\-00}", Convert.ToInt64(onlyNumbers));
            }
            if (onlyNumbers.Length == 14)
            {
                //formato CNPJ
                return String.Format(@"{0:00\.000\.000\/0000\-00}", Convert.ToInt64(onlyNumbers));
            }
            // Any other digit count throws here, including input with no digits.
            throw new ArgumentException("O input deve conter 11 dígitos para CPF ou 14 dígitos para CNPJ.");
        }

    }
}
