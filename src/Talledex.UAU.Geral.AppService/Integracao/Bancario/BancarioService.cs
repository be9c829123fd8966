/*
 * Both methods turn each element of a source list into a fresh T made by Activator, copying only
 * bank number and name, or charge-pattern number and wallet; the source is a list constructed in
 * the same statement.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Geral.AppService.Integracao.Bancario.Interfaces;

namespace Talledex.UAU.Geral.AppService.Integracao.Bancario
{
    class BancarioService : IBancarioServices
    {
        public List<T> ConsultarBancosIntegrados<T>() where T : class, IBancario
        {
            return new List<T>().Select(x =>
            {
                // Activator.CreateInstance<T> requires T to have a public parameterless
                // constructor, otherwise it throws MissingMethodException at run time.
                var c = Activator.CreateInstance<T>();
                c.Numero_banco = x.Numero_banco;
                c.Nome_banco = x.Nome_banco;
                return c;
            }).ToList();
        }

        public List<T> ConsultarPadroesCobranca<T>() where T : class, IBancario
        {
            return new List<T>().Select(x =>
            {
                var c = Activator.CreateInstance<T>();
                c.Num_pcb = x.Num_pcb;
                c.Carteiracbc_pcb = x.Carteiracbc_pcb;
                return c;
            }).ToList();
        }
    }
}
