/*
 * Holds the fixed catalogue of collection instruction codes as immutable value objects and hands
 * it out through one static factory. Each entry pairs a two-digit code string with its description
 * text and an IsMostrar flag. Values are set once in the constructor because the setters are
 * private. GetInstrucoes builds the whole list anew on each call, so callers share no state.
 * Equals and GetHashCode both use all three fields, so entries behave as values in sets,
 * dictionaries and LINQ Distinct.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValor
{
    public class InstrucaoCobranca
    {
        /// <summary>
        /// Stores the arguments as given, with no checks: null, empty or unpadded codes are
        /// accepted, and equality later compares them exactly as stored.
        /// </summary>
        public InstrucaoCobranca(String codigo, String descricao, Boolean isMostrar)
        {
            this.Codigo = codigo;
            this.Descricao = descricao;
            this.IsMostrar = isMostrar;
        }


        /// <summary>
        /// Code as text, zero-padded to two digits in the catalogue; matching by this value needs
        /// the same form, since "2" does not equal "02".
        /// </summary>
        public String Codigo { get; private set; }
        /// <summary>
        /// Most catalogue descriptions end with a trailing space, and that space takes part in
        /// Equals and GetHashCode. Words such as quantidade_dias and YYYY-MM-DD are literal text
        /// and are not filled in here.
        /// </summary>
        public String Descricao { get; private set; }
        /// <summary>
        /// False in the catalogue for every entry described as "Uso do banco " and for codes 91 to
        /// 94; every other entry is true.
        /// </summary>
        public Boolean IsMostrar { get; private set; }

        /// <summary>
        /// Returns a new list on every call, so adding, removing or reordering items in the result
        /// affects no other caller, but every entry is rebuilt each time. Entries run in ascending
        /// code order. The codes are unique but not contiguous: 01, 04 and 34, for example, are
        /// absent, so searching for them yields no match.
        /// </summary>
        public static List<InstrucaoCobranca> GetInstrucoes()
        {
            return new List<InstrucaoCobranca>
            {
                new InstrucaoCobranca("02", "Devolver após 05 dias do vencimento", true),
                new InstrucaoCobranca("03", "Devolver após 30 dias do vencimento", true),
                new InstrucaoCobranca("05", "Receber conforme instruções no próprio título ", true),
                new InstrucaoCobranca("06", "Devolver após 10 dias do vencimento ", true),
                new InstrucaoCobranca("07", "Devolver após 15 dias do vencimento ", true),
                new InstrucaoCobranca("08", "Devolver após 20 dias do vencimento ", true),
                new InstrucaoCobranca("09", "PROTESTAR (envia a cartório após quantidade_dias dias úteis ou corridos do vencimento de acordo com o cadastro do beneficiário / não imprimi no boleto) ", true),
                new InstrucaoCobranca("10", "Não protestar (inibe protesto, quando houver) ", true),
                new InstrucaoCobranca("11", "Devolver após 25 dias do vencimento ", true),
                new InstrucaoCobranca("12", "Devolver após 35 dias do vencimento ", true),
                new InstrucaoCobranca("13", "Devolver após 40 dias do vencimento ", true),
                new InstrucaoCobranca("14", "Devolver após 45 dias do vencimento ", true),
                new InstrucaoCobranca("15", "Devolver após 50 dias do vencimento ", true),
                new InstrucaoCobranca("16", "Devolver após 55 dias do vencimento ", true),
                new InstrucaoCobranca("17", "Devolver após 60 dias do vencimento ", true),
                new InstrucaoCobranca("18", "Devolver após 90 dias do vencimento ", true),
                new InstrucaoCobranca("19", "Não receber após 05 dias do vencimento ", true),
                new InstrucaoCobranca("20", "Não receber após 10 dias do vencimento ", true),
                new InstrucaoCobranca("21", "Não receber após 15 dias do vencimento ", true),
                new InstrucaoCobranca("22", "Não receber após 20 dias do vencimento ", true),
                new InstrucaoCobranca("23", "Não receber após 25 dias do vencimento ", true),
                new InstrucaoCobranca("24", "Não receber após 30 dias do vencimento ", true),
                new InstrucaoCobranca("25", "Não receber após 35 dias do vencimento ", true),
                new InstrucaoCobranca("26", "Não receber após 40 dias do vencimento ", true),
                new InstrucaoCobranca("27", "Não receber após 45 dias do vencimento ", true),
                new InstrucaoCobranca("28", "Não receber após 50 dias do vencimento ", true),
                new InstrucaoCobranca("29", "Não receber após 55 dias do vencimento ", true),
                new InstrucaoCobranca("30", "Importância de desconto por dia ", true),
                new InstrucaoCobranca("31", "Não receber após 60 dias do vencimento ", true),
                new InstrucaoCobranca("32", "Não receber após 90 dias do vencimento ", true),
                new InstrucaoCobranca("33", "Conceder abatimento ref. À PIS-PASEP/COFIN/CSLL, mesmo após vencimento ", true),
                new InstrucaoCobranca("36", "Protesto urgente (Envia a cartório após quantidade_dias úteis ou corridos do vencimento de acordo com o cadastro do beneficiário / não imprime no boleto) ", true),
                new InstrucaoCobranca("37", "Receber até o último dia do mês de vencimento ", true),
                new InstrucaoCobranca("38", "Conceder desconto mesmo após vencimento ", true),
                new InstrucaoCobranca("39", "Não receber após o vencimento ", true),
                new InstrucaoCobranca("40", "Conceder desconto conforme nota de crédito ", true),
                new InstrucaoCobranca("42", "Protesto para fins alimentares ", true),
                new InstrucaoCobranca("43", "Sujeito a protesto se não for pago no vencimento ", true),
                new InstrucaoCobranca("44", "Importância por dia de atraso a partir de YYYY-MM-DD ", true),
                new InstrucaoCobranca("45", "Tem dia da graça ", true),
                new InstrucaoCobranca("46", "Uso do banco ", false),
                new InstrucaoCobranca("47", "Dispensar Juros/Comissão de permanência ", true),
                new InstrucaoCobranca("51", "Receber somente com a parcela anterior quitada ", true),
                new InstrucaoCobranca("52", "Efetuar o pagamento somente através deste boleto e na rede bancária ", true),
                new InstrucaoCobranca("53", "Uso do banco ", false),
                new InstrucaoCobranca("54", "Após vencimento, pagável somente na empresa ", true),
                new InstrucaoCobranca("56", "Uso do banco ", false),
                new InstrucaoCobranca("57", "Somar valor do título ao valor do campo mora/multa caso exista ", true),
                new InstrucaoCobranca("58", "Devolver após 365 dias de vencido ", true),
                new InstrucaoCobranca("59", "Cobrança negociada. Pagável somente por este boleto na rede bancária ", true),
                new InstrucaoCobranca("61", "Título entregue em penhor em favor do beneficiário acima ", true),
                new InstrucaoCobranca("62", "Título transferido a favor do beneficiário ", true),
                new InstrucaoCobranca("66", "Entrada em negativação expressa (Impresso no boleto: “SUJEITO A NEGATIVAÇÃO APÓS O VENCIMENTO”) ", true),
                new InstrucaoCobranca("67", "Não negativar (Inibe entrada na negativação expressa) ", true),
                new InstrucaoCobranca("70", "Uso do banco ", false),
                new InstrucaoCobranca("71", "Uso do banco ", false),
                new InstrucaoCobranca("72", "Uso do banco ", false),
                new InstrucaoCobranca("73", "Uso do banco ", false),
                new InstrucaoCobranca("74", "Uso do banco ", false),
                new InstrucaoCobranca("75", "Uso do banco ", false),
                new InstrucaoCobranca("78", "Valor da ida engloba multa de 10% pro rata ", true),
                new InstrucaoCobranca("79", "Cobrar juros após 15 dias da emissão (Para títulos com emissão à vista) ", true),
                new InstrucaoCobranca("80", "Pagamento em cheque: Somente receber com cheque de emissão do pagador ", true),
                new InstrucaoCobranca("81", "Protesto Urgente – Protestar após quantidade_dias dias corridos do vencimento (imprime no boleto) ", true),
                new InstrucaoCobranca("82", "Protesto urgente – Protestar após quantidade_dias dias úteis do vencimento (imprime no boleto) ", true),
                new InstrucaoCobranca("83", "Operação referente a vendor ", true),
                new InstrucaoCobranca("84", "Após vencimento consultar a agência beneficiário ", true),
                new InstrucaoCobranca("86", "Antes do vencimento ou após 15 dias, pagável somente em nossa sede ", true),
                new InstrucaoCobranca("87", "Uso do banco ", false),
                new InstrucaoCobranca("88", "Não receber antes do vencimento ", true),
                new InstrucaoCobranca("89", "Uso do banco ", false),
                new InstrucaoCobranca("90", "No vencimento, pagável em qualquer agência bancária ", true),
                new InstrucaoCobranca("91", "Não receber após quantidade_dias dias do vencimento ", false),
                new InstrucaoCobranca("92", "Devolver após quantidade_dias dias do vencimento ", false),
                new InstrucaoCobranca("93", "Mensagens nos boletos com 30 posições ", false),
                new InstrucaoCobranca("94", "Mensagens nos boletos com 40 posições ", false),
                new InstrucaoCobranca("95", "Uso do banco ", false),
                new InstrucaoCobranca("96", "Uso do banco ", false),
                new InstrucaoCobranca("97", "Uso do banco ", false),
                new InstrucaoCobranca("98", "Duplicata / Fatura nº ", true)
            };
        }

        /// <summary>
        /// Value equality over Codigo, Descricao and IsMostrar, using exact, case-sensitive string
        /// comparison. Example: new InstrucaoCobranca("46", "Uso do banco ", false) equals the
        /// catalogue's code-46 entry. It does not equal the code-53 entry, which has the same
        /// description and flag, and it stops matching if the trailing space in the description is
        /// dropped.
        /// </summary>
        public override bool Equals(object obj)
        {
            // The pattern yields false for null or for an object of another type before any field
            // is read; string == treats two null fields as equal.
            return obj is InstrucaoCobranca cobranca &&
                   Codigo == cobranca.Codigo &&
                   Descricao == cobranca.Descricao &&
                   IsMostrar == cobranca.IsMostrar;
        }

        /// <summary>
        /// Combines the same three fields that Equals compares, so equal entries always give equal
        /// hashes. The multiply-and-add steps can overflow, which wraps silently in an unchecked
        /// context, the C# default.
        /// </summary>
        public override int GetHashCode()
        {
            // Fixed seed. Each following step multiplies the running value by the same constant
            // before adding the next field's hash, so the order of the fields changes the result.
            var hashCode = -469130437;
            // EqualityComparer<string>.Default returns 0 for a null string instead of throwing, so
            // entries built with a null Codigo or Descricao still hash.
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(Codigo);
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(Descricao);
            // Boolean.GetHashCode is 1 for true and 0 for false, so two entries that differ only
            // in IsMostrar get hashes that differ by exactly 1.
            hashCode = hashCode * -1521134295 + IsMostrar.GetHashCode();
            return hashCode;
        }
    }
}
