/*
 * Reads and writes rows of the NotasFiscaisEntArquivosXML table with Dapper, over the connection
 * and transaction held by UauSqlServiceBase. The overloads of ConsultarArquivoXMLNotasFiscaisNoBD
 * filter by a list or a single file type, by a registration-date range, by a key, or by
 * identifier. Only the single-type overload and the identifier overload read the ArquivoXML_nfe
 * column; the list-based overloads leave that property at its default, so callers needing the XML
 * content must query again by identifier. Insert, update and delete are handed to the base class
 * after a cast to the concrete entity model.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace Talledex.UAU.Dal.NotasFiscais.Services.SqlServer
{
  [SqlServerName]
  internal class ArquivoXMLNotaFiscalService : UauSqlServiceBase, IArquivoXMLNotaFiscalService
  {
    /// <summary>
    /// The transaction goes to the base class, and every query here passes UAUTransaction so it
    /// runs inside that same transaction.
    /// </summary>
    public ArquivoXMLNotaFiscalService(IDbTransaction transaction) : base(transaction) { }

    public IEnumerable<INotasFiscaisEntArquivosXML> ConsultarArquivoXMLNotasFiscaisNoBD(int[] tipoArquivoXML, DateTime dataInicial, DateTime dataFinal, string chaveXML)
    {
      var arquivoXML = UAUConnection.Query<Entity.Models.NotasFiscaisEntArquivosXML>(
        "SELECT Identificador_nfe, TipoArquivo_nfe, Chave_nfe, DataCad_nfe, Status_nfe, CNPJDestinatario_nfe FROM NotasFiscaisEntArquivosXML WHERE TipoArquivo_nfe IN @tipoArquivo AND (DataCad_nfe BETWEEN @dataInicio AND @dataFim)" +
                          "AND Chave_nfe = @chave",
          new { tipoArquivo = tipoArquivoXML, dataInicio = dataInicial, dataFim = dataFinal, chave = chaveXML }, UAUTransaction);

      if (arquivoXML != null)
        return arquivoXML;
      else
        return new INotasFiscaisEntArquivosXML[] { };
    }
    public IEnumerable<INotasFiscaisEntArquivosXML> ConsultarArquivoXMLNotasFiscaisNoBD(int[] tipoArquivoXML, DateTime dataInicial, DateTime dataFinal)
    {
      var arquivoXML = UAUConnection.Query<Entity.Models.NotasFiscaisEntArquivosXML>(
        "SELECT Identificador_nfe, TipoArquivo_nfe, Chave_nfe, DataCad_nfe, Status_nfe, CNPJDestinatario_nfe FROM NotasFiscaisEntArquivosXML WHERE TipoArquivo_nfe IN @tipoArquivo  AND (DataCad_nfe BETWEEN @dataInicio AND @dataFim)",
          new { tipoArquivo = tipoArquivoXML, dataInicio = dataInicial, dataFim = dataFinal }, UAUTransaction);

      if (arquivoXML != null)
        return arquivoXML;
      else
        return new INotasFiscaisEntArquivosXML[] { };
    }

    public IEnumerable<INotasFiscaisEntArquivosXML> ConsultarArquivoXMLNotasFiscaisNoBD(int[] tipoArquivoXML, string chaveXML)
    {
      var arquivoXML = UAUConnection.Query<Entity.Models.NotasFiscaisEntArquivosXML>(
        "SELECT Identificador_nfe, TipoArquivo_nfe, Chave_nfe, DataCad_nfe, Status_nfe, CNPJDestinatario_nfe FROM NotasFiscaisEntArquivosXML WHERE TipoArquivo_nfe IN @tipoArquivo AND Chave_nfe = @chave",
          new { tipoArquivo = tipoArquivoXML, chave = chaveXML }, UAUTransaction);

      if (arquivoXML != null)
        return arquivoXML;
      else
        return new INotasFiscaisEntArquivosXML[] { };
    }
    /// <summary>
    /// Unlike the list-based overloads, this one also selects ArquivoXML_nfe, so the returned
    /// models carry the file content.
    /// </summary>
    public IEnumerable<INotasFiscaisEntArquivosXML> ConsultarArquivoXMLNotasFiscaisNoBD(int tipoArquivoXML, string chaveXML)
    {
      var arquivoXML = UAUConnection.Query<Entity.Models.NotasFiscaisEntArquivosXML>(
        "SELECT Identificador_nfe, TipoArquivo_nfe, Chave_nfe, ArquivoXML_nfe, DataCad_nfe, Status_nfe, CNPJDestinatario_nfe FROM NotasFiscaisEntArquivosXML WHERE TipoArquivo_nfe = @tipoArquivo AND Chave_nfe = @chave",
          new { tipoArquivo = tipoArquivoXML, chave = chaveXML }, UAUTransaction);

      if (arquivoXML != null)
        return arquivoXML;
      else
        return new INotasFiscaisEntArquivosXML[] { };
    }
    /// <summary>
    /// Only ArquivoXML_nfe is selected, so every other property of the returned model keeps its
    /// default; FirstOrDefault yields null when no row has that identifier.
    /// </summary>
    public INotasFiscaisEntArquivosXML ConsultarArquivoXMLNotasFiscaisNoBD(int identificador)
    {
      return UAUConnection.Query<Entity.Models.NotasFiscaisEntArquivosXML>(
        "SELECT ArquivoXML_nfe FROM NotasFiscaisEntArquivosXML WHERE Identificador_nfe = @identificadorXML",
          new { identificadorXML = identificador }, UAUTransaction).FirstOrDefault();
    }

    public void ExcluirArquivoXMLNotasFiscaisNoBD(INotasFiscaisEntArquivosXML value)
    {
      // The cast uses as, so an implementation other than the entity model reaches Delete as null;
      // the same holds for Insert and Update below.
      Delete(value as Entity.Models.NotasFiscaisEntArquivosXML);
    }

    public void IncluirArquivoXMLNotasFiscaisNoBD(INotasFiscaisEntArquivosXML value)
    {
      Insert(value as Entity.Models.NotasFiscaisEntArquivosXML);
    }

    public void AlterarArquivoXMLNotasFiscaisNoBD(INotasFiscaisEntArquivosXML value)
    {
      Update(value as Entity.Models.NotasFiscaisEntArquivosXML);
    }
  }
}
