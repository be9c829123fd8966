/*
 * Wraps XmlSerializer to turn objects into XML strings or streams and back, with optional
 * namespace prefixes and per-type root-element overrides. Callers first register prefixes with
 * NameSpaceSerializarAdd and root overrides with NomeNameSpaceClasseAdd. Each Serializar or
 * Deserializar call then rebuilds the overrides through CarregarListaSubstituta and creates a new
 * XmlSerializer from them. Prefixes and overrides live on the instance and persist across calls,
 * so one instance applies the same settings to every object it handles.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Xml;
using System.Xml.Serialization;
using static Talledex.UAU.BoletoRegistroOnLine.Utilitarios.XML.XMLUtilitarios;

namespace Talledex.UAU.BoletoRegistroOnLine.Utilitarios.XML
{
    public class XMLSerialization :  XMLUtilitarios
    {
        /// <summary>
        /// Pairs a registered object with the root element name and namespace to apply to its type.
        /// </summary>
        private class DadosObjeto
        {
            public object ClasseSerializavel;
            public XmlRootAttribute RootName;
        }

        /// <summary>
        /// Makes XmlSerializer write encoding="utf-8" in the declaration, where a plain
        /// StringWriter would report utf-16.
        /// </summary>
        public class Utf8StringWriter : StringWriter
        {
            public override Encoding Encoding => Encoding.UTF8;
        }

        /// <summary>
        /// Objects registered through NomeNameSpaceClasseAdd; null until the first registration.
        /// </summary>
        private List<DadosObjeto> ListaOversValue;
        /// <summary>
        /// Rebuilt on every serialize or deserialize call; null means there are no registrations,
        /// so the plain XmlSerializer constructor is used.
        /// </summary>
        private XmlAttributeOverrides xOver;
        private XmlSerializer xSerializer;
        /// <summary>
        /// Prefix-to-namespace map passed to Serialize; while it is empty, the overloads that take
        /// it are not used.
        /// </summary>
        private XmlSerializerNamespaces xNameSpace;

        public XMLSerialization()
        {
            xNameSpace = new XmlSerializerNamespaces();
        }

        /// <summary>
        /// Builds xOver from the registered entries, mapping each entry's runtime type to an
        /// XmlRoot override.
        /// </summary>
        protected void CarregarListaSubstituta(object ClasseSerializavel)
        {
            XmlAttributes k_xmlAttributes = default(XmlAttributes);
            // Reset first so that, with no registrations, an earlier call's overrides are not
            // reused.
            xOver = null;

            if ((((ListaOversValue != null)
                        &&
                        (
                            ListaOversValue.Count > 0
                        )
                    )))
            {
                xOver = new XmlAttributeOverrides();

                foreach (DadosObjeto i_DadosObjeto in ListaOversValue)
                {
                    k_xmlAttributes = new XmlAttributes();
                    k_xmlAttributes.XmlRoot = i_DadosObjeto.RootName;
                    // The override is keyed by the runtime type, so only the first registered
                    // instance of a type is applied.
                    if (xOver[i_DadosObjeto.ClasseSerializavel.GetType()] == null)
                    {
                        xOver.Add(i_DadosObjeto.ClasseSerializavel.GetType(), k_xmlAttributes);
                    }
                }
            }
        }

        /// <summary>
        /// Registers or updates the root for an object's type. In both branches the element name is
        /// the type's short name, e.g. an instance of class Boleto is written as &lt;Boleto
        /// xmlns="..."&gt; with the given namespace.
        /// </summary>
        public void NomeNameSpaceClasseAdd(object ClasseSerializavel, string NomeNameSpace)
        {
            XmlRootAttribute XmlRootAttrib = default(XmlRootAttribute);
            DadosObjeto k_DadosObjeto = default(DadosObjeto);
            int IndeceObjeto = -1;

            if (ListaOversValue == null)
            {
                ListaOversValue = new List<DadosObjeto>();
            }

            for (int i = 0; i <= ListaOversValue.Count - 1; i++)
            {
                // Equals is reference equality unless the type overrides it, so matching is by
                // instance, not by type. Two instances of one type are both added, and only the
                // first reaches the overrides.
                if (ListaOversValue[i].ClasseSerializavel.Equals(ClasseSerializavel))
                {
                    IndeceObjeto = i;
                    break;
                }
            }

            // An existing entry has its root name and namespace replaced in place.
            if ((IndeceObjeto > -1))
            {
                XmlRootAttrib = new XmlRootAttribute();
                ListaOversValue[IndeceObjeto].RootName.ElementName = ClasseSerializavel.GetType().Name;
                ListaOversValue[IndeceObjeto].RootName.Namespace = NomeNameSpace;
            }
            else
            {
                k_DadosObjeto = new DadosObjeto();
                k_DadosObjeto.ClasseSerializavel = ClasseSerializavel;
                XmlRootAttrib = new XmlRootAttribute();
                XmlRootAttrib.ElementName = ClasseSerializavel.GetType().Name;
                XmlRootAttrib.Namespace = NomeNameSpace;
                k_DadosObjeto.RootName = XmlRootAttrib;
                ListaOversValue.Add(k_DadosObjeto);
            }
        }

        /// <summary>
        /// The parameter order is namespace then prefix, while XmlSerializerNamespaces.Add takes
        /// the prefix first.
        /// </summary>
        public void NameSpaceSerializarAdd(string NomeNameSpace, string PrefixoNameSpace)
        {
            xNameSpace.Add(PrefixoNameSpace, NomeNameSpace);
        }

        /// <summary>
        /// Replaces the whole prefix map, discarding any prefixes added earlier.
        /// </summary>
        public void NameSpaceSerializarAdd(XmlSerializerNamespaces ListaNameSpace)
        {
            xNameSpace = ListaNameSpace;
        }

        /// <summary>
        /// Serializes into a MemoryStream, then rewinds it and reads it back as text. The reader
        /// and the stream are disposed in finally even when serialization throws.
        /// </summary>
        public string Serializar(object ClasseSerializavel)
        {
            string XmlString = "";

            StreamReader m_sreader = null;
            MemoryStream m_msOut = new MemoryStream();

            try
            {
                CarregarListaSubstituta(ClasseSerializavel);

                if (xOver == null)
                {
                    xSerializer = new XmlSerializer(ClasseSerializavel.GetType());
                }
                else
                {
                    xSerializer = new XmlSerializer(ClasseSerializavel.GetType(), xOver);
                }

                // Registered prefixes, e.g. soapenv, are applied only when at least one has been
                // added.
                if (xNameSpace.Count > 0)
                {
                    xSerializer.Serialize(m_msOut, ClasseSerializavel, xNameSpace);
                }
                else
                {
                    xSerializer.Serialize(m_msOut, ClasseSerializavel);
                }

                // The rewind is required: after Serialize the position is at the end, and
                // ReadToEnd would return "".
                m_msOut.Seek(0, SeekOrigin.Begin);
                m_sreader = new StreamReader(m_msOut);
                XmlString = m_sreader.ReadToEnd();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                if ((m_sreader != null))
                {
                    m_sreader.Dispose();
                }

                if ((m_msOut != null))
                {
                    m_msOut.Dispose();
                }
            }

            return XmlString;
        }

        /// <summary>
        /// Returns an open stream that the caller owns and must dispose. Unlike the string
        /// overload, the caller picks the encoding and can drop the XML declaration.
        /// </summary>
        public MemoryStream Serializar(object ClasseSerializavel, System.Text.Encoding EncodeArquivo, bool OmitirEncoder = false)
        {
            XmlWriterSettings Settings = new XmlWriterSettings();
            MemoryStream m_msOut = new MemoryStream();

            try
            {
                CarregarListaSubstituta(ClasseSerializavel);

                if (xOver == null)
                {
                    xSerializer = new XmlSerializer(ClasseSerializavel.GetType());
                }
                else
                {
                    xSerializer = new XmlSerializer(ClasseSerializavel.GetType(), xOver);
                }

                // With OmitirEncoder set to true, the <?xml ...?> declaration is omitted; Indent
                // false writes everything on one line.
                Settings.OmitXmlDeclaration = OmitirEncoder;
                Settings.Indent = false;
                Settings.Encoding = EncodeArquivo;

                // CloseOutput is false by default, so disposing the XmlWriter leaves the
                // StreamWriter and m_msOut open for the caller.
                using (XmlWriter file = XmlWriter.Create((System.IO.TextWriter)new StreamWriter(m_msOut, EncodeArquivo), Settings))
                {
                    if (xNameSpace.Count > 0)
                    {
                        xSerializer.Serialize(file, ClasseSerializavel, xNameSpace);
                    }
                    else
                    {
                        xSerializer.Serialize(file, ClasseSerializavel);
                    }

                    // Flush pushes buffered output through the StreamWriter into m_msOut. The
                    // returned stream's position is at the end, so callers must seek to 0 before
                    // reading.
                    file.Flush();
                }
            }
            catch (Exception)
            {
                throw;
            }

            return m_msOut;
        }

        /// <summary>
        /// Creates a T only to learn its runtime type, so T needs a public parameterless
        /// constructor. Parse failures do not throw; they are stored in ErroRetono, and the return
        /// value is then that freshly created instance.
        /// </summary>
        public T Deserializar<T>(string XmlString, ref Exception ErroRetono)
        {
            try
            {
                T t = Activator.CreateInstance<T>();

                // Trimming removes leading whitespace, which would otherwise make an XML
                // declaration invalid.
                XmlString = XmlString.Trim();

                CarregarListaSubstituta(t);

                if (xOver == null)
                {
                    xSerializer = new XmlSerializer(t.GetType());
                }
                else
                {
                    xSerializer = new XmlSerializer(t.GetType(), xOver);
                }

                try
                {
                    // Encodes the text as UTF-8 bytes. An empty string yields a null stream, so
                    // Deserialize fails and the inner catch records the error in ErroRetono.
                    Stream linqStreamString = ConverterStringParaMemoryStream(XmlString, "UTF8");
                    t = (T)xSerializer.Deserialize(linqStreamString);
                }
                catch (Exception ex)
                {
                    ErroRetono = ex;
                }

                return t;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Serializes through Utf8StringWriter so the declaration reads encoding="utf-8"; the
        /// result is still an in-memory .NET string.
        /// </summary>
        public string SerializarUTF8(object ClasseSerializavel)
        {
            string valor = "";

            try
            {
                CarregarListaSubstituta(ClasseSerializavel);

                if (xOver == null)
                {
                    xSerializer = new XmlSerializer(ClasseSerializavel.GetType());
                }
                else
                {
                    xSerializer = new XmlSerializer(ClasseSerializavel.GetType(), xOver);
                }

                string xmlConteudo = string.Empty;

                if (xNameSpace.Count > 0)
                {
                    using (Utf8StringWriter frgWriter = new Utf8StringWriter())
                    {
                        xSerializer.Serialize(frgWriter, ClasseSerializavel, xNameSpace);
                        xmlConteudo = frgWriter.ToString();
                    }
                }
                else
                {
                    using (Utf8StringWriter frgWriter = new Utf8StringWriter())
                    {
                        xSerializer.Serialize(frgWriter, ClasseSerializavel);
                        xmlConteudo = frgWriter.ToString();
                    }
                }

                valor = xmlConteudo;
            }
            catch (Exception)
            {
                throw;
            }

            return valor;
        }

        /// <summary>
        /// Applies an XSLT given as text, not as a path, to XML given as text. The output is then
        /// reloaded into an XmlDocument with whitespace preserved, and its OuterXml is returned.
        /// </summary>
        public string SerializarXSLT(string xmlOrigem, string arquivoXSLT, string encoder = "UTF8")
        {
            XmlDocument document = new XmlDocument();
            XmlWriterSettings set = new XmlWriterSettings();
            var _where = new MemoryStream();

            try
            {
                set.Indent = true;
                // For TextWriter output this Encoding setting is not used; the bytes in _where
                // come from the StreamWriter's UTF-8.
                set.Encoding = getEncoding(encoder);
                // Keeps _where open after the writer is disposed so its contents can be read
                // below.
                set.CloseOutput = false;
                set.CheckCharacters = true;

                using (XmlWriter w = XmlWriter.Create(new StreamWriter(_where), set))
                {
                    System.Xml.Xsl.XslCompiledTransform trans = new System.Xml.Xsl.XslCompiledTransform();

                    trans.Load(XmlReader.Create(new StringReader(arquivoXSLT)));
                    trans.Transform(XmlReader.Create(new StringReader(xmlOrigem)), w);

                    w.Flush();
                }

                document.PreserveWhitespace = true;
                if ((_where.Length > 0))
                {
                    // GetBuffer can be longer than the data written, so only the first Length
                    // bytes are loaded.
                    document.Load(new MemoryStream(_where.GetBuffer(), 0, (int)_where.Length));
                    return document.OuterXml;
                }
                else
                {
                    // A transform that writes nothing returns "" instead of failing in Load.
                    return string.Empty;
                }
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
