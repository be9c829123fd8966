/*
 * Looks up, fetches, adds and removes stored XML file records through a domain object, copying
 * fields between caller model types and domain entities. The domain object sits in a static field
 * shared by every instance and is created lazily on first access. Dispose clears that shared
 * field, so other live instances will get a newly created domain object on their next call. The
 * list query picks one of three domain lookups according to which filters are filled, and returns
 * an empty list when none applies.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.NotasFiscais.AppServices.Interfaces;
using Talledex.UAU.NotasFiscais.Interfaces.ArquivoXMLNotaFiscal;

namespace Talledex.UAU.NotasFiscais.AppServices.ArquivoXMLNotasFiscais
{
    public class ArquivoXMLNotasFiscaisService : IDisposable
    {
        /// <summary>
        /// Static, so all instances share one domain object. Nothing locks it, so simultaneous
        /// first accesses may each create one, and the last assignment wins.
        /// </summary>
        private static IArquivoXMLNotaFiscal valueDominio;

        private IArquivoXMLNotaFiscal dominio => valueDominio = valueDominio ?? FabricaServicos.CriarInstanciaObjeto<IArquivoXMLNotaFiscal>();

        public List<T> ConsultarArquivoXMLNotasFiscais<T>(int[] tipoArquivo, DateTime dataInicio, DateTime dataFim, string chaveXML) where T : class, IArquivoXMLNotasFiscais
        {
            try
            {
                // The branch is picked by which filters are present. A type list of {1} with both
                // dates set and key "ABC" takes this branch. The same input with both dates left
                // at MinValue falls to the type-and-key branch. An empty type list returns an
                // empty list, and a null one makes Count throw ArgumentNullException, which the
                // catch rethrows.
                if (tipoArquivo.Count() > 0 && PeriodoInformado(dataInicio, dataFim) && !string.IsNullOrEmpty(chaveXML))
                {
                    List<INotasFiscaisEntArquivosXML> listaArquivosXML = dominio.ConsultarArquivoXmlNotaFiscalPorTipoEPeriodoEChave(tipoArquivo, dataInicio, dataFim, chaveXML);

                    if (listaArquivosXML.Count == 0)
                        return new List<T>();
                    
                    // Six fields are copied; ArquivoXML is left unset, so the list carries
                    // metadata only. The content comes from the identifier overload below.
                    return listaArquivosXML.Select(x =>
                    {
                        T arquivo = Activator.CreateInstance<T>();
                        arquivo.Identificador = x.Identificador_nfe;
                        arquivo.TipoArquivo = x.TipoArquivo_nfe;
                        arquivo.Chave = x.Chave_nfe;
                        arquivo.DataCadastro = x.DataCad_nfe;
                        arquivo.Status = x.Status_nfe;
                        arquivo.CNPJDestinatario = x.CNPJDestinatario_nfe;
                        return arquivo;
                    }).ToList();
                }
                else if (tipoArquivo.Count() > 0 && PeriodoInformado(dataInicio, dataFim))
                {
                    List<INotasFiscaisEntArquivosXML> listaArquivosXML = dominio.ConsultarArquivoXmlNotaFiscalPorTipoEPeriodo(tipoArquivo, dataInicio, dataFim);

                    if (listaArquivosXML.Count == 0)
                        return new List<T>();

                    return listaArquivosXML.Select(x =>
                    {
                        T arquivo = Activator.CreateInstance<T>();
                        arquivo.Identificador = x.Identificador_nfe;
                        arquivo.TipoArquivo = x.TipoArquivo_nfe;
                        arquivo.Chave = x.Chave_nfe;
                        arquivo.DataCadastro = x.DataCad_nfe;
                        arquivo.Status = x.Status_nfe;
                        arquivo.CNPJDestinatario = x.CNPJDestinatario_nfe;
                        return arquivo;
                    }).ToList();
                }
                else if (tipoArquivo.Count() > 0 && !string.IsNullOrEmpty(chaveXML))
                {
                    List<INotasFiscaisEntArquivosXML> listaArquivosXML = dominio.ConsultarArquivoXmlNotaFiscalPorTipoEChave(tipoArquivo, chaveXML);

                    if (listaArquivosXML.Count == 0)
                        return new List<T>();

                    return listaArquivosXML.Select(x =>
                    {
                        T arquivo = Activator.CreateInstance<T>();
                        arquivo.Identificador = x.Identificador_nfe;
                        arquivo.TipoArquivo = x.TipoArquivo_nfe;
                        arquivo.Chave = x.Chave_nfe;
                        arquivo.DataCadastro = x.DataCad_nfe;
                        arquivo.Status = x.Status_nfe;
                        arquivo.CNPJDestinatario = x.CNPJDestinatario_nfe;
                        return arquivo;
                    }).ToList();
                }

                // Also covers a non-empty type list with neither a full period nor a key.
                return new List<T>();
            }
            catch (Exception)
            {
                // Rethrows unchanged with the original stack, so callers see the domain's
                // exception as is.
                throw;
            }
        }

        /// <summary>
        /// Returns the stored file content for one identifier, exactly as the domain object yields
        /// it.
        /// </summary>
        public byte[] ConsultarArquivoXMLNotasFiscais(int identificador)
        {
            try
            {
                return dominio.ConsultarArquivoXmlNotaFiscalPorIdentificador(identificador);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Clears the static shared by all instances, so it affects every live instance, and then
        /// forces a full garbage collection.
        /// </summary>
        public void Dispose()
        {
            valueDominio = null;
            GC.SuppressFinalize(this);
            GC.Collect();
        }

        public void ExcluirArquivoXML<T>(T value) where T : class, IArquivoXMLNotasFiscais
        {
            try
            {
                T valueT = Activator.CreateInstance<T>();
                valueT = value;

                // Only the identifier is copied into the new entity, so the domain delete is
                // driven by Identificador alone.
                var entidade = FabricaServicos.CriarInstanciaObjeto<INotasFiscaisEntArquivosXML>();
                entidade.Identificador_nfe = valueT.Identificador;

                dominio.ExcluirArquivoXmlNotaFiscal(entidade);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public void IncluirArquivoXML<T>(T value) where T : class, IArquivoXMLNotasFiscais
        {
            try
            {
                // All seven fields, including the XML content, are copied into a factory-made
                // entity before the insert.
                var entidade = FabricaServicos.CriarInstanciaObjeto<INotasFiscaisEntArquivosXML>();

                entidade.Identificador_nfe = value.Identificador;
                entidade.TipoArquivo_nfe = value.TipoArquivo;
                entidade.Chave_nfe = value.Chave;
                entidade.DataCad_nfe = value.DataCadastro;
                entidade.Status_nfe = value.Status;
                entidade.ArquivoXML_nfe = value.ArquivoXML;
                entidade.CNPJDestinatario_nfe = value.CNPJDestinatario;

                dominio.IncluirArquivoXmlNotaFiscal(entidade);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// A period counts as given only when both dates differ from DateTime.MinValue, which is
        /// default(DateTime). A start date with a default end date counts as no period.
        /// </summary>
        public bool PeriodoInformado(DateTime dataInicio, DateTime dataFim)
        {
            return dataInicio != DateTime.MinValue && dataFim != DateTime.MinValue;
        }

        public void ImportarArquivosXMLnaPastaPadrao()
        {
            dominio.ImportarArquivoXMLnaPastaPadrao();
        }
    }
}
