/*
 * Name-value pair of extra charge information; the empty constructor leaves both strings null, and
 * the other stores them as given.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;

namespace Talledex.UAU.Cobrancas.Services.Modelos
{
    public class DTOInfoAdicional : IInfoAdicional
    {
        public string Nome { get; set; }

        public string Valor { get; set; }

        public DTOInfoAdicional()
        {

        }

        public DTOInfoAdicional(string nome, string valor)
        {
            Nome = nome;
            Valor = valor;
        }
    }
}
