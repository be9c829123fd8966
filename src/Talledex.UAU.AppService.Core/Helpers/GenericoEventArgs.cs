namespace Talledex.UAU.AppService.Core.Helpers
{
  using System;

  /// <summary>
  /// Handler signature for events that carry a typed value together with a success flag.
  /// </summary>
  public delegate void GenericoEventHandler<T>(object sender, GenericoEventArgs<T> e);

  /// <summary>
  /// Evento generico com getvalue
  /// </summary>
  /// <typeparam name="T">Tipo do Retorno</typeparam>
  public class GenericoEventArgs<T> : EventArgs
  {
    /// <summary>
    /// Sucesso defaults to true, so only failures need to pass the flag.
    /// </summary>
    public GenericoEventArgs(T pValue, Boolean pSucesso = true)
    {
      Value = pValue;
      Sucesso = pSucesso;
    }

    /// <summary>
    /// Retorna se processo foi sucesso
    /// </summary>
    public Boolean Sucesso { get; set; }

    /// <summary>
    /// Retorna valor generico
    /// </summary>
    public T Value { get; set; }
  }
}
