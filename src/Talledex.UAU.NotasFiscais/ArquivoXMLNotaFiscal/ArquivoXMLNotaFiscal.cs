/*
 * Wraps the service for stored notas fiscais XML files behind IArquivoXMLNotaFiscal. Each method
 * opens its own SQL unit of work, gets an IArquivoXMLNotaFiscalService from it and disposes it on
 * return, so no state is shared between calls. Queries copy the service's results into fresh
 * lists, and the lookup by identifier also gunzips the stored XML bytes. Writes run between Begin
 * and Commit. Importing from the default folder is handed to a proxy built by FabricaServicos.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.GerenciadorArquivos.ZipFiles;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.NotasFiscais.Dicionario;
using Talledex.UAU.NotasFiscais.Interfaces;
using Talledex.UAU.NotasFiscais.Interfaces.ArquivoXMLNotaFiscal;
using Talledex.UAU.NotasFiscais.Interfaces.Proxy;


namespace Talledex.UAU.NotasFiscais.ArquivoXMLNotaFiscal
{
    class ArquivoXMLNotaFiscal : IArquivoXMLNotaFiscal
    {
        public List<INotasFiscaisEntArquivosXML> ConsultarArquivoXmlNotaFiscalPorTipoEPeriodoEChave(int[] tipoArquivo, DateTime dataInicial, DateTime dataFinal, string chaveXML)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                List<INotasFiscaisEntArquivosXML> lstArquivoXMLNotaFiscal = new List<INotasFiscaisEntArquivosXML>();

                var oObterArquivoXMLNotaFiscal = uow.NewService<IArquivoXMLNotaFiscalService>().ConsultarArquivoXMLNotasFiscaisNoBD(tipoArquivo, dataInicial, dataFinal, chaveXML);
                // AddRange runs while the unit of work is still open, so the service result is
                // read before disposal and the caller gets a list of its own.
                lstArquivoXMLNotaFiscal.AddRange(oObterArquivoXMLNotaFiscal);

                return lstArquivoXMLNotaFiscal;
            }
        }

        public List<INotasFiscaisEntArquivosXML> ConsultarArquivoXmlNotaFiscalPorTipoEPeriodo(int[] tipoArquivo, DateTime dataInicial, DateTime dataFinal)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                List<INotasFiscaisEntArquivosXML> lstArquivoXMLNotaFiscal = new List<INotasFiscaisEntArquivosXML>();

                var oObterArquivoXMLNotaFiscal = uow.NewService<IArquivoXMLNotaFiscalService>().ConsultarArquivoXMLNotasFiscaisNoBD(tipoArquivo, dataInicial, dataFinal);
                lstArquivoXMLNotaFiscal.AddRange(oObterArquivoXMLNotaFiscal);

                return lstArquivoXMLNotaFiscal;
            }
        }

        public List<INotasFiscaisEntArquivosXML> ConsultarArquivoXmlNotaFiscalPorTipoEChave(int[] tipoArquivo, string chaveXML)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                List<INotasFiscaisEntArquivosXML> lstArquivoXMLNotaFiscal = new List<INotasFiscaisEntArquivosXML>();

                var oObterArquivoXMLNotaFiscal = uow.NewService<IArquivoXMLNotaFiscalService>().ConsultarArquivoXMLNotasFiscaisNoBD(tipoArquivo, chaveXML);
                lstArquivoXMLNotaFiscal.AddRange(oObterArquivoXMLNotaFiscal);

                return lstArquivoXMLNotaFiscal;
            }
        }

        /// <summary>
        /// This overload takes a single file type instead of an array and calls the service's
        /// matching single-type overload.
        /// </summary>
        public List<INotasFiscaisEntArquivosXML> ConsultarArquivoXmlNotaFiscalPorTipoEChave(int tipoArquivo, string chaveXML)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                List<INotasFiscaisEntArquivosXML> lstArquivoXMLNotaFiscal = new List<INotasFiscaisEntArquivosXML>();

                var oObterArquivoXMLNotaFiscal = uow.NewService<IArquivoXMLNotaFiscalService>().ConsultarArquivoXMLNotasFiscaisNoBD(tipoArquivo, chaveXML);
                lstArquivoXMLNotaFiscal.AddRange(oObterArquivoXMLNotaFiscal);

                return lstArquivoXMLNotaFiscal;
            }
        }

        public byte[] ConsultarArquivoXmlNotaFiscalPorIdentificador(int identificador)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // Fetches one record by identifier; its ArquivoXML_nfe holds the stored file in
                // gzip form, as the next step shows.
                var resultado = uow.NewService<IArquivoXMLNotaFiscalService>().ConsultarArquivoXMLNotasFiscaisNoBD(identificador);

                // The decompressed UnzippedFileBytes overwrite ArquivoXML_nfe on the fetched
                // record, and that property is what the method returns.
                var gzFiles = FabricaServicos.CriarInstanciaObjeto<IUAUCompressZipFiles>().GzDesCompressFile(resultado.ArquivoXML_nfe, "notafiscal.xml.gz");
                resultado.ArquivoXML_nfe = gzFiles.UnzippedFileBytes;

                return resultado.ArquivoXML_nfe;
            }
        }

        public void ExcluirArquivoXmlNotaFiscal(INotasFiscaisEntArquivosXML value)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var serv = uow.NewService<IArquivoXMLNotaFiscalService>();

                // Deletion happens only while Status_nfe equals the Item_dic of dictionary code 1,
                // which is 0 ("XML recebido"). For status 1 or 2 the method returns without
                // deleting and without telling the caller.
                if (value.Status_nfe == ConfiguracaoDicionario.ObtemDicionarioPorCodigo(1).Item_dic)
                {
                    // Begin comes after the status check, so no transaction is opened when nothing
                    // is deleted.
                    uow.Begin();
                    serv.ExcluirArquivoXMLNotasFiscaisNoBD(value);
                    uow.Commit();
                }
            }
        }

        public void IncluirArquivoXmlNotaFiscal(INotasFiscaisEntArquivosXML value)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var serv = uow.NewService<IArquivoXMLNotaFiscalService>();

                // If the service throws, Commit is skipped and the exception leaves through the
                // using block, which disposes the unit of work.
                uow.Begin();
                serv.IncluirArquivoXMLNotasFiscaisNoBD(value);
                uow.Commit();
            }
        }

        public void AlterarArquivoXmlNotaFiscal(INotasFiscaisEntArquivosXML value)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var serv = uow.NewService<IArquivoXMLNotaFiscalService>();

                uow.Begin();
                serv.AlterarArquivoXMLNotasFiscaisNoBD(value);
                uow.Commit();
            }
        }

        /// <summary>
        /// Opens no unit of work; the whole import is carried out by the IGerNotasFiscaisProxy
        /// instance that the factory returns.
        /// </summary>
        public void ImportarArquivoXMLnaPastaPadrao()
        {
            FabricaServicos.CriarInstanciaObjeto<IGerNotasFiscaisProxy>().ImportarArquivosXMLnaPastaPadrao();
        }
    }
}
