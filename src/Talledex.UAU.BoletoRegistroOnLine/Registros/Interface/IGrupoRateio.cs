/*
 * One share of a split: target agency, account and check digit, the split type, and one amount.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface IGrupoRateio : IDisposable
  {
    string AgenciaGrupo { get; set; }
    string ContaGrupo { get; set; }
    string DigitoVerificadorConta { get; set; }
    string TipoRateio { get; set; }
    double ValorPercentualRateio { get; set; }
  }
}
