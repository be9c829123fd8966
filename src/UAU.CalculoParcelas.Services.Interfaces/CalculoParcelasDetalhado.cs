/*
 * Records the steps of a detailed installment correction as rows of an in-memory DataTable with
 * ten text columns, COL00 to COL09. Each Add method appends one row with the correction type in
 * COL00 and the calculation kind in COL01, both stored as integers, and lays out the other columns
 * by kind. Readers fetch cells by row and column number, either across all rows or within one
 * kind, which they find by parsing COL01.
 */
using System;
using System.Data;
using System.Linq;
using Microsoft.VisualBasic;

public class CalculoParcelasDetalhado : System.IDisposable
{
    // Detect redundant Dispose Calls

    private bool disposedValue;

    /// <summary>
    /// Saved in COL00 as its integer value, CorrecaoAnual 0 through CorrecaoPorAtrasoProRata 3, so
    /// changing member order changes what rows already written mean.
    /// </summary>
    public enum TipoCorrecaoValores
    {
        CorrecaoAnual,
        Residuo,
        CorrecaoMensal,
        CorrecaoPorAtrasoProRata
    }

    /// <summary>
    /// Saved in COL01 as its integer value, ValorIndice 0 through ValIdxAcumNaoDiario 3, and the
    /// per-kind readers compare against these numbers, so member order must stay fixed.
    /// </summary>
    public enum TipoCalculoDetalhado
    {
        ValorIndice,
        ProRataIdxValor,
        ValIdxAcumDiario,
        ValIdxAcumNaoDiario
    }

    private DataTable ItensValue;

