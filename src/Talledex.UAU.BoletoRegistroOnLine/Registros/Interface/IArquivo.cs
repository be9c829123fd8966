/*
 * Names a file by its folder, name and extension, and is disposable.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface IArquivo : IDisposable
  {
    string Caminho { get; set; }
    string Nome { get; set; }
    string Extensao { get; set; }
  }
}
