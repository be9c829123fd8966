/*
 * Pairs the result lines returned for a request with its JSON.
 */
using System.Collections.Generic;




namespace Talledex.UAU.RegistroRecebiveis.Modelos
{
    public class ResponseCerc<T>
    {
       public List<RetornoCerc<T>> response { get; set; }
       public string JsonRequisicao { get; set; }
    }
}
