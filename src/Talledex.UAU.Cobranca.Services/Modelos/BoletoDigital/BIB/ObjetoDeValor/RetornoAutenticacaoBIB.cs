/*
 * Holds a BIB authentication result: the token, an integer expiry value and the creation time.
 */
using System;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BIB.ObjetoDeValor
{
    public class RetornoAutenticacaoBIB
    {
        public string token { get; set; }
        public int expira_Em { get; set; }
        public DateTime data_Criacao { get; set; }
    }
}
