/*
 * Passes each layout operation, unchanged, to a ConfigLayoutGridView that every instance creates
 * for itself. Each operation is keyed by a combined name string. Layouts go in and come out as
 * MemoryStream, and the path lookup returns the full file path for that name.
 */
using System.IO;
using Talledex.UAU.Comp.UI.GridLayout;

namespace Talledex.UAU.AppService.Core.OpcoesTela
{
  public class GridViewLayoutServices
  {
    private readonly ConfigLayoutGridView Gerenciador;

    public GridViewLayoutServices()
    {
      Gerenciador = new ConfigLayoutGridView();
    }

    public string RetornaPathArquivoLayout(string nomeCombinado)
    {
      return Gerenciador.RetornaPathCompletoArquivo(nomeCombinado);
    }

    public void SalvarLayout(MemoryStream stream, string nomeCombinado)
    {
      Gerenciador.SalvarLayout(stream, nomeCombinado);
    }

    public MemoryStream BuscarLayout(string nomeCombinado)
    {
      return Gerenciador.BuscarLayout(nomeCombinado);
    }

    public void ExcluirLayout(string nomeCombinado)
    {
      Gerenciador.ExcluirLayout(nomeCombinado);
    }

    public bool RealizarCarregamentoAutomatico()
    {
      return Gerenciador.CarregarAutomaticamente();
    }
  }
}
