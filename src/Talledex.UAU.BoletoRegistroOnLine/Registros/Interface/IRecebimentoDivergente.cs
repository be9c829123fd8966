/*
 * Bounds for accepting a differing payment: a minimum and a maximum, each as value or percentage,
 * with type fields choosing between them.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface IRecebimentoDivergente : IDisposable
  {
    string TipoCobranca { get; set; }
    string TipoAutorizacao { get; set; }      
    string TipoValorPercentual { get; set; }   
    double ValorMinimo { get; set; }           
    double PercentualMinimo { get; set; }      
    double ValorMaximo { get; set; }           
    double PercentualMaximo { get; set; }      
  }
}
