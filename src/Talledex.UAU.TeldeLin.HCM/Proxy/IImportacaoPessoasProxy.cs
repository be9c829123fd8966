/*
 * Declares one import operation that takes a user, a list of (Nome, TipInd, Valor) tuples, a
 * callback over a string, that list and a dictionary, and a result dictionary, and returns a
 * string.
 */
using System;
using System.Collections.Generic;
using System.Web;

namespace Talledex.UAU.TeldeLin.HCM.Proxy
{
  /// <summary>
  /// Interface proxy para página ImportacaoPessoas.aspx
  /// </summary>
  public interface IImportacaoPessoasProxy 
  {
      string ImportePessoaDoHcm(string user, Func<string, List<(string Nome, string TipInd, string Valor)>, Dictionary<string, string>, string> predicate, List<(string Nome, string TipInd, string Valor)> mapItens, IDictionary<string, string> itensResultado);
  }
}
