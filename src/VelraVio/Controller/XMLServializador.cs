using System.IO;
using System.Xml.Serialization;

namespace VelraVio.Controller
{
    /// <summary>
    /// Classe utilitária para serialização de XML com seus métodos estáticos
    /// </summary>
    public class XMLServializador
    {
        /// <summary>
        /// Método estático responsável por serializar a classe passada no argumento para gerar um XML (formato string)
        /// </summary>
        /// <typeparam name="T">Tipo da classe</typeparam>
        /// <param name="classeSerializavel">Instância da clases a ser serializada</param>
        /// <returns>Retorna uma string com o xml</returns>
        public static string Serializar<T>(T classeSerializavel)
        {
            XmlSerializer xmlSerializer = new XmlSerializer(typeof(T));
            try
            {
                MemoryStream memoryStream = new MemoryStream();
                xmlSerializer.Serialize(memoryStream, classeSerializavel);
                // Serialize leaves the stream position at the end, so it must be rewound or
                // ReadToEnd returns an empty string.
                memoryStream.Seek(0, SeekOrigin.Begin);
                // The reader detects the encoding from the byte order mark the serializer writes,
                // which defaults to UTF-8. The streams are not disposed here.
                return new StreamReader(memoryStream).ReadToEnd();
            }
            finally
            {
                xmlSerializer = null;
            }
        }

        /// <summary>
        /// Método utilizado para deserializar um XML (string) em um objeto da classe.
        /// </summary>
        /// <typeparam name="T">Tipo da classe</typeparam>
        /// <param name="dados">String com o xml</param>
        /// <returns>Retorna uma instância da classe</returns>
        public static T Deserializar<T>(string dados)
        { 
            XmlSerializer xmlSerializer = new XmlSerializer(typeof(T));
            try
            {
                // Deserialization always passes "UTF8", so the ISO-8859-1 default of the helper is
                // never used on this path. Malformed XML or a mismatched root element throws
                // InvalidOperationException.
                return (T)xmlSerializer.Deserialize(ConverterStringParaMemoryStream(dados, "UTF8"));
            }
            finally
            {
                xmlSerializer = null;
            }
        }


        #region Metodos Privados

        /// <summary>
        /// Método utilizado para converter uma string em um Memory Stream
        /// </summary>
        /// <param name="dados">String com os dados</param>
        /// <param name="encode">Codificação UTF7/UTF8/UTF32/ASCII/UNICODE/ISO-8859-1</param>
        /// <returns>Retorna o stream com os dados convertidos</returns>
        private static MemoryStream ConverterStringParaMemoryStream(string dados, string encode = "ISO-8859-1")
        {
            byte[] arrayBytes = null;
            MemoryStream memStream = null;
            switch (encode)
            {
                case "UTF7":
                    arrayBytes = System.Text.Encoding.UTF7.GetBytes(dados);
                    break;
                case "UTF8":
                    // A null string throws ArgumentNullException here, before any stream is built.
                    arrayBytes = System.Text.Encoding.UTF8.GetBytes(dados);
                    break;
                case "UTF32":
                    arrayBytes = System.Text.Encoding.UTF32.GetBytes(dados);
                    break;
                case "ASCII":
                    arrayBytes = System.Text.Encoding.ASCII.GetBytes(dados);
                    break;
                case "UNICODE":
                    arrayBytes = System.Text.Encoding.Unicode.GetBytes(dados);
                    break;
                default:
                    // Any name not matched above is resolved through Encoding.GetEncoding, which
                    // throws ArgumentException for an unknown name.
                    arrayBytes = System.Text.Encoding.GetEncoding(encode).GetBytes(dados);
                    break;
            }

            // GetBytes never returns null, so a stream is always returned, even for an empty
            // string.
            if (arrayBytes != null)
            {
                memStream = new MemoryStream(arrayBytes);
            }

            return memStream;
        }

        #endregion
    }
}
