namespace Talledex.UAU.Cobranca.Services.Tools
{
    /// <summary>
    /// RestSharp serializer backed by Newtonsoft.Json, the one of the slip registration library.
    /// </summary>
    public class NewtonsoftJsonSerializer : Talledex.UAU.BoletoRegistroOnLine.Bibliotecas.NewtonsoftJsonSerializer
    {
        public NewtonsoftJsonSerializer(Newtonsoft.Json.JsonSerializer serializer) : base(serializer)
        {
        }
    }
}
