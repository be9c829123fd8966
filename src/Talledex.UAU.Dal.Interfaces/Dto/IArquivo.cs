/*
 * Declares a disposable contract with three separate read-write strings: Caminho, Nome and
 * Extensao.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IArquivo : IDisposable
    {
        string Caminho { get; set; }
        string Nome { get; set; }
        string Extensao { get; set; }
    }
}
