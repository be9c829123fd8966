/*
 * Holds the data for one payment process and merges other instances into it through Acumular.
 * Acumular appends pendencies, CIFs and titles and, when CIFs exist, rebuilds the accounting
 * history from them. It adds each source parcel value into the first parcel and merges items by
 * code, summing quantity or price according to G1G2. The HistoricoLancContabil setter pulls a
 * calculation code out of every text assigned and keeps it in a private list, which Acumular also
 * copies from the source.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.TeldeLin.HCM.Classes
{
  /// <summary>
  /// Dados agrupados usados para gerar os processos de pagamento automaticamente.
  /// </summary>
  public class ProcessoAgrupadoCif
  {
    /// <summary>
    /// Calculation codes taken from each history text assigned; they are only read back when
    /// Acumular joins them into the rebuilt history.
    /// </summary>
    private List<string> calculos;
    private string historicoLancContabil;

    public ProcessoAgrupadoCif()
    {
      calculos = new List<string>();
    }

    // Lista de todas as pendencias durante agrupamento
    public List<PendenciaRat> Pendencias { get; set; }
    // Cifs de todas as pendencias durante agrupamento
    public HashSet<int> CifsPossiveis { get; set; }
    // Lista para armazenar todos os numeros dos titulos somados no agrupamento
    public List<string> Titulos { get; set; }
    public bool AgrupaCifs { get; set; } //Indica se é agrupamento por CIF
    public bool GrupoFechado { get; set; } //Indica que o grupo foi fechado
    public bool IsAgrupado { get; set; } //Indica que a pendencia foi ou será agrupada
    public bool GeraNotaFiscal { get; set; }
    public string EspecieDocFiscal { get; set; }
    public DateTime DataDocFiscal { get; set; }
    public short Empresa { get; set; }
    public string Obra { get; set; }
    public int CodigoFornecedor { get; set; }
    public int TipoProcesso { get; set; }
    public string HistoricoLancContabil
    {
      get
      {
        return historicoLancContabil;
      }
      set
      {
        try
        {
          // Takes the last space-separated word and keeps the text before its first '/', e.g.
          // "Pagamento 123/2" gives "123". With no '/', IndexOf returns -1, Substring throws, and
          // the empty catch leaves the list unchanged; a null value also ends in the catch.
          var calcstr = value.Split(' ').LastOrDefault();
          var calc = calcstr.Substring(0, calcstr.IndexOf('/'));
          calculos.Add(calc);
        }
        catch { }

        // Stored even when no code could be extracted.
        historicoLancContabil = value;
      }
    }
    public List<ItemProcSimplificado> Itens { get; set; }
    public IEnumerable<ParcProcSimplificado> Parcelas { get; set; }
    public bool Encargo { get; set; }
    public bool ProcServico { get; set; }
    public string CodComp { get; set; }
    public int? TipoImposto { get; set; }
    public int? NumCimp { get; set; }
    public byte TipoPag { get; set; }
    public string FormaPag { get; set; }
    public string TipoEmissao { get; set; }
    public int? IdGrupo { get; set; }
    public bool ReplanejarAutomatico { get; set; }

    /// <summary>
    /// When procgrp has Itens, this instance's Itens must be non-null, and matched items on both
    /// sides need non-null VinculosPL, or the lookups below throw.
    /// </summary>
    public void Acumular(ProcessoAgrupadoCif procgrp)
    {
      if (procgrp.Pendencias != null && procgrp.Pendencias.Any())
      {
        if (Pendencias is null)
        {
          Pendencias = new List<PendenciaRat>();
        }

        Pendencias.AddRange(procgrp.Pendencias);
      }

      if (procgrp.CifsPossiveis != null && procgrp.CifsPossiveis.Any())
      {
        if (CifsPossiveis is null)
        {
          CifsPossiveis = new HashSet<int>();
        }
        if (procgrp.CifsPossiveis != null)
        {
          foreach (int val in procgrp.CifsPossiveis)
          {
            // The HashSet drops CIFs already present.
            CifsPossiveis.Add(val);
          }
        }
      }

      if (procgrp.Titulos != null && procgrp.Titulos.Any())
      {
        if (Titulos is null)
        {
          Titulos = new List<string>();
        }
        Titulos.AddRange(procgrp.Titulos);
      }

      // The history is replaced, not appended. Source codes are appended with duplicates kept, and
      // Distinct removes them only in the text.
      if (CifsPossiveis != null && CifsPossiveis.Any())
      {
        calculos.AddRange(procgrp.calculos);
        // Goes through the setter, but the last word of this text is a bare code or empty with no
        // '/', so no new code is extracted.
        HistoricoLancContabil = "Integração nativa com o HCM de pendencias agrupadas:\r\n" +
          $"CIFs - {string.Join(", ", CifsPossiveis)}\r\n" +
          $"Calculos - {string.Join(", ", calculos.Distinct())}";
      }

      // A null Parcelas here takes the source sequence as is; otherwise every source value is
      // added into the first parcel, e.g. [100] plus [40, 60] gives [200], and the source due
      // dates are dropped.
      if (this.Parcelas is null)
        this.Parcelas = procgrp.Parcelas;
      else if (procgrp.Parcelas != null)
      {
        foreach (var val in procgrp.Parcelas)
        {
          Parcelas.First().Valor += val.Valor;
        }
      }

      if (procgrp.Itens != null)
      {
        foreach (var item in procgrp.Itens)
        {
          // Items are matched on CodItem alone, taking the first match.
          ItemProcSimplificado itemExistente = Itens.FirstOrDefault(x => x.CodItem == item.CodItem);

          if (itemExistente != null)
          {
            foreach (var itemPl in item.VinculosPL)
            {
              // A link matches only when all seven fields are equal; MesPlanejamento is already
              // cut to day 1, so links from the same month compare equal.
              var existente = itemExistente.VinculosPL.FirstOrDefault(v => v.Insumo == itemPl.Insumo
               && v.CodigoProduto == itemPl.CodigoProduto && v.Contrato == itemPl.Contrato && v.Item == itemPl.Item && v.Servico == itemPl.Servico
               && v.MesPlanejamento == itemPl.MesPlanejamento && v.G1G2 == itemPl.G1G2);

              if (existente != null)
              {
                // G1G2 is part of the match, so both links share it: G1 sums Quantidade, and any
                // other value sums Preco.
                if (existente.G1G2 == EnumTipoControle.G1_QUANTIDADE)
                  existente.Quantidade += itemPl.Quantidade;
                else
                  existente.Preco += itemPl.Preco;
              }
              else
                itemExistente.VinculosPL.Add(itemPl);
            }

            // Uses the existing item's G1G2, not the incoming one's; ValDiferenca is added in both
            // cases.
            if (itemExistente.G1G2 == EnumTipoControle.G1_QUANTIDADE)
              itemExistente.Quantidade += item.Quantidade;
            else
              itemExistente.Preco += item.Preco;
            itemExistente.ValDiferenca += item.ValDiferenca;
          }
          else
            this.Itens.Add(item);
        }
      }
    }
  }
}
