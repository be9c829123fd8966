/*
 * Validates an XML string against one or more XSD schemas given as text and collects messages in
 * Erros. The reader walks the whole document; the validation callback clears _ValXML and records
 * each problem. Exceptions, such as malformed XML or a bad schema, are also recorded and make the
 * result false. Erros and the flag are reset at the start of each call, so Erros reflects only the
 * latest validation.
 */
using System.Xml;
using System.Xml.Schema;
using System.IO;
using System.Collections.Generic;
using System;
using System.Text;

namespace Talledex.UAU.BoletoRegistroOnLine.Utilitarios.XML
{
    public class XMLValidador
    {
        private List<string> _ErrosValidacao;
        private bool _ValXML;

        public List<string> Erros { get { return _ErrosValidacao; } }

        /// <summary>
        /// strNameSpace is paired with strArquivoXSD by index, so schema i is registered under
        /// namespace i. It needs at least as many entries as strArquivoXSD.
        /// </summary>
        public bool ValidarXML(string strArquivoXML, string[] strArquivoXSD, string[] strNameSpace)
        {
            XmlReaderSettings m_oReaderSettings = new XmlReaderSettings();
            m_oReaderSettings.ValidationEventHandler += new System.Xml.Schema.ValidationEventHandler(ValidarXmlEvento);
            MemoryStream ms = null;
            MemoryStream mscer = null;
            try
            {
                _ValXML = true;
                _ErrosValidacao = new List<string>();

                mscer = new MemoryStream(Encoding.UTF8.GetBytes(strArquivoXML));
                m_oReaderSettings.ValidationType = ValidationType.Schema;

                for (int i = 0; i <= strArquivoXSD.Length - 1; i++)
                {
                    ms = new MemoryStream(Encoding.UTF8.GetBytes(strArquivoXSD[i]));
                    m_oReaderSettings.Schemas.Add(strNameSpace[i], XmlReader.Create(ms));
                }

                using (XmlReader vReader = XmlReader.Create(new StringReader(strArquivoXML), m_oReaderSettings))
                {
                    // Reading to the end is what drives validation. With a handler attached,
                    // schema errors go to ValidarXmlEvento instead of being thrown.
                    while (vReader.Read()) { }
                }
            }
            catch (Exception ex)
            {
                if ((_ErrosValidacao == null))
                {
                    _ErrosValidacao = new List<string>();
                }

                _ErrosValidacao.Add(ex.Message);
                return false;
            }

            return _ValXML;
        }

        /// <summary>
        /// Every event, warning or error, marks the document invalid. A warning also adds a fixed
        /// message before its line and position entry.
        /// </summary>
        private void ValidarXmlEvento(object sender, ValidationEventArgs e)
        {
            _ValXML = false;

            if ((_ErrosValidacao == null))
            {
                _ErrosValidacao = new List<string>();
            }

            if ((e.Severity == System.Xml.Schema.XmlSeverityType.Warning))
            {
                _ErrosValidacao.Add("Nenhum arquivo de Schema foi encontrado para efetuar a validação...");
            }

            _ErrosValidacao.Add(string.Format("Linha {0}, Posição {1}, Mensagem {2}", e.Exception.LineNumber, e.Exception.LinePosition, e.Exception.Message));
        }
    }
}
