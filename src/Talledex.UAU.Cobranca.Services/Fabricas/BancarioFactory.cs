/*
 * Supplies the fixed list of supported bank integrations. Each entry pairs a bank number and a
 * description with the Type that implements that integration. ObtemListaIntegracoesBancario
 * forwards to the nested DTO's ObterListaIntegracoes and casts the entries to the interface. Each
 * call builds a new array.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Cobranca.Services.Dominios.Bancario.Bancos.BTG;
using Talledex.UAU.Cobranca.Services.Dominios.Bancario.Bancos.ITAU;
using Talledex.UAU.Cobranca.Services.Interfaces.Bancario;

namespace Talledex.UAU.Cobranca.Services.Fabricas
{
    internal static class BancarioFactory
    {
        public static IDTOIntegracaoBancario[] ObtemListaIntegracoesBancario()
        {
            return DTOIntegracaoBancario.ObterListaIntegracoes().Cast<IDTOIntegracaoBancario>().ToArray();
        }

        public class DTOIntegracaoBancario : IDTOIntegracaoBancario
        {
            public static IDTOIntegracaoBancario[] ObterListaIntegracoes()
            {
                // Two entries: bank number 208 maps to BTGPactual and 341 maps to
                // ITAUBoletoOnline.
                IDTOIntegracaoBancario[] _integracoes = new List<DTOIntegracaoBancario>
                {
                    new DTOIntegracaoBancario(208, "Banco BTG Pactual", typeof(BTGPactual)),
                    new DTOIntegracaoBancario(341, "Itaú boleto online", typeof(ITAUBoletoOnline))
                    
                }.ToArray();
                return _integracoes;
            }

            public DTOIntegracaoBancario(int pNumBanco, string pDescr_int, Type pTipo)
            {
                NumeroBanco = pNumBanco;
                Descricao = pDescr_int;
                Tipo = pTipo;
            }

            public int NumeroBanco { get; }

            public string Descricao { get; }

            /// <summary>
            /// Holds the implementing class as a Type, not an instance. Like the other properties
            /// it is get-only and set only in the constructor.
            /// </summary>
            public Type Tipo { get; }
        }
    }
}
