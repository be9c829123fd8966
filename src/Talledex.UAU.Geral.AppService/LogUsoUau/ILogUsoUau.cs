/*
 * Contract of three strings and one non-nullable DateTime, all read-write.
 */
using System;

namespace Talledex.UAU.Geral.AppService.LogUsoUau
{
    public interface ILogUsoUau
    {
        string Modulo_lus { get; set; }
        DateTime Data_lus { get; set; }
        string Telarecurso_lus { get; set; }
        string Detalhe_lus { get; set; }
    }
}
