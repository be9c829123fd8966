using System.Collections.Generic;

namespace Talledex.UAU.Api.Client.Core.Servicos.RestSharp
{
    /// <summary>A file sent with a route: read from a path on disk, or given as bytes.</summary>
    public class ApiArquivo
    {
        public string Nome { get; set; }
        public string Caminho { get; set; }
        public byte[] Conteudo { get; set; }
        public string NomeArquivo { get; set; }
        public string ContentType { get; set; }
    }

    /// <summary>The files of a route (ApiMethodRoute.ArquivosParameter).</summary>
    public class ApiArquivos : List<ApiArquivo>
    {
        /// <summary>Adds the file at <paramref name="caminho"/> as the part <paramref name="nome"/>.</summary>
        public void Add(string nome, string caminho, string contentType = null)
        {
            Add(new ApiArquivo { Nome = nome, Caminho = caminho, NomeArquivo = System.IO.Path.GetFileName(caminho), ContentType = contentType });
        }

        /// <summary>Adds <paramref name="conteudo"/> as the file <paramref name="nomeArquivo"/> of the part <paramref name="nome"/>.</summary>
        public void AddBinary(string nome, byte[] conteudo, string nomeArquivo, string contentType = null)
        {
            Add(new ApiArquivo { Nome = nome, Conteudo = conteudo, NomeArquivo = nomeArquivo, ContentType = contentType });
        }
    }
}
