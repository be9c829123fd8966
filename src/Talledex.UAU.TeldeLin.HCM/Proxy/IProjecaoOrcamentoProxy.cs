/*
 * Declares budget projection operations: simulating a projection for one budget input from
 * scheduling, payment and discount parameters, listing purchase schedules for a budget list over a
 * date range, and checking a budget's approval.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.TeldeLin.HCM.Proxy
{
  /// <summary>
  /// Interface proxy para página ProjecaoOrcamento.aspx
  /// </summary>
  public interface IProjecaoOrcamentoProxy
  {
    List<ISimulacaoProjecaoOrcDTO> SimularProjecao(short empresa, string obra, int orcamento, string insumo, byte inicio, byte fim, double coeficiente,
       double qtdePlanejada, DateTime mes, byte compraDias, byte entregaDias, byte utilizacaoDias, byte numeroCompras, string FreqCompra, byte TipoPgtoSobre, double preco, short NumeroPgto, string comoPagar, byte grupo, double prodEquipe, List<IInsumoDescontoOrcaDTO> descontos);

    List<ICronogramaComprasDTO> RetornarCronogramaComprasOrc(string listaOrcamento, byte origem, DateTime dataInicio, DateTime dataFim);

    bool VerificarOrcamentoAprovado(int empresa, string codObra, int numOrcamento);
  }
}