    public CalculoParcelasDetalhado()
    {
        try
        {
            ItensValue = new DataTable();
            // Runs for i from 0 through 9, giving ten columns whose two-digit names match the
            // names the other methods build. Columns added by name alone have type string, so
            // every value assigned later is kept as text.
            for (int i = 0, loopTo = 9; i <= loopTo; i++)
                ItensValue.Columns.Add(string.Format("COL{0}", i.ToString("00")));
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    public string Item(int Linha, int Coluna)
    {
        try
        {
            // Linha counts all rows in insertion order, and a Coluna outside 0 to 9 names no
            // column, so the indexer throws.
            return ItensValue.Rows[Linha][string.Format("COL{0}", Coluna.ToString("00"))].ToString();
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    public string ItemPorTipo(TipoCalculoDetalhado TipoCalculo, int Linha, int Coluna)
    {
        try
        {
            // Linha counts only within the kind: with kinds 0, 1, 0 stored,
            // ItemPorTipo(ValorIndice, 1, c) reads the third table row. Each call scans the whole
            // table again, and a COL01 that is not an integer makes Convert.ToInt32 throw.
            var DataFiltrada = ItensValue.AsEnumerable().Where(i => Convert.ToInt32(i.Field<string>("COL01")) == (int)TipoCalculo).ToList();
            return DataFiltrada[Linha][string.Format("COL{0}", Coluna.ToString("00"))].ToString();
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    public int ItensCount()
    {
        return ItensValue.Rows.Count;
    }

    public int ItensCountPorTipo(TipoCalculoDetalhado TipoCalculo)
    {
        try
        {
            // Uses the same filter as ItemPorTipo, so this count bounds the Linha that method
            // accepts for the same kind.
            var DataFiltrada = ItensValue.AsEnumerable().Where(i => Convert.ToInt32(i.Field<string>("COL01")) == (int)TipoCalculo);
            return DataFiltrada.Count();
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    /// <summary>
    /// Layout: COL02 index, COL03 and COL04 start and end dates, COL05 value, COL06 daily value,
    /// COL07 days, COL08 coefficient, COL09 base value. AddValIdxAcumDiario writes the same layout
    /// and differs only in COL01.
    /// </summary>
    public void AddProRataIdxValor(TipoCorrecaoValores TipoCorrecao, string Indice, DateTime DataInicial, DateTime DataFinal, double Valor, double ValorDia, int QuantidadeDias, double Coeficiente, double ValorBase)
    {
        try
        {
            DataRow LinhaTabela = ItensValue.NewRow();
            LinhaTabela["COL00"] = Convert.ToInt32(TipoCorrecao);
            LinhaTabela["COL01"] = Convert.ToInt32(TipoCalculoDetalhado.ProRataIdxValor);
            LinhaTabela["COL02"] = Indice;
            // In a custom format the slash becomes the current culture's date separator, so the
            // stored text depends on the culture.
            LinhaTabela["COL03"] = DataInicial.ToString("dd/MM/yyyy");
            LinhaTabela["COL04"] = DataFinal.ToString("dd/MM/yyyy");
            LinhaTabela["COL05"] = Valor;
            LinhaTabela["COL06"] = ValorDia;
            // IIf evaluates both branches, and a count of 0 or below is stored as the dash text,
            // so 0 gives "-------" while 12 gives "12".
            LinhaTabela["COL07"] = Interaction.IIf(QuantidadeDias <= 0, "-------", QuantidadeDias);
            LinhaTabela["COL08"] = Coeficiente;
            LinhaTabela["COL09"] = ValorBase;
            ItensValue.Rows.Add(LinhaTabela);
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    /// <summary>
    /// Layout: COL03 single date, COL04 value, COL05 coefficient, COL06 factor, COL07 and COL08
    /// empty. Only COL00 to COL03 and COL09 hold the same sort of data in every kind.
    /// </summary>
    public void AddValorIndice(TipoCorrecaoValores TipoCorrecao, string Indice, DateTime Data, double Valor, double Coeficiente, double Fator, double ValorBase)
    {
        try
        {
            DataRow LinhaTabela = ItensValue.NewRow();
            LinhaTabela["COL00"] = Convert.ToInt32(TipoCorrecao);
            LinhaTabela["COL01"] = Convert.ToInt32(TipoCalculoDetalhado.ValorIndice);
            LinhaTabela["COL02"] = Indice;
            LinhaTabela["COL03"] = Data.ToString("dd/MM/yyyy");
            LinhaTabela["COL04"] = Valor;
            LinhaTabela["COL05"] = Coeficiente;
            LinhaTabela["COL06"] = Fator;
            LinhaTabela["COL07"] = string.Empty;
            LinhaTabela["COL08"] = string.Empty;
            LinhaTabela["COL09"] = ValorBase;
            ItensValue.Rows.Add(LinhaTabela);
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    public void AddValIdxAcumDiario(TipoCorrecaoValores TipoCorrecao, string Indice, DateTime DataInicial, DateTime DataFinal, double Valor, double ValorDia, int QuantidadeDias, double Coeficiente, double ValorBase)
    {
        try
        {
            DataRow LinhaTabela = ItensValue.NewRow();
            LinhaTabela["COL00"] = Convert.ToInt32(TipoCorrecao);
            LinhaTabela["COL01"] = Convert.ToInt32(TipoCalculoDetalhado.ValIdxAcumDiario);
            LinhaTabela["COL02"] = Indice;
            LinhaTabela["COL03"] = DataInicial.ToString("dd/MM/yyyy");
            LinhaTabela["COL04"] = DataFinal.ToString("dd/MM/yyyy");
            LinhaTabela["COL05"] = Valor;
            LinhaTabela["COL06"] = ValorDia;
            LinhaTabela["COL07"] = Interaction.IIf(QuantidadeDias <= 0, "-------", QuantidadeDias);
            LinhaTabela["COL08"] = Coeficiente;
            LinhaTabela["COL09"] = ValorBase;
            ItensValue.Rows.Add(LinhaTabela);
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    /// <summary>
    /// Like AddValorIndice but with no factor, so COL06 to COL08 are all empty.
    /// </summary>
    public void AddValIdxAcumNaoDiario(TipoCorrecaoValores TipoCorrecao, string Indice, DateTime Data, double Valor, double Coeficiente, double ValorBase)
    {
        try
        {
            DataRow LinhaTabela = ItensValue.NewRow();
            LinhaTabela["COL00"] = Convert.ToInt32(TipoCorrecao);
            LinhaTabela["COL01"] = Convert.ToInt32(TipoCalculoDetalhado.ValIdxAcumNaoDiario);
            LinhaTabela["COL02"] = Indice;
            LinhaTabela["COL03"] = Data.ToString("dd/MM/yyyy");
            LinhaTabela["COL04"] = Valor;
            LinhaTabela["COL05"] = Coeficiente;
            LinhaTabela["COL06"] = string.Empty;
            LinhaTabela["COL07"] = string.Empty;
            LinhaTabela["COL08"] = string.Empty;
            LinhaTabela["COL09"] = ValorBase;
            ItensValue.Rows.Add(LinhaTabela);
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    public void SetValorItem(int Posicao, int Coluna, object Valor)
    {
        try
        {
            // The row is read first, so a Posicao out of range throws before anything is removed.
            DataRow LinhaTabela = ItensValue.Rows[Posicao];
            DataRow NovaLinha = ItensValue.NewRow();
            // Copies the row with only Coluna replaced, and a Coluna outside 0 to 9 rebuilds the
            // row unchanged.
            for (int i = 0, loopTo = ItensValue.Columns.Count - 1; i <= loopTo; i++)
            {
                if (i == Coluna)
                    NovaLinha[string.Format("COL{0}", i.ToString("00"))] = Valor;
                else
                    NovaLinha[string.Format("COL{0}", i.ToString("00"))] = LinhaTabela[string.Format("COL{0}", i.ToString("00"))];
            }

            // Removing and then inserting at the same index keeps every row's position; for the
            // last row, InsertAt at the new count appends it back. A DataRow taken earlier for
            // this position no longer belongs to the table.
            ItensValue.Rows.RemoveAt(Posicao);
            ItensValue.Rows.InsertAt(NovaLinha, Posicao);
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    /// <summary>
    /// Appends all rows of another instance; the lock serialises access to this table, and rows
    /// are appended in the source order.
    /// </summary>
    public void AddItem(CalculoParcelasDetalhado Item)
    {
        try
        {
            // Copies by the COLnn names, which both tables share because the constructor creates
            // them, so values arrive as the source's stored text.
            foreach (var i in Item.ItensValue.AsEnumerable())
                {
                    // The lock is held one row at a time, so rows from concurrent calls on the
                    // same target can interleave with these.
                    lock (ItensValue)
                    {
                        DataRow NovaLinha = ItensValue.NewRow();
                        for (int j = 0, loopTo = ItensValue.Columns.Count - 1; j <= loopTo; j++)
                            NovaLinha[string.Format("COL{0}", j.ToString("00"))] = i[string.Format("COL{0}", j.ToString("00"))];
                        ItensValue.Rows.Add(NovaLinha);
                    }
                }
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    protected virtual void Dispose(bool disposing)
    {
        if (!disposedValue)
        {
        }

        disposedValue = true;
    }

    public void Dispose()
    {
        // Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(true);
        GC.SuppressFinalize(this);
    }
}
