/*
 * Base helpers for the XML classes: resolving an encoding from a name, and turning a string into a
 * MemoryStream of its bytes in that encoding.
 */
using System.IO;
using System.Text;

namespace Talledex.UAU.BoletoRegistroOnLine.Utilitarios.XML
{
    public abstract class XMLUtilitarios
    {
        public enum PadroesAssinaturasNFse
        {
            SHA1,
            SHA1Certificado
        }

        /// <summary>
        /// Names are matched case-insensitively, e.g. "utf8" gives UTF8. Any other name, such as
        /// "ISO-8859-1" or "UTF-8", goes to Encoding.GetEncoding, which throws for unknown names.
        /// </summary>
        protected Encoding getEncoding(string value)
        {
            switch (value.ToUpper())
            {
                case "UTF7":
                    return Encoding.UTF7;
                case "UTF8":
                    return Encoding.UTF8;
                case "UTF32":
                    return Encoding.UTF32;
                case "ASCII":
                    return Encoding.ASCII;
                case "UNICODE":
                    return Encoding.Unicode;
                default:
                    return Encoding.GetEncoding(value);
            }
        }

        /// <summary>
        /// Defaults to Latin-1 when no encoding is given.
        /// </summary>
        protected MemoryStream ConverterStringParaMemoryStream(string ConteudoString, string EncodeArquivo = "ISO-8859-1")
        {
            byte[] m_Buffer;
            // Colocado o mesmo encoding do XML para poder Deserializar os arquivos
            Encoding m_enc = getEncoding(EncodeArquivo);

            m_Buffer = m_enc.GetBytes(ConteudoString);

            MemoryStream m_msOut = null;

            // An empty string produces zero bytes, so the result is null rather than an empty
            // stream.
            if ((((m_Buffer != null)
                        && (m_Buffer.Length > 0))))
            {
                m_msOut = new MemoryStream(m_Buffer);
            }

            return m_msOut;
        }
    }
}
