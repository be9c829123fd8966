using System;

namespace Talledex.UAU.DocumentosDigitais.Proxy
{
    /// <summary>
    /// 
    /// </summary>
    public interface IDocumentoAnexo
    {
        /// <summary>
        /// 
        /// </summary>
        /// <param name="chave"></param>
        /// <param name="mensagem"></param>
        /// <param name="data"></param>
        /// <param name="usuario"></param>
        /// <param name="empresa"></param>
        void InserirComentario(string chave, string mensagem, DateTime data, string usuario, short empresa);
    }
}
