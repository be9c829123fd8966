/*
 * Wraps one HCM financial pendency together with its lookup data and an optional array of rateios,
 * which it walks with a single cursor. NextRateio advances the cursor, GetRateio reads the element
 * under it and EndLoopRateio sends it back to -1. GetRateio throws until NextRateio has succeeded
 * at least once. The enum-driven date lookups read from the current rateio whenever rateios exist
 * and from the pendency otherwise. So ObtenhaDataDocFiscal and ObtenhaDataPLReferencia depend on
 * where the cursor stands.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.TeldeLin.HCM.Classes
{
  public class AgrupadorPendFinanceiraHcm
  {
    private IPendenciaFinanceiraHCMRateio[] _rateios;
    /// <summary>
    /// Cursor into _rateios; -1 means the walk has not started, and NextRateio, GetRateio,
    /// EndLoopRateio and the instance date lookup all share it.
    /// </summary>
    private int itemAtual = -1;

    public IDictionary<int, IEnumerable<ICompIns>> CompInsumoVinculado { get; }
    public IIntegracaoEmpresaFilialHCM DeparaEmpresaFilial { get; }
    public IPendenciaFinanceiraHCM Pendencia { get; }
    public IPessoas Pessoa { get; set; }
    public IDictionary<int, IInsumosVinculoHCM> PlanejamentoObraVigente { get; }
    public IIntegracaoProcessoPagtoHCM Processo { get; }
    /// <summary>
    /// False when the array is null (the null-conditional yields null, which GetValueOrDefault
    /// turns into false) or empty.
    /// </summary>
    public bool PossuiRateio => (_rateios?.Any()).GetValueOrDefault();

    /// <summary>
    /// Retorna a data doc. fiscal do processo de pagamento
    /// </summary>
    public DateTime ObtenhaDataDocFiscal => ObtenhaDataDoEnum((IntegracaoHCMConfig.EnumTipoDataPagamento)Processo.DtDocFiscal_iph).Value;

    /// <summary>
    /// Obtem o mês referencia do planejamento
    /// </summary>
    public DateTime ObtenhaDataPLReferencia(int codPendRat)
    {
      // The dictionary indexer throws when codPendRat is not a key; when rateios exist the cursor
      // must already be positioned, or GetRateio throws.
      var data = ObtenhaDataDoEnum((IntegracaoHCMConfig.EnumTipoDataPagamento)PlanejamentoObraVigente[codPendRat].MesPlanejado_ivh);
      // Moves back to day 1 of the same month and keeps the time of day, e.g. day 17 gives
      // AddDays(-16); a null date returns default(DateTime), i.e. DateTime.MinValue.
      return data != null ? data.Value.AddDays(-data.Value.Day + 1) : default;
    }

    /// <summary>
    /// Inicializa variavel de acordo com valor passado
    /// </summary>
    public AgrupadorPendFinanceiraHcm(IPendenciaFinanceiraHCM pendencia, IIntegracaoEmpresaFilialHCM deparafilial, IDictionary<int, IInsumosVinculoHCM> planejamentoObraDoCif,
      IDictionary<int, IEnumerable<ICompIns>> insumoVinculado, IIntegracaoProcessoPagtoHCM processo, IPessoas pessoa, IPendenciaFinanceiraHCMRateio[] rateios = null)
    {
      Pendencia = pendencia;
      DeparaEmpresaFilial = deparafilial;
      PlanejamentoObraVigente = planejamentoObraDoCif;
      // Null is accepted and means no rateios, so PossuiRateio is false and every date lookup
      // falls back to the pendency.
      _rateios = rateios;
      CompInsumoVinculado = insumoVinculado;
      Processo = processo;
      Pessoa = pessoa;
    }

    /// <summary>
    /// Finaliza o loop de rateios
    /// </summary>
    public void EndLoopRateio()
    {
      // After this, GetRateio throws again and the next NextRateio call starts from the first
      // rateio.
      itemAtual = -1;
    }

    /// <summary>
    /// Retorna rateio da posiçao atual do loop <see cref="NextRateio"/>
    /// </summary>
    public IPendenciaFinanceiraHCMRateio GetRateio()
    {
      if (itemAtual < 0)
      {
        throw new ArgumentException("Para visualizar rateio primeiro deve-se carregar o proximo rateio da pendencia pois a lista ainda não foi inicializada.");
      }
      return _rateios[itemAtual];
    }

    public IPendenciaFinanceiraHCMRateio GetRateioById(int id)
    {
      // Returns null when there are no rateios or no id matches, and the first match when several
      // share the same Num_pfhr.
      return _rateios?.ToList().Find(x => x.Num_pfhr == id);
    }

    public void RemoveRateiosOutrasObras(string codccu)
    {
      // A null or empty codccu leaves the rateios untouched.
      if (!string.IsNullOrEmpty(codccu))
      {
        if (_rateios != null && _rateios.Any())
        {
          // Keeps only exact CodCcu_pfhr matches but does not move the cursor, so call this before
          // walking the list with NextRateio.
          _rateios = _rateios.Where(x => x.CodCcu_pfhr == codccu).ToArray();
        }
      }
    }

    public IEnumerable<IPendenciaFinanceiraHCMRateio> GetRateiosGeral()
    {
      // Returns null when the object was built without rateios.
      return _rateios;
    }

    /// <summary>
    /// Incrementa lista de itens no <see cref="_rateios"/>, caso não tenha nada no <see cref="_rateios"/> retornará false
    /// </summary>
    public bool NextRateio()
    {
      // With three rateios it returns true three times (cursor 0, 1, 2), then false, and the
      // cursor stays on the last one.
      if (PossuiRateio && itemAtual < _rateios.Length - 1)
      {
        itemAtual++;
        return true;
      }
      return false;
    }

    /// <summary>
    /// Reads only the given pendency and never a rateio; an enum value outside the six cases
    /// returns null.
    /// </summary>
    public static DateTime? ObtenhaDataDoEnum(IntegracaoHCMConfig.EnumTipoDataPagamento tipoData, IPendenciaFinanceiraHCM pendencia)
    {
      switch (tipoData)
      {
        case IntegracaoHCMConfig.EnumTipoDataPagamento.VENCIMENTO_TITULO:
          return pendencia.VncTit_pfh;
        case IntegracaoHCMConfig.EnumTipoDataPagamento.PERIODO_AQUISITIVO_FERIAS:
          return pendencia.IniPer_pfh;
        case IntegracaoHCMConfig.EnumTipoDataPagamento.INICIO_FERIAS:
          return pendencia.IniFer_pfh;
        case IntegracaoHCMConfig.EnumTipoDataPagamento.DATA_ENTRADA:
          return pendencia.DatEnt_pfh;
        case IntegracaoHCMConfig.EnumTipoDataPagamento.DATA_EMISSAO:
          return pendencia.DatEmi_pfh;
        case IntegracaoHCMConfig.EnumTipoDataPagamento.DATA_DEMISSAO:
          return pendencia.DatDem_pfh;
        default:
          return default;
      }
    }

    /// <summary>
    /// Passing consideraRateio false forces the pendency fields even when rateios exist; the
    /// non-short-circuit &amp; still evaluates PossuiRateio first.
    /// </summary>
    private DateTime? ObtenhaDataDoEnum(IntegracaoHCMConfig.EnumTipoDataPagamento tipoData, bool consideraRateio = true)
    {
      switch (tipoData)
      {
        case IntegracaoHCMConfig.EnumTipoDataPagamento.VENCIMENTO_TITULO:
          return PossuiRateio & consideraRateio ? GetRateio().VncTit_pfhr : Pendencia.VncTit_pfh;
        case IntegracaoHCMConfig.EnumTipoDataPagamento.PERIODO_AQUISITIVO_FERIAS:
          return PossuiRateio & consideraRateio ? GetRateio().IniPer_pfhr : Pendencia.IniPer_pfh;
        case IntegracaoHCMConfig.EnumTipoDataPagamento.INICIO_FERIAS:
          return PossuiRateio & consideraRateio ? GetRateio().IniFer_pfhr : Pendencia.IniFer_pfh;
        case IntegracaoHCMConfig.EnumTipoDataPagamento.DATA_ENTRADA:
          return PossuiRateio & consideraRateio ? GetRateio().DatEnt_pfhr : Pendencia.DatEnt_pfh;
        case IntegracaoHCMConfig.EnumTipoDataPagamento.DATA_EMISSAO:
          return PossuiRateio & consideraRateio ? GetRateio().DatEmi_pfhr : Pendencia.DatEmi_pfh;
        case IntegracaoHCMConfig.EnumTipoDataPagamento.DATA_DEMISSAO:
          return PossuiRateio & consideraRateio ? GetRateio().DatDem_pfhr : Pendencia.DatDem_pfh;
        default:
          // ObtenhaDataDocFiscal calls .Value on this result, so an unmapped type or a null date
          // field makes it throw InvalidOperationException.
          return default;
      }
    }

  }
}
