/*
 * Converts responses from individual bank integrations into the common
 * RespostaCobrancaBoletoDigital, each converter copying fields onto the shared names and stamping
 * a fixed bank code. Only ConverterParaRespostaCobrancaBoletoDigitalBtg runs its times through
 * ConverterUtcParaBrasilia; the others keep dates as received or parsed. Identifiers that become
 * the numeric boleto_id are parsed leniently with 0 as fallback, while the Santander converter
 * parses dates and value strictly and throws on bad text.
 */
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor;
using System;
using System.Globalization;
using System.Xml.XPath;

namespace Talledex.UAU.Cobranca.Services.Tools
{
    public class ConverterDTO
    {
        /// <summary>
        /// Resolved once, on first use of the class, by Windows time zone id; if the host knows no
        /// zone by that id, FindSystemTimeZoneById throws and the class fails to initialize.
        /// </summary>
        private static readonly TimeZoneInfo BrasiliaTimeZone =
            TimeZoneInfo.FindSystemTimeZoneById("E. South America Standard Time");

        public static RespostaCobrancaBoletoDigital ConverterParaRespostaCobrancaBoletoDigital(
            RespostaCobrancaBoletoDigitalTrinus respostaTrinus)
        {
            try
            {
                // Fields are copied directly with no parsing, and banco is fixed at 444.
                var respostaBoleto = new RespostaCobrancaBoletoDigital
                {
                    nosso_numero = respostaTrinus.financialNumber,
                    boleto_id = respostaTrinus.financialRecordId,
                    codigo_de_barras = respostaTrinus.barcode25InterleavedCode,
                    data_de_movimentacao = respostaTrinus.paydayDate,
                    data_conciliacao = respostaTrinus.dischargeDate,
                    agencia_remetente = respostaTrinus.accountNumberCode,
                    valor_liquido = respostaTrinus.documentPayedAmount,
                    banco = 444
                };
                return respostaBoleto;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Kind decides how the input is read: Unspecified is taken as UTC, Local is first
        /// converted to UTC, Utc is used as is; for example 15:00 UTC becomes 12:00 while the
        /// zone's offset is −3 hours.
        /// </summary>
        private static DateTime ConverterUtcParaBrasilia(DateTime data)
        {
            if (data.Kind == DateTimeKind.Unspecified)
            {
                data = DateTime.SpecifyKind(data, DateTimeKind.Utc);
            }
            else if (data.Kind == DateTimeKind.Local)
            {
                data = data.ToUniversalTime();
            }

            return TimeZoneInfo.ConvertTimeFromUtc(data, BrasiliaTimeZone);
        }

        public static RespostaCobrancaBoletoDigital ConverterParaRespostaCobrancaBoletoDigitalBtg(
            RespostaCobrancaBoletoDigitalBTG respostaBtg,
            string agencia)
        {
            try
            {
                var respostaBoleto = new RespostaCobrancaBoletoDigital();

                // Extrai dados do Detail
                var detail = respostaBtg.detail;

                respostaBoleto.nosso_numero = detail?.ourNumber;
                
                // A missing detail or a documentNumber that is not a whole number gives boleto_id
                // 0; "00123" gives 123.
                if (detail != null && long.TryParse(detail.documentNumber, out long documentNumber))
                {
                    respostaBoleto.boleto_id = documentNumber;
                }
                else
                {
                    respostaBoleto.boleto_id = 0;
                }
                
                respostaBoleto.codigo_de_barras = detail?.barCode;
                // The agency comes from the caller's argument, not from the response object.
                respostaBoleto.agencia_remetente = agencia;
                respostaBoleto.valor_liquido = respostaBtg.amountPaid;
                respostaBoleto.banco = 208;
                respostaBoleto.collectionId = respostaBtg.collectionId;

                // Converte data de movimentacao e conciliacao de UTC para horario de Brasilia
                respostaBoleto.data_de_movimentacao = ConverterUtcParaBrasilia(respostaBtg.paidAt);
                respostaBoleto.data_conciliacao = ConverterUtcParaBrasilia(respostaBtg.settledAt);
                
                respostaBoleto.correlationId = respostaBtg.correlationId;
                respostaBoleto.externalId = detail?.externalId;

                return respostaBoleto;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public static RespostaCobrancaBoletoDigital ConverterParaRespostaCobrancaBoletoDigitalSicoob(
            RespostaCobrancaBoletoDigitalSicoob respostaSicoob)
        {
            try
            {
                // seuNumero, not numeroTitulo, feeds boleto_id, falling back to 0 when not
                // numeric; numeroContaCorrente lands in agencia_remetente, and dates are copied
                // without time zone conversion.
                var respostaBoleto = new RespostaCobrancaBoletoDigital
                {
                    nosso_numero = respostaSicoob.numeroTitulo.ToString(),
                    boleto_id = long.TryParse(respostaSicoob.seuNumero, out long boletoId) ? boletoId : 0,
                    codigo_de_barras = respostaSicoob.codigoBarras,
                    data_de_movimentacao = respostaSicoob.dataMovimentoLiquidacao,
                    data_conciliacao = respostaSicoob.dataPrevisaoCredito,
                    agencia_remetente = respostaSicoob.numeroContaCorrente.ToString(),
                    valor_liquido = respostaSicoob.valorLiquido,
                    banco = 756,
                    
                };
                
                return respostaBoleto;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public static RespostaCobrancaBoletoDigital ConverterParaRespostaCobrancaBoletoDigitalSantander(
            RespostaCobrancaBoletoDigitalSantander respostaSantander)
        {
            try
            {
                var respostaBoleto = new RespostaCobrancaBoletoDigital();

                // NossoNumero para nosso_numero
                respostaBoleto.nosso_numero = respostaSantander.bankNumber;

                // clientNumber becomes boleto_id when it parses as a long, otherwise 0.
                respostaBoleto.boleto_id = long.TryParse(respostaSantander.clientNumber, out long boletoId) ? boletoId : 0;

                // CodBarras para codigo_de_barras
                respostaBoleto.codigo_de_barras = respostaSantander.barcode;

                // ParseExact accepts only a bare date, a date with seconds, or a date with seconds
                // and up to seven fractional digits; a zone suffix or other text throws
                // FormatException, and results have Kind Unspecified.
                string[] formatosData = {"yyyy-MM-dd", "yyyy-MM-dd'T'HH:mm:ss", "yyyy-MM-dd'T'HH:mm:ss.FFFFFFF"};

                respostaBoleto.data_de_movimentacao = DateTime.ParseExact(respostaSantander.payment.date, formatosData, CultureInfo.InvariantCulture, DateTimeStyles.None);

               
                respostaBoleto.data_conciliacao = DateTime.ParseExact(respostaSantander.payment.creditDate, formatosData, CultureInfo.InvariantCulture, DateTimeStyles.None);

                // With the invariant culture a dot is the decimal separator, so "150.75" gives
                // 150.75, while a comma is read as a thousands separator.
                respostaBoleto.valor_liquido = double.Parse(respostaSantander.payment.paidValue, CultureInfo.InvariantCulture);
                respostaBoleto.banco = 33;

                return respostaBoleto;
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
