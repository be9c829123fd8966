/*
 * Pairs a discount type code with a list of discount entries, created empty so entries can be
 * added directly.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class Desconto
    {
        public string codigo_tipo_desconto { get; set; }
        public List <Descontos> descontos { get; set; } = new List<Descontos>();
    }
}
