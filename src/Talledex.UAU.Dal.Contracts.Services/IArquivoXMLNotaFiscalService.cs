/*
 * Declares create, read, update and delete operations over stored XML invoice-file records. Four
 * overloads query by file type combined with a date range, a key, or both; one fetches a single
 * record by integer identifier; three write methods each take the record entity.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IArquivoXMLNotaFiscalService
    {
        IEnumerable<INotasFiscaisEntArquivosXML> ConsultarArquivoXMLNotasFiscaisNoBD(int[] tipoArquivo, System.DateTime dataInicial, System.DateTime dataFinal, string chaveXML);
        IEnumerable<INotasFiscaisEntArquivosXML> ConsultarArquivoXMLNotasFiscaisNoBD(int[] tipoArquivo, System.DateTime dataInicial, System.DateTime dataFinal);
        IEnumerable<INotasFiscaisEntArquivosXML> ConsultarArquivoXMLNotasFiscaisNoBD(int[] tipoArquivo, string chaveXML);
        /// <summary>
        /// Differs from the overload above only in taking a single file type instead of an array of
        /// them.
        /// </summary>
        IEnumerable<INotasFiscaisEntArquivosXML> ConsultarArquivoXMLNotasFiscaisNoBD(int tipoArquivo, string chaveXML);
        INotasFiscaisEntArquivosXML ConsultarArquivoXMLNotasFiscaisNoBD(int identificador);
        void ExcluirArquivoXMLNotasFiscaisNoBD(INotasFiscaisEntArquivosXML value);
        void IncluirArquivoXMLNotasFiscaisNoBD(INotasFiscaisEntArquivosXML value);
        void AlterarArquivoXMLNotasFiscaisNoBD(INotasFiscaisEntArquivosXML value);
    }
}
