/*
 * Decides which optional flags are set for each of the boleto's three collection instruction
 * slots. The instruction flag follows the matching entry from InstrucaoCobranca.GetInstrucoes. The
 * days and date flags follow the instruction flag unless TratamentoDeInstrucao excludes the code.
 * The three slots are handled by identical, independent blocks, so a change to one must be
 * repeated in the others.
 */
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValor;
using System.Linq;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau
{
    public static class ConfigBoletoItau
    {
        /// <summary>
        /// Must run after instrucao_cobranca_1..3 are filled, since it reads them. A slot whose
        /// code is null or empty is skipped and its flags keep their previous values.
        /// </summary>
        public static void ConfigurarInstrucaoCobranca(this BoletoItau boleto)
        {
            var instrucoes = InstrucaoCobranca.GetInstrucoes();
            //Pirmeira Instrucao
            if (!string.IsNullOrEmpty(boleto.instrucao_cobranca_1))
            {
                // Takes IsMostrar from the first catalog entry with this code. A code absent from
                // the catalog sets the flag false, and that also clears the days and date flags
                // below.
                boleto.instrucao_cobranca_1Specified = instrucoes.Where(x => x.Codigo == boleto.instrucao_cobranca_1).Count() > 0 ? instrucoes.Where(x => x.Codigo == boleto.instrucao_cobranca_1).First().IsMostrar : false;
                if (!boleto.instrucao_cobranca_1Specified)
                {
                    boleto.quantidade_dias_1Specified = boleto.data_instrucao_1Specified = false;
                }
                else
                {
                    // Example: a catalog code with IsMostrar true that is not in
                    // TratamentoDeInstrucao's list sets both flags true, while code "20" with
                    // IsMostrar true keeps the instruction but clears days and date.
                    boleto.quantidade_dias_1Specified = boleto.data_instrucao_1Specified = TratamentoDeInstrucao(boleto.instrucao_cobranca_1) ? true : false;
                }
            }
            //Segunda Instrucao
            if (!string.IsNullOrEmpty(boleto.instrucao_cobranca_2))
            {
                boleto.instrucao_cobranca_2Specified = instrucoes.Where(x => x.Codigo == boleto.instrucao_cobranca_2).Count() > 0 ? instrucoes.Where(x => x.Codigo == boleto.instrucao_cobranca_2).First().IsMostrar : false;
                if (!boleto.instrucao_cobranca_2Specified)
                {
                    boleto.quantidade_dias_2Specified = boleto.data_instrucao_2Specified = false;
                }
                else
                {
                    boleto.quantidade_dias_2Specified = boleto.data_instrucao_2Specified = TratamentoDeInstrucao(boleto.instrucao_cobranca_2) ? true : false;
                }
            }
            //Terceira Instrucao
            if (!string.IsNullOrEmpty(boleto.instrucao_cobranca_3))
            {
                boleto.instrucao_cobranca_3Specified = instrucoes.Where(x => x.Codigo == boleto.instrucao_cobranca_3).Count() > 0 ? instrucoes.Where(x => x.Codigo == boleto.instrucao_cobranca_3).First().IsMostrar : false;
                if (!boleto.instrucao_cobranca_3Specified)
                {
                    boleto.quantidade_dias_3Specified = boleto.data_instrucao_3Specified = false;
                }
                else
                {
                    boleto.quantidade_dias_3Specified = boleto.data_instrucao_3Specified = TratamentoDeInstrucao(boleto.instrucao_cobranca_3) ? true : false;
                }
            }
        }

        /// <summary>
        /// Returns false for codes 19 through 29, 93 and 94, and true for any other string.
        /// Matching is exact, so "019" returns true.
        /// </summary>
        static bool TratamentoDeInstrucao(string tipo)
        {
            switch (tipo)
            {
                case "19": return false;
                case "20": return false;
                case "21": return false;
                case "22": return false;
                case "23": return false;
                case "24": return false;
                case "25": return false;
                case "26": return false;
                case "27": return false;
                case "28": return false;
                case "29": return false;
                case "93": return false;
                case "94": return false;
                default: return true;
            }
        }
    }

}
