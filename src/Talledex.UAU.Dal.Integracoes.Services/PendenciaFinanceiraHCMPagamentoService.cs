/*
 * Reads and writes the PendenciaFinanceiraHCMPagamento table with Dapper, on the connection and
 * transaction inherited from UauSqlServiceBase. Lookups either run the shared column list in
 * QueryBase or their own joined queries, and single rows are picked by pendencia or rateio number.
 * Gravar inserts rows whose Num_pfhp is zero in batches and updates the rest one at a time. The
 * AlterarForma methods change payment form and type, sometimes across a whole group, and copy them
 * onto the first installment in Parc_Proc. Every command passes UAUTransaction, so all the work
 * joins the caller's transaction.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Integracoes.Services.SqlServer.ParametrosPagamentoHCM;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
  /// <summary>
  /// Service for the payment rows of HCM financial pendencies; it holds no state of its own beyond
  /// the transaction given to the base class.
  /// </summary>
  [SqlServerName]
  public class PendenciaFinanceiraHCMPagamentoService
    : UauSqlServiceBase, IPendenciaFinanceiraHCMPagamentoService
  {
    /// <summary>
    /// The transaction goes to the base class, which exposes it as UAUTransaction next to
    /// UAUConnection; each method below passes it on every call.
    /// </summary>
    public PendenciaFinanceiraHCMPagamentoService(IDbTransaction transaction)
      : base(transaction)
    {
    }

    /// <summary>
    /// The trailing WHERE 1=1 lets filters be added after it as plain AND clauses; used unchanged,
    /// as in Buscar, it selects every row.
    /// </summary>
    private readonly string QueryBase = @"SELECT [Num_pfhp]
                  ,[NumPfh_pfhp]
                  ,[NumPfhr_pfhp]
                  ,[EmpresaProc_pfhp]
                  ,[ObraProc_pfhp]
                  ,[NumProc_pfhp]
                  ,[CodForn_pfhp]
                  ,[EmpresaBanco_pfhp]
                  ,[NumeroBanco_pfhp]
                  ,[ContaBanco_pfhp]
                  ,[ConvenioConta_pfhp]
                  ,[TipoChq_pfhp]
                  ,[FormaPgto_pfhp]
                  ,[TipoPgto_pfhp]
                  ,[Grupo_pfhp]
                  ,[NossoNumero_pfhp]
              FROM [PendenciaFinanceiraHCMPagamento]
              WHERE 1=1 ";

    /// <summary>
    /// Reports only whether the inherited connection is set; it does not check that the connection
    /// is open.
    /// </summary>
    public bool HasConection()
    {
      return UAUConnection != null;
    }

    /// <summary>
    /// Returns all rows of the table, with no filter.
    /// </summary>
    public IEnumerable<IPendenciaFinanceiraHCMPagamento> Buscar()
    {
      return UAUConnection.Query<PendenciaFinanceiraHCMPagamento>(QueryBase,
        transaction: UAUTransaction);
    }

    /// <summary>
    /// The rateio flag decides which helper adds the filter for value, and the helper fills dp with
    /// the parameter it uses.
    /// </summary>
    public IPendenciaFinanceiraHCMPagamento BuscarPorPendencia(int value, bool rateio)
    {
      var dp = new DynamicParameters();
      var query = QueryBase;

      if (rateio)
      {
        query = query.AddParametroNumRateio(value, dp);
      }
      else
      {
        query = query.AddParametroNumPendencia(value, dp);
      }

      // FirstOrDefault yields null when nothing matches and the first row when several do.
      return UAUConnection.Query<PendenciaFinanceiraHCMPagamento>(query, dp, UAUTransaction).FirstOrDefault();
    }

    /// <summary>
    /// The filter is on NumPfh_pfhp, not on the Num_pfhp key, so every payment row of that pendency
    /// is deleted; the return is the number of rows removed.
    /// </summary>
    public int Remover(int id)
    {
      const string sql = @"DELETE FROM PendenciaFinanceiraHCMPagamento WHERE NumPfh_pfhp = @id";

      return UAUConnection.Execute(sql, new { id }, UAUTransaction);
    }

    /// <summary>
    /// Rows are split on Num_pfhp: zero means not yet stored and is inserted, any other value is
    /// updated by that key; an empty list does nothing.
    /// </summary>
    public void Gravar(IList<IPendenciaFinanceiraHCMPagamento> value)
    {
      var ListaSemIdentity = value.Where(x => x.Num_pfhp == 0).ToList();

      var ListaComIdentity = value.Where(x => x.Num_pfhp != 0).ToList();

      if (ListaSemIdentity.Any())
      {
        // New rows go in as one multi-row INSERT per batch of 100; for 250 rows cont runs 0, 100,
        // 200, giving batches of 100, 100 and 50, and stops at 300.
        var nRegistroPorVez = 100;
        var cont = 0;
        while (cont < ListaSemIdentity.Count)
        {
          var lItems = ListaSemIdentity.Skip(cont).Take(nRegistroPorVez).ToList();
          if (lItems.Any())
          {
            var sql = new StringBuilder();
            var dp = new DynamicParameters();

            sql.AppendLine(@"
                    INSERT INTO PendenciaFinanceiraHCMPagamento (
                        [NumPfh_pfhp]
                       ,[NumPfhr_pfhp]
                       ,[EmpresaProc_pfhp]
                       ,[ObraProc_pfhp]
                       ,[CodForn_pfhp]
                       ,[EmpresaBanco_pfhp]
                       ,[NumeroBanco_pfhp]
                       ,[ContaBanco_pfhp]
                       ,[ConvenioConta_pfhp]
                       ,[TipoChq_pfhp]
                       ,[FormaPgto_pfhp]
                       ,[TipoPgto_pfhp]
                       ,[Grupo_pfhp]
                       ,[NossoNumero_pfhp] 
                    ) VALUES
                    ");

            // Each item's VALUES group follows a comma from the second onward; the helper gets the
            // index i along with dp.
            for (var i = 0; i < lItems.Count; i++)
            {
              var item = lItems[i];

              if (i > 0)
              {
                sql.Append(", ");
              }

              sql.AddInfoPagamentoParaInsert(item, i, dp);
            }

            string retorno = sql.ToString();

            UAUConnection.Execute(retorno, dp, UAUTransaction);
          }

          cont += nRegistroPorVez;
        }
      }

      foreach (var item in ListaComIdentity)
      {
        var dp = new DynamicParameters();

        // The update leaves NumPfh_pfhp, NumPfhr_pfhp and NumProc_pfhp as stored and rewrites only
        // the process, supplier, bank and payment columns.
        const string sql = @"
                    UPDATE PendenciaFinanceiraHCMPagamento SET
                        [EmpresaProc_pfhp] = @EmpresaProc_pfhp
                        ,[ObraProc_pfhp] = @ObraProc_pfhp
                        ,[CodForn_pfhp] = @CodForn_pfhp
                        ,[EmpresaBanco_pfhp] = @EmpresaBanco_pfhp
                        ,[NumeroBanco_pfhp] = @NumeroBanco_pfhp
                        ,[ContaBanco_pfhp] = @ContaBanco_pfhp
                        ,[ConvenioConta_pfhp] = @ConvenioConta_pfhp
                        ,[TipoChq_pfhp] = @TipoChq_pfhp
                        ,[FormaPgto_pfhp] = @FormaPgto_pfhp
                        ,[TipoPgto_pfhp] = @TipoPgto_pfhp
                        ,[Grupo_pfhp] = @Grupo_pfhp
                        ,[NossoNumero_pfhp] = @NossoNumero_pfhp
                    WHERE Num_pfhp = @Num_pfhp
                    ";

        dp.Add("@Num_pfhp", item.Num_pfhp);
        dp.Add("@EmpresaProc_pfhp", item.EmpresaProc_pfhp);
        dp.Add("@ObraProc_pfhp", item.ObraProc_pfhp);
        dp.Add("@CodForn_pfhp", item.CodForn_pfhp);
        dp.Add("@EmpresaBanco_pfhp", item.EmpresaBanco_pfhp);
        // A bank number of 0 and empty strings are stored as NULL, so "not set" is always NULL in
        // these columns rather than 0 or an empty string.
        dp.Add("@NumeroBanco_pfhp", item.NumeroBanco_pfhp == 0 ? null : item.NumeroBanco_pfhp);
        dp.Add("@ContaBanco_pfhp", string.IsNullOrEmpty(item.ContaBanco_pfhp) ? null : item.ContaBanco_pfhp);
        dp.Add("@ConvenioConta_pfhp", string.IsNullOrEmpty(item.ConvenioConta_pfhp) ? null : item.ConvenioConta_pfhp);
        dp.Add("@TipoChq_pfhp", string.IsNullOrEmpty(item.TipoChq_pfhp) ? null : item.TipoChq_pfhp);
        dp.Add("@FormaPgto_pfhp", string.IsNullOrEmpty(item.FormaPgto_pfhp) ? null : item.FormaPgto_pfhp);
        dp.Add("@TipoPgto_pfhp", item.TipoPgto_pfhp);
        dp.Add("@Grupo_pfhp", item.Grupo_pfhp);
        dp.Add("@NossoNumero_pfhp", string.IsNullOrEmpty(item.NossoNumero_pfhp) ? null : item.NossoNumero_pfhp);

        UAUConnection.Execute(sql, dp, UAUTransaction);
      }
    }

    /// <summary>
    /// Sets form and type for a pendency or rateio and returns the sum of rows changed by all the
    /// statements that ran.
    /// </summary>
    public int AlterarFormaTipo(string valForma, string valTipo, int numPendencia, int? numRateio, bool isAgrupado = false)
    {
      int retorno;

      // First tries a group-wide update: every row sharing a non-empty Grupo_pfhp with the target
      // row, where the target's process has a DadosProcParam row whose TipoImposto_ProcPar is 14,
      // 0 or 5.
      var sql_agrupamento = @"UPDATE PendenciaFinanceiraHCMPagamento 
	SET FormaPgto_pfhp = @valForma,
		TipoPgto_pfhp = @valTipo
WHERE Grupo_pfhp IN(
SELECT Grupo_pfhp FROM PendenciaFinanceiraHCMPagamento PFHP JOIN DadosProcParam DPP
	ON PFHP.NumProc_pfhp = DPP.NumProc_ProcPar AND PFHP.EmpresaProc_pfhp = DPP.Empresa_ProcPar AND PFHP.ObraProc_pfhp = DPP.Obra_ProcPar
WHERE 
	PFHP." + (numRateio.HasValue ? "NumPfhr_pfhp" : "NumPfh_pfhp") + @" = @numPendencia
	AND DPP.TipoImposto_ProcPar IN (14,0,5) AND PFHP.Grupo_pfhp <> '')";

      // @numPendencia carries the rateio number when one is given, matching the column chosen in
      // the subquery above.
      retorno = UAUConnection.Execute(sql_agrupamento, new
      {
        valForma,
        valTipo,
        numPendencia = numRateio.HasValue ? numRateio : numPendencia
      }, UAUTransaction);

      // When the group update changed rows, parcel 1 of the target's process in Parc_Proc gets the
      // same values and the method returns at once; for example 3 group rows plus 1 parcel gives
      // 4.
      if (retorno > 0)
      {
        string sql_agrupamento_2 = @"
                            UPDATE pp
                            SET 
                                pp.StatusBoleto_Proc = @valTipo,
                                pp.tipopagParc_proc = @valForma
                            FROM 
                                PendenciaFinanceiraHCMPagamento pfhg
                            INNER JOIN 
                                Parc_Proc pp ON (pfhg.NumProc_pfhp = pp.Num_Proc AND pfhg.EmpresaProc_pfhp = pp.Empresa_proc AND pfhg.ObraProc_pfhp = pp.Obra_Proc AND pp.NumParc_proc = 1)
                            WHERE 
                                (pfhg.NumPfhr_pfhp = @numRateio OR (pfhg.NumPfhr_pfhp IS NULL AND pfhg.NumPfh_pfhp = @numPendencia))";

        // With no rateio, @numRateio is 0, so the OR branch matches the pendency row whose
        // NumPfhr_pfhp is NULL.
        retorno += UAUConnection.Execute(sql_agrupamento_2, new
        {
          valForma,
          valTipo,
          numPendencia,
          numRateio = numRateio.HasValue ? numRateio : 0
        }, UAUTransaction);

        return retorno;
      }

      string qry;

      // If no group row was changed, only the single target row is updated: by rateio number, or
      // by pendency number limited to rows with no rateio.
      qry = @"
                                UPDATE PendenciaFinanceiraHCMPagamento SET
                                    FormaPgto_pfhp = @valForma,
                                    TipoPgto_pfhp = @valTipo
                                WHERE ";

      if (numRateio.HasValue)
      {
        qry += "NumPfhr_pfhp = @numRateio";
      }
      else
      {
        qry += "[NumPfh_pfhp] = @numPendencia AND NumPfhr_pfhp IS NULL";
      }

      retorno = UAUConnection.Execute(qry, new
      {
        valForma,
        valTipo,
        numPendencia,
        numRateio = numRateio.HasValue ? numRateio : 0
      }, UAUTransaction);

      // Callers pass isAgrupado as true to skip copying the values onto Parc_Proc parcel 1; the
      // count then holds only the row update.
      if (!isAgrupado)
      {
        var agrutt = @"
                            UPDATE pp
                            SET 
                                pp.StatusBoleto_Proc = @valTipo,
                                pp.tipopagParc_proc = @valForma
                            FROM 
                                PendenciaFinanceiraHCMPagamento pfhg
                            INNER JOIN 
                                Parc_Proc pp ON (pfhg.NumProc_pfhp = pp.Num_Proc AND pfhg.EmpresaProc_pfhp = pp.Empresa_proc AND pfhg.ObraProc_pfhp = pp.Obra_Proc AND pp.NumParc_proc = 1)
                            WHERE 
                                (pfhg.NumPfhr_pfhp = @numRateio OR (pfhg.NumPfhr_pfhp IS NULL AND pfhg.NumPfh_pfhp = @numPendencia))";

        retorno += UAUConnection.Execute(agrutt, new
        {
          valForma,
          valTipo,
          numPendencia,
          numRateio = numRateio.HasValue ? numRateio : 0
        }, UAUTransaction);
      }


      return retorno;
    }

    /// <summary>
    /// Counts rows of the process that carry a non-empty group; zero means none of its rows is
    /// grouped.
    /// </summary>
    public int VerificarAgrupamentoProc(int numproc, string obra, int empresa)
    {
      var query = @"
                    SELECT COUNT(*) 
                      FROM PendenciaFinanceiraHCMPagamento pfhg 
                    WHERE pfhg.NumProc_pfhp = @numproc
                      AND pfhg.ObraProc_pfhp = @obra
                      AND pfhg.EmpresaProc_pfhp = @empresa
                      AND (pfhg.Grupo_pfhp IS NOT NULL AND pfhg.Grupo_pfhp <> '')";

      return UAUConnection.QuerySingle<int>(query, new
      {
        numproc,
        obra,
        empresa,
      }, UAUTransaction);
    }

    /// <summary>
    /// Returns every payment row of the process; valorItemProcesso takes the pendency's ValTit_pfh
    /// when NumPfh_pfhp is set, otherwise the rateio's ValRat_pfhr.
    /// </summary>
    public IEnumerable<IPendenciaFinanceiraHCMPagamento> BuscarPendProcGerado(string obra, int empresa, int numproc)
    {
      var query = @"
                        SELECT
                            pfhg.[Num_pfhp],
                            pfhg.[NumPfh_pfhp],
                            pfhg.[NumPfhr_pfhp],
                            pfhg.[EmpresaProc_pfhp],
                            pfhg.[ObraProc_pfhp],
                            pfhg.[NumProc_pfhp],
                            pfhg.[CodForn_pfhp],
                            pfhg.[EmpresaBanco_pfhp],
                            pfhg.[NumeroBanco_pfhp],
                            pfhg.[ContaBanco_pfhp],
                            pfhg.[ConvenioConta_pfhp],
                            pfhg.[TipoChq_pfhp],
                            pfhg.[FormaPgto_pfhp],
                            pfhg.[TipoPgto_pfhp],
                            pfhg.[Grupo_pfhp],
                            pfhg.[NossoNumero_pfhp],
                            CASE 
                                WHEN pfhg.NumPfh_pfhp IS NOT NULL THEN pfh.ValTit_pfh
                                ELSE pfhr.ValRat_pfhr 
                            END AS valorItemProcesso
                        FROM 
                            PendenciaFinanceiraHCMPagamento pfhg
                            LEFT JOIN PendenciaFinanceiraHCM pfh ON pfhg.NumPfh_pfhp = pfh.Num_pfh
                            LEFT JOIN PendenciaFinanceiraHCMRateio pfhr ON pfhg.NumPfhr_pfhp = pfhr.Num_pfhr
                        WHERE 
                            pfhg.NumProc_pfhp = @numproc
                            AND pfhg.ObraProc_pfhp = @obra
                            AND pfhg.EmpresaProc_pfhp = @empresa";

      return UAUConnection.Query<PendenciaFinanceiraHCMPagamento>(query, new
      {
        numproc,
        obra,
        empresa,
      }, UAUTransaction);
    }

    /// <summary>
    /// Updates one row by its Num_pfhp key; ConvenioConta_pfhp is written only when tipoAtualizacao
    /// is 3 or 4 and left as stored for any other value.
    /// </summary>
    public int AlterarFormaPagamento(string valForma, int valTipo, int IdPendPag, string emissao, int banco, string conta, string convenio, byte tipoAtualizacao)
    {
      string sqlAdicional = tipoAtualizacao == 3 || tipoAtualizacao == 4 ? ", ConvenioConta_pfhp = @convenio" : string.Empty;

      var retorno = @"
                        UPDATE PendenciaFinanceiraHCMPagamento SET
                            FormaPgto_pfhp = @valForma,
                            TipoPgto_pfhp = @valTipo,
                            TipoChq_pfhp = @emissao,
                            NumeroBanco_pfhp = @banco,
                            ContaBanco_pfhp = @conta
                            " + sqlAdicional + @"
                        WHERE Num_pfhp = @IdPendPag";

      // A form of "0" is stored as an empty string, and a type or bank of 0 as NULL.
      return UAUConnection.Execute(retorno, new 
      { 
        valForma = valForma == "0" ? string.Empty : valForma,
        valTipo = valTipo == 0 ? null : (int?)valTipo,
        IdPendPag,
        emissao,
        banco = banco == 0 ? null : (int?)banco,
        conta,
        convenio
      }, UAUTransaction);
    }

    /// <summary>
    /// Lists the electronic payment types linked to a form code for a bank; Dapper fills the tuple
    /// by column order, and the list is empty when the pair has no types.
    /// </summary>
    public List<(int numTpe, int codTipo, string descricaoTipo)> VerificarSeFormaTemTipoPag(string forma, int banco)
    {
      const string sql = @"
                        SELECT
                            tpe.Num_tpe,
                            tpe.CodTipo_tpe,
                            tpe.DescricaoTipo_tpe
                        FROM
                            FormaPagamentoEletronico fpe
                        JOIN
                            TipoFormaPagamentoEletronico tfpe ON fpe.Num_fpe = tfpe.Numfpe_tfpe
                        JOIN
                            TipoPagamentoEletronico tpe ON tfpe.Numtpe_tfpe = tpe.Num_tpe
                        WHERE
                            fpe.CodForma_fpe = @forma
                            AND fpe.NumBanco_fpe = @banco
                    ";

      return UAUConnection.Query<(int numTpe, int codTipo, string descricaoTipo)>(sql, new
      {
        forma,
        banco
      }, UAUTransaction).ToList();
    }

    /// <summary>
    /// Counts the process's rows whose form or type is NULL or empty; zero means every row has both
    /// set. The keys arrive as strings here.
    /// </summary>
    public int ValidarFormaTipoProcessoAgrupadoSql(string obra, string numproc, string empresa)
    {
      var query = @"
                        SELECT COUNT(*) 
                         FROM PendenciaFinanceiraHCMPagamento pfhg 
                        WHERE pfhg.NumProc_pfhp = @numproc
                          AND pfhg.ObraProc_pfhp = @obra
                          AND pfhg.EmpresaProc_pfhp = @empresa
                          AND (pfhg.FormaPgto_pfhp IS NULL OR pfhg.FormaPgto_pfhp = '' 
                               OR pfhg.TipoPgto_pfhp IS NULL OR pfhg.TipoPgto_pfhp = '')";

      return UAUConnection.QuerySingle<int>(query, new
      {
        numproc,
        obra,
        empresa,
      }, UAUTransaction);
    }
  }
}
