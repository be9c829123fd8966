namespace Talledex.UAU.AppService.Core.OpcoesTela
{
  using System;
  using Talledex.UAU.AppService.Core.AppInicialize;
  using Talledex.UAU.Comp;

  /// <summary>
  /// Persists and restores serialized screen layouts through GerOpcoesTela.
  /// </summary>
  public class OpcoesTelaMessengerService : ServicesBase
  {
    /// <summary>
    /// Objeto utilizado para salvar a serialização do layout atual da tela.
    /// </summary>
    private readonly GerOpcoesTela _gerOpcoesTela = new GerOpcoesTela();

    /// <summary>
    /// Método para gravar o Layout da tela de acordo com o modelo passado por parâmetro.
    /// </summary>
    /// <typeparam name="T">Tipo do objeto de layout da tela.</typeparam>
    /// <param name="modelo">Objeto que armazena o layout atual.</param>
    /// <param name="tela">Tela a ser gravada: "LANCAMENTO" ou "RELATORIO".</param>
    /// <param name="usuario">Usuário que subiu no UAU 6 o novo layout da aplicação.</param>
    public void GravarLayoutTela<T>(T modelo, String tela, String usuario)
    {
      try
      {
        _gerOpcoesTela.GravarLayoutTela<T>(modelo, tela, usuario);
      }
      catch (Exception)
      {
        throw;
      }
    }

    /// <summary>
    /// Stores the layout under an empty user. Only the loading overload without a user reads back
    /// that same empty key.
    /// </summary>
    public void GravarLayoutTela<T>(T modelo, String tela)
    {
      try
      {
        _gerOpcoesTela.GravarLayoutTela<T>(modelo, tela, String.Empty);
      }
      catch (Exception)
      {
        throw;
      }
    }

    public T CarregarLayoutTela<T>(String tela, String usuario)
    {
      try
      {
        var modeloLayout = _gerOpcoesTela.ConsultarModeloLayoutTela<T>(tela, usuario);

        // When nothing is stored, a new T is returned instead of null. T needs a public
        // parameterless constructor, or Activator throws MissingMethodException.
        if (modeloLayout == null)
          return (T)Activator.CreateInstance(typeof(T));
        else
          return modeloLayout;
      }
      catch (Exception)
      {
        throw;
      }
    }

    public T CarregarLayoutTela<T>(String tela)
    {
      try
      {
        var modeloLayout = _gerOpcoesTela.ConsultarModeloLayoutTela<T>(tela, String.Empty);

        if (modeloLayout == null)
          return (T)Activator.CreateInstance(typeof(T));
        else
          return modeloLayout;
      }
      catch (Exception)
      {
        throw;
      }
    }
  }
}
