/*
 * Contract for one usage-log call; LogUsoRegistroUau adds the user and database type.
 */
using System;

namespace Talledex.UAU.Seguranca.Interfaces.LogUso
{
    public interface ILogUsoUau
    {
        void RegistrarLogUso(String Modulo_lus, DateTime Data_lus, String Telarecurso_lus, string Detalhe_lus);
    }
}
