/*
 * Contract for querying, reading, writing and importing stored notas fiscais XML files. Queries
 * filter by file type, given as an array or a single value, and by period and key. The identifier
 * lookup returns only the file's bytes, not the record.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.NotasFiscais.Interfaces.ArquivoXMLNotaFiscal
{
    public interface IArquivoXMLNotaFiscal
    {
        List<INotasFiscaisEntArquivosXML> ConsultarArquivoXmlNotaFiscalPorTipoEPeriodoEChave(int[] tipoArquivoXML, DateTime dataInicial, DateTime dataFinal, string chaveXML);
        List<INotasFiscaisEntArquivosXML> ConsultarArquivoXmlNotaFiscalPorTipoEPeriodo(int[] tipoArquivoXML, DateTime dataInicial, DateTime dataFinal);
        List<INotasFiscaisEntArquivosXML> ConsultarArquivoXmlNotaFiscalPorTipoEChave(int[] tipoArquivoXML, string chaveXML);
        List<INotasFiscaisEntArquivosXML> ConsultarArquivoXmlNotaFiscalPorTipoEChave(int tipoArquivoXML, string chaveXML);
        byte[] ConsultarArquivoXmlNotaFiscalPorIdentificador(int identificador);

        /// <summary>
        /// The implementation deletes only records whose status is "XML recebido" and silently
        /// keeps all others.
        /// </summary>
        void ExcluirArquivoXmlNotaFiscal(INotasFiscaisEntArquivosXML value);
        void IncluirArquivoXmlNotaFiscal(INotasFiscaisEntArquivosXML value);
        void AlterarArquivoXmlNotaFiscal(INotasFiscaisEntArquivosXML value);
        void ImportarArquivoXMLnaPastaPadrao();
    }
}
