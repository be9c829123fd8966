/*
 * Turns the server's JSON reply into a ResponseCerc with one RetornoCerc, reading the first entry
 * found under the key named by the dto's string form, or by its first element's when the dto is a
 * list.
 */
using Talledex.UAU.Api.Client.Core;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Helpers.Extensoes;
using Talledex.UAU.RegistroRecebiveis.Interfaces;
using Talledex.UAU.RegistroRecebiveis.Modelos;

using Newtonsoft.Json;

using System.Collections.Generic;

namespace Talledex.UAU.RegistroRecebiveis
{
  internal partial class RegistroRecebiveis : ApiBase, IRegistroRecebiveis
  {
    /// <summary>
    /// Trata o retorno da requisição
    /// </summary>
    /// <param name="resposta">resposta do servidor</param>
    /// <param name="dto">objeto para preencher o conteudo</param>
    private ResponseCerc<T> TratarRetorno<T>(string resposta, T dto)
    {
      var retorno = new RetornoCerc<T>();
      dynamic respRetorno = JsonConvert.DeserializeObject(resposta);

      retorno.conteudo = dto;
      if (TypesHelpers.IsTypeIlist(typeof(T)))
      {
        // An empty list gives no key to look up, so it keeps line -1 and a null return.
        retorno.linha = -1;
        retorno.retorno = null;
        if (((dynamic)dto).Count > 0)
        {
          // Only the first element's entry is read, and int.Parse throws if its linha is not an
          // integer.
          retorno.linha = int.Parse(respRetorno[((dynamic)dto)[0].ToString()][0].linha.ToString());
          retorno.retorno = JsonDeserializar<Retorno>(respRetorno[((dynamic)dto)[0].ToString()][0].retorno.ToString());
        }
      }
      else
      {
        retorno.linha = int.Parse(respRetorno[dto.ToString()][0].linha.ToString());
        retorno.retorno = JsonDeserializar<Retorno>(respRetorno[dto.ToString()][0].retorno.ToString());
      }

      // The raw reply text is stored alongside the parsed result.
      return new ResponseCerc<T>
      {
        response = new List<RetornoCerc<T>> { retorno },
        JsonRequisicao = resposta
      };
    }
  }
}
