/*
 * Reads and updates HCM financial pending entries kept in three linked tables: parent rows in
 * PendenciaFinanceiraHCM, their splits in PendenciaFinanceiraHCMRateio, and payment rows in
 * PendenciaFinanceiraHCMPagamento, which point to a parent or a split and carry a group and a
 * generated process. Every statement runs through Dapper on the connection and transaction taken
 * from the base class, so all calls on one instance share that transaction. Status 2 separates
 * processed rows from the rest: most list and grouping queries exclude it, the log writers set
 * status 1, and PossuiProcGerado and the confirmed-payment report key on it. Long id lists go to
 * the server in batches of ItensPagina, and several SELECTs reuse the column list in
 * SelectNaoProcessadas.
 */
using Dapper;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
  /// <summary>
  /// The two fields are only read after they are initialized, so an instance keeps no changing
  /// state between calls and can serve several calls inside the same transaction.
  /// </summary>
  [SqlServerName]
  internal class PendenciaFinanceiraHCMService : UauSqlServiceBase, IPendenciaFinanceiraHCMService
  {
    /// <summary>
    /// This is the batch size for every IN-list loop in the class. It must stay below SQL Server's
    /// 2100-parameter limit, leaving room for the other parameters of the same query.
    /// </summary>
    private int ItensPagina = 1500;

    /// <summary>
    /// DhiPen_pfh is cast to datetime so it maps onto the entity's DateTime regardless of the
    /// column's stored type. Callers append their own WHERE clause to this text.
    /// </summary>
    private string SelectNaoProcessadas = "SELECT Num_pfh\r\n    ,NumIefh_pfh\r\n    ,Empresa_pfh\r\n    ,EmpresaHCM_pfh\r\n    ,FilialHCM_pfh\r\n    ,CAST(DhiPen_pfh AS datetime) AS DhiPen_pfh\r\n    ,TipTit_pfh\r\n    ,CodFor_pfh\r\n    ,TipTis_pfh\r\n    ,CodCif_pfh\r\n    ,CodTrs_pfh\r\n    ,SerNfi_pfh\r\n    ,VncTit_pfh\r\n    ,ValTit_pfh\r\n    ,TipCol_pfh\r\n    ,NumCad_pfh\r\n    ,CodCal_pfh\r\n    ,TipCal_pfh\r\n    ,IniPer_pfh\r\n    ,IniFer_pfh\r\n    ,DatDem_pfh\r\n    ,CodDep_pfh\r\n    ,CodSin_pfh\r\n    ,RatGps_pfh\r\n    ,ObsTit_pfh\r\n    ,StsOpr_pfh\r\n    ,TipAgr_pfh\r\n    ,CodRed_pfh\r\n    ,CtaFin_pfh\r\n    ,CodNtg_pfh\r\n    ,CodCcu_pfh\r\n    ,CodRat_pfh\r\n    ,OriGps_pfh\r\n    ,CodOem_pfh\r\n    ,DatEnt_pfh\r\n    ,DatEmi_pfh\r\n    ,ModPag_pfh\r\n    ,FilSap_pfh\r\n    ,GruCon_pfh\r\n    ,CodRec_pfh\r\n    ,TitTer_pfh\r\n    ,CodUsu_pfh\r\n    ,CodBan_pfh\r\n    ,CodAge_pfh\r\n    ,NumTit_pfh\r\n    ,IdProc_pfh\r\n    ,TipOpe_pfh\r\n    ,UsrCad_pfh\r\n    ,DtCad_pfh\r\n    ,Status_pfh\r\n    ,LogErros_pfh\r\n    ,Anexos_pfh\r\n    ,StatusTituloHCM_pfh\r\nFROM PendenciaFinanceiraHCM";

    /// <summary>
    /// The transaction goes to the base class, and every method passes UAUTransaction to Dapper, so
    /// each statement enlists in it. Nothing in this class commits or rolls back; that is left to
    /// the code that owns the transaction.
    /// </summary>
    public PendenciaFinanceiraHCMService(IDbTransaction pUAUTransaction)
      : base(pUAUTransaction)
    {
    }

    /// <summary>
    /// Statuses 0, 1 and 3 are the ones still eligible for processing; rows in status 2 are
    /// excluded.
    /// </summary>
    public IEnumerable<IPendenciaFinanceiraHCM> ObtenhaPendFinanceiraNaoProcessadas() => this.UAUConnection.Query<PendenciaFinanceiraHCM>((this.SelectNaoProcessadas + "\r\nWHERE\r\n    Status_pfh IN (0, 1, 3)"), (object) null, this.UAUTransaction, true, new int?(), new CommandType?());

    /// <summary>
    /// Only parent rows that match both the process id and the HCM company are removed. Unlike
    /// Excluir, this deletes no split or payment rows. The affected-row count from Execute is
    /// discarded, so a call that matches nothing returns normally.
    /// </summary>
    public void Delete(string idProc, string numEmp) => this.UAUConnection.Execute("DELETE FROM PendenciaFinanceiraHCM WHERE IdProc_pfh = @IdProc AND EmpresaHCM_pfh = @NumEmp", (object) new
    {
      IdProc = idProc,
      NumEmp = numEmp
    }, this.UAUTransaction, new int?(), new CommandType?());

    /// <summary>
    /// The date arrives as a string and is compared with DhiPen_pfh, so the match follows SQL
    /// Server's conversion rules for that column's type rather than any .NET parsing.
    /// </summary>
    public int GetIdTabelaPendencia(
      string numTit,
      string numEmp,
      string dhipen,
      string tipTit,
      string codFor)
    {
      // QueryFirst throws when no row matches these five keys. When several rows match, only the
      // first is returned.
      return this.UAUConnection.QueryFirst<int>("SELECT Num_pfh FROM PendenciaFinanceiraHCM WHERE NumTit_pfh = @NumTit AND DhiPen_pfh = @Dhipen AND EmpresaHCM_pfh = @NumEmp AND TipTit_pfh = @Tiptit AND CodFor_pfh = @CodFor", (object) new
      {
        NumTit = numTit,
        NumEmp = numEmp,
        Dhipen = dhipen,
        Tiptit = tipTit,
        CodFor = codFor
      }, this.UAUTransaction, new int?(), new CommandType?());
    }

    /// <summary>
    /// Marks parent rows as status 1 and stores one message for each row. It does this with a
    /// single UPDATE joined to an inline VALUES table, so the whole dictionary costs one round trip
    /// whatever its size.
    /// </summary>
    public void RegistreLogAtencao(Dictionary<int, string> logs)
    {
      // An empty VALUES list would make the generated UPDATE invalid SQL, so null or empty input
      // returns without touching the database.
      if (logs == null || !((IEnumerable<KeyValuePair<int, string>>) logs).Any<KeyValuePair<int, string>>())
        return;
      // Each entry becomes one row of the VALUES table. For example, key 5 with message "bad
      // value" produces (5, 'bad value'), followed by a comma and the line break that AppendLine
      // adds.
      StringBuilder stringBuilder = new StringBuilder();
      foreach (KeyValuePair<int, string> log in logs)
      {
        stringBuilder.Append("(");
        // The key is an int, so its text is a bare numeric literal that SQL Server compares with
        // Num_pfh without quoting.
        stringBuilder.Append(log.Key.ToString());
        // This opens the quoted message. A null value in the dictionary makes the Replace that
        // follows throw NullReferenceException, before any SQL is sent.
        stringBuilder.Append(", '");
        // The message is pasted straight into a SQL string literal, so every single quote is
        // doubled to keep the literal closed where intended. For example, "it's" becomes "it''s".
        stringBuilder.Append(log.Value.Replace("\u0027", "\u0027\u0027"));
        stringBuilder.AppendLine("\u0027),");
      }
      // At this point the text holds every row, and the last row still carries its separator. The
      // checks below remove that separator.
      string str = stringBuilder.ToString();
      // The log values are built as rows like "(5, 'msg'),\r\n". Cutting three characters drops
      // the final ",\r\n" and keeps the closing parenthesis, so "(5, 'msg'),\r\n" becomes "(5,
      // 'msg')". The else branch handles a builder that ends without the newline.
      if (str.EndsWith("),\r\n"))
        str = str.Substring(0, str.Length - 3);
      else if (str.EndsWith("),"))
        str = str.Substring(0, str.Length - 1);
      // The key of each pair is matched against Num_pfh, so keys must be ids of
      // PendenciaFinanceiraHCM rows. Matched rows get Status_pfh = 1 and the message as
      // LogErros_pfh, overwriting any earlier log.
      string sql = "update PendenciaFinanceiraHCM set Status_pfh = 1, LogErros_pfh = xa.b from PendenciaFinanceiraHCM p inner join ( SELECT * FROM ( VALUES " + str + " ) AS X(a,b)) xa on xa.a = p.Num_pfh";
      // No parameters are passed, because every value is already in the SQL text. Keys that match
      // no Num_pfh drop out of the inner join and are ignored without error. Duplicate keys cannot
      // occur, since they come from a dictionary.
      this.UAUConnection.Execute(sql, (object) null, this.UAUTransaction, new int?(), new CommandType?());
    }

    /// <summary>
    /// Writes the same status 1 and message as RegistreLogAtencao, but on split rows chosen by
    /// their parent id. The parent rows themselves are left unchanged.
    /// </summary>
    public void RegistreLogAtencaoComRateio(Dictionary<int, string> logs)
    {
      // Same empty-input guard as RegistreLogAtencao; an empty VALUES list cannot be executed.
      if (logs == null || !((IEnumerable<KeyValuePair<int, string>>) logs).Any<KeyValuePair<int, string>>())
        return;
      // The builder produces the same VALUES rows as in RegistreLogAtencao. Only the target table
      // and the join column of the UPDATE differ.
      StringBuilder stringBuilder = new StringBuilder();
      foreach (KeyValuePair<int, string> log in logs)
      {
        stringBuilder.Append("(");
        stringBuilder.Append(log.Key.ToString());
        stringBuilder.Append(", '");
        stringBuilder.Append(log.Value.Replace("\u0027", "\u0027\u0027"));
        stringBuilder.AppendLine("\u0027),");
      }
      string str = stringBuilder.ToString();
      // Same trimming as RegistreLogAtencao: the last row keeps its ")" and loses the trailing
      // ",\r\n".
      if (str.EndsWith("),\r\n"))
        str = str.Substring(0, str.Length - 3);
      else if (str.EndsWith("),"))
        str = str.Substring(0, str.Length - 1);
      // Here the keys are parent ids, matched against Numpfh_pfhr, so every split of a listed
      // parent receives the same message. Splits already in status 2 keep their state.
      string sql = "update PendenciaFinanceiraHCMRateio set Status_pfhr = 1, LogErros_pfhr = xa.b from PendenciaFinanceiraHCMRateio p inner join ( SELECT * FROM ( VALUES " + str + " ) AS X(a,b)) xa on xa.a = p.Numpfh_pfhr WHERE Status_pfhr <> 2";
      // One UPDATE runs per call. A parent id that has no splits matches nothing and is skipped
      // without error.
      this.UAUConnection.Execute(sql, (object) null, this.UAUTransaction, new int?(), new CommandType?());
    }

    /// <summary>
    /// Marks individual splits as status 1 and then raises that status to their parents. The two
    /// statements run one after the other in the same transaction.
    /// </summary>
    public void RegistreLogAtencaoRateio(Dictionary<int, string> logs)
    {
      // Same empty-input guard; no statement runs for null or empty input.
      if (logs == null || !((IEnumerable<KeyValuePair<int, string>>) logs).Any<KeyValuePair<int, string>>())
        return;
      // Same VALUES construction as the two methods above. Here the keys must be Num_pfhr values
      // of split rows.
      StringBuilder stringBuilder = new StringBuilder();
      foreach (KeyValuePair<int, string> log in logs)
      {
        stringBuilder.Append("(");
        stringBuilder.Append(log.Key.ToString());
        stringBuilder.Append(", '");
        stringBuilder.Append(log.Value.Replace("\u0027", "\u0027\u0027"));
        stringBuilder.AppendLine("\u0027),");
      }
      string str = stringBuilder.ToString();
      // Same trimming of the final ",\r\n" as in the other log methods.
      if (str.EndsWith("),\r\n"))
        str = str.Substring(0, str.Length - 3);
      else if (str.EndsWith("),"))
        str = str.Substring(0, str.Length - 1);
      // Here the keys are split ids, matched against Num_pfhr. Splits in status 2 are left
      // unchanged.
      string sql1 = "update PendenciaFinanceiraHCMRateio set Status_pfhr = 1, LogErros_pfhr = xa.b from PendenciaFinanceiraHCMRateio p inner join ( SELECT * FROM ( VALUES " + str + " ) AS X(a,b)) xa on xa.a = p.Num_pfhr WHERE Status_pfhr <> 2";
      // The split update runs first, so the propagation query below already sees the splits it
      // just set to status 1.
      this.UAUConnection.Execute(sql1, (object) null, this.UAUTransaction, new int?(), new CommandType?());
      // This runs after the split update so the split errors just written propagate upward. Any
      // parent with at least one split in status 1 is set to 1 as well. Rows already at 1 are
      // skipped, so the statement only touches rows that change.
      string sql2 = "UPDATE PendenciaFinanceiraHCM \r\nSET Status_pfh = 1 \r\nWHERE Status_pfh <> 1 AND Num_pfh IN (SELECT distinct Numpfh_pfhr from PendenciaFinanceiraHCMRateio where Status_pfhr = 1)";
      // The propagation is not limited to the parents of this call's keys. It moves every parent
      // that has any split at status 1, including parents at status 2 or 3.
      this.UAUConnection.Execute(sql2, (object) null, this.UAUTransaction, new int?(), new CommandType?());
    }

    /// <summary>
    /// For the process data, COALESCE prefers the parent's own payment row and falls back to the
    /// split's. The two group columns are returned separately, as GrupoPfhp and GrupoPfhpRateio. A
    /// parent without splits still yields one row, with null split data.
    /// </summary>
    public IEnumerable<IIdentificadorPendenciaHcmDto>
      VerificaSeExisteRegistroEPendencia(
      short numEmp,
      int codFil,
      short codCif,
      short tipCol,
      int numCad,
      int codCal,
      DateTime inicioFerias,
      DateTime dataDemissao)
    {
      // The parent is joined to its splits by title number. One parent with several splits yields
      // one row per split, each with the split's payment data.
      IEnumerable<IdentificadorPendenciaHcmDto> source = this.UAUConnection.Query<IdentificadorPendenciaHcmDto>("\r\n            SELECT\r\n                pfh.Num_pfh AS NumPfh,\r\n                pfh.TipCol_pfh AS TipCol,\r\n                pfh.NumCad_pfh AS NumCad,\r\n                pfh.CodCif_pfh AS CodCif,\r\n                pfh.CodCal_pfh AS CodCal,\r\n                pfhpPendGeral.Grupo_pfhp AS GrupoPfhp,\r\n                pfhpPendRateio.Grupo_pfhp AS GrupoPfhpRateio,\r\n                pfh.FilialHCM_pfh AS CodFil,\r\n                pfh.IniFer_pfh AS IniFer,\r\n                pfh.DatDem_pfh AS DatDem,\r\n                COALESCE(pfhpPendGeral.EmpresaProc_pfhp, pfhpPendRateio.EmpresaProc_pfhp) AS EmpresaProc,\r\n                COALESCE(pfhpPendGeral.ObraProc_pfhp, pfhpPendRateio.ObraProc_pfhp) AS ObraProc,\r\n                COALESCE(pfhpPendGeral.NumProc_pfhp, pfhpPendRateio.NumProc_pfhp) AS ProcGerado,\r\n                pfh.NumTit_pfh\r\n            FROM PendenciaFinanceiraHCM pfh\r\n                LEFT JOIN PendenciaFinanceiraHCMRateio pfhr ON pfhr.NumTit_pfhr = pfh.NumTit_pfh\r\n                LEFT JOIN PendenciaFinanceiraHCMPagamento pfhpPendGeral ON pfhpPendGeral.NumPfh_pfhp = pfh.Num_pfh\r\n                LEFT JOIN PendenciaFinanceiraHCMPagamento pfhpPendRateio ON pfhpPendRateio.NumPfhr_pfhp = pfhr.Num_pfhr\r\n            WHERE   pfh.EmpresaHCM_pfh = @NumEmp\r\n                AND pfh.FilialHCM_pfh = @CodFil\r\n                AND pfh.CodCif_pfh = @CodCif\r\n                AND pfh.TipCol_pfh = @TipCol\r\n                AND pfh.NumCad_pfh = @NumCad\r\n                AND pfh.CodCal_pfh = @CodCal\r\n                AND pfh.IniFer_pfh = @inicioFerias\r\n                AND pfh.DatDem_pfh = @dataDemissao", (object) new
      {
        // inicioFerias and dataDemissao are DateTime values compared with IniFer_pfh and
        // DatDem_pfh by equality. Any time part must therefore equal the stored value for a row to
        // match.
        NumEmp = numEmp,
        CodFil = codFil,
        CodCif = codCif,
        TipCol = tipCol,
        NumCad = numCad,
        CodCal = codCal,
        inicioFerias = inicioFerias,
        dataDemissao = dataDemissao
      }, this.UAUTransaction, true, new int?(), new CommandType?());
      // Query is buffered here, so an empty result is returned as a new empty list and callers
      // never receive null.
      return !(source != null && source.Any<IdentificadorPendenciaHcmDto>()) ? (IEnumerable<IIdentificadorPendenciaHcmDto>) new List<IdentificadorPendenciaHcmDto>() : (IEnumerable<IIdentificadorPendenciaHcmDto>) source;
    }

    /// <summary>
    /// Appends filters to the query from BuildQueryPendenciasConfirmadas and maps each result row
    /// into three objects: the payment row with its lookups, the parent and the split.
    /// </summary>
    public IEnumerable<IPendenciaConfirmadaDto> ObterPendenciasConfirmadas(
      int empresaIefh,
      IEnumerable<int?> codPes,
      int? codCal,
      DateTime dataInicio,
      DateTime dataFim,
      int tipoData)
    {
      // "PAGAMENTO" makes the date filter COALESCE the parent and split columns, matching the PFH
      // and PFHR aliases of this query.
      string sql1 = PendenciaFinanceiraHCMService.TrataDataPendencia(tipoData, "PAGAMENTO");
      // The date fragment is computed first but appended last, after the company, person and
      // calculation filters.
      StringBuilder sql2 = new StringBuilder();
      // empresaIefh is used twice. Here it narrows the joins and the process subquery, and the
      // condition appended below drops rows whose parent has another company. Passing 0 therefore
      // does not list every company: that condition then keeps only rows whose Empresa_pfh is 0.
      PendenciaFinanceiraHCMService.BuildQueryPendenciasConfirmadas(empresaIefh, sql2);
      // Because of pfhAUX, the company is checked on whichever parent was joined.
      // BuildQueryPendenciasConfirmadas only filters inside its joins.
      sql2.AppendLine(" AND COALESCE(PFH.Empresa_pfh, pfhAUX.Empresa_pfh) = @EmpresaIefh");
      // codPes is inlined as a comma-separated list. A null element would leave an empty slot in
      // the IN list, so callers pass only values.
      if (codPes.Any<int?>())
      {
        // The values are written as plain numbers, so 4, 9 and 12 give "4,9,12". This filter does
        // not go through a parameter.
        string str = string.Join<int?>(",", codPes);
        sql2.AppendLine(" AND (Cod_pes IN (" + str + "))");
      }
      int? nullable = codCal;
      // A null codCal adds no condition. Otherwise the calculation code comes from the direct
      // parent, or from the split's own column when no direct parent was joined.
      if ((nullable.HasValue ? 1 : 0) != 0)
        sql2.AppendLine(" AND COALESCE(PFH.CodCal_pfh, PFHR.CodCal_pfhr) = @CodCal");
      // Like the calculation filter, the date filter reads the direct parent's column when present
      // and the split's otherwise, never pfhAUX's.
      sql2.Append(" AND ").AppendLine(sql1);
      // splitOn "Num_pfh,Num_pfhr" cuts each row into three by column name. Columns before Num_pfh
      // fill PendenciaConfirmadaDto, Num_pfh up to Num_pfhr fills PendenciaFinanceiraHCM, and
      // Num_pfhr onward fills PendenciaFinanceiraHCMRateio. Reordering the select list in
      // BuildQueryPendenciasConfirmadas changes what each object receives.
      return (IEnumerable<IPendenciaConfirmadaDto>) this.UAUConnection.Query<PendenciaConfirmadaDto, PendenciaFinanceiraHCM, PendenciaFinanceiraHCMRateio, PendenciaConfirmadaDto>(sql2.ToString(), (Func<PendenciaConfirmadaDto, PendenciaFinanceiraHCM, PendenciaFinanceiraHCMRateio, PendenciaConfirmadaDto>) ((pfhp, pfh, pfhr) =>
      {
        // Dapper gives null for a later object when its first column is null. PendenciaItemRateio
        // is therefore null for payment rows tied directly to a parent, and PendenciaPrincipal is
        // null when neither parent path joined.
        pfhp.PendenciaPrincipal = (IPendenciaFinanceiraHCM) pfh;
        pfhp.PendenciaItemRateio = (IPendenciaFinanceiraHCMRateio) pfhr;
        return pfhp;
      }), (object) new
      {
        // DataInicio and DataFim feed the BETWEEN added by TrataDataPendencia. EmpresaIefh and
        // CodCal match the @ markers appended above.
        EmpresaIefh = empresaIefh,
        CodPes = codPes,
        CodCal = codCal,
        DataInicio = dataInicio,
        DataFim = dataFim
      }, this.UAUTransaction, true, "Num_pfh,Num_pfhr", new int?(), new CommandType?());
    }

    /// <summary>
    /// This only appends text and never runs SQL. When empresaIefh is nonzero, the company is
    /// written into four places: the PFH join, the pfhAUX join and both branches of the process
    /// subquery.
    /// </summary>
    private static void BuildQueryPendenciasConfirmadas(
      int empresaIefh,
      StringBuilder queryBuilder)
    {
      // This builds the confirmed-payment query up to and including its WHERE clause. Callers
      // append further conditions, each starting with AND.
      queryBuilder.AppendLine("SELECT \r\n\tPFHP.*,");
      // The electronic form and type come from LEFT JOINs that also match the bank number. A form
      // or type code stored for a different bank gives nulls here.
      queryBuilder.AppendLine("\tfpe.Num_fpe AS NumFormaPgto,");
      queryBuilder.AppendLine("\ttpe.Num_tpe AS NumTipoPgto,");
      queryBuilder.AppendLine("\tfpe.DescricaoForma_fpe AS DescFormaPgto,");
      queryBuilder.AppendLine("\ttpe.DescricaoTipo_tpe AS DescTipoPg,");
      queryBuilder.AppendLine("\tDadosProc.ChqNome_Proc,");
      queryBuilder.AppendLine("\tCASE");
      // StatusProc turns the installment status from DadosProc into a label. Any value outside 0
      // to 3 falls to the ELSE label.
      queryBuilder.AppendLine("\t\tWHEN DadosProc.StatusParc_Proc = 0 THEN \u00270 - A pagar\u0027");
      queryBuilder.AppendLine("\t\tWHEN DadosProc.StatusParc_Proc = 1 THEN \u00271 - Em emiss\u00E3o\u0027");
      // A NULL status means no process row was found in either branch of DadosProc. Such rows are
      // shown as paid, the same label the ContasPagas branch gets through its fixed 2.
      queryBuilder.AppendLine("\t\tWHEN DadosProc.StatusParc_Proc IS NULL OR DadosProc.StatusParc_Proc = 2 THEN \u00272 - Pago\u0027");
      queryBuilder.AppendLine("\t\tWHEN DadosProc.StatusParc_Proc = 3 THEN \u00273 - Enviado para banco\u0027");
      queryBuilder.AppendLine("\t\tELSE \u0027Status desconhecido\u0027");
      queryBuilder.AppendLine("\tEND AS StatusProc,");
      queryBuilder.AppendLine("\tCASE");
      // TipoPendencia tells whether the payment row belongs to a split. A null NumPfhr_pfhp means
      // the row points straight at a parent.
      queryBuilder.AppendLine("\t\tWHEN PFHP.NumPfhr_pfhp is null THEN \u00270 - Pend\u00EAncia sem rateio\u0027");
      queryBuilder.AppendLine("\t\tELSE \u00271 - Pend\u00EAncia com rateio\u0027");
      queryBuilder.AppendLine("\tEND AS TipoPendencia,");
      queryBuilder.AppendLine("\tCASE");
      // A CodDep of 0 means the entry belongs to the employee; any other value selects the
      // dependent's person record.
      queryBuilder.AppendLine("\t\tWHEN COALESCE(PFH.CodDep_pfh,CodDep_pfhr) = 0 THEN Pessoa.cod_pes");
      queryBuilder.AppendLine("\t\tELSE PessoaDep.cod_pes");
      queryBuilder.AppendLine("\tEND AS Cod_pes,");
      queryBuilder.AppendLine("\tCASE");
      // The name uses the same test as Cod_pes, so both columns always come from the same person
      // row.
      queryBuilder.AppendLine("\t\tWHEN COALESCE(PFH.CodDep_pfh,CodDep_pfhr) = 0 THEN Pessoa.nome_pes");
      queryBuilder.AppendLine("\t\tELSE PessoaDep.nome_pes");
      queryBuilder.AppendLine("\tEND AS Nome_pes,");
      // The supplier comes from the payment row's own CodForn_pfhp and does not depend on the
      // employee or dependent above.
      queryBuilder.AppendLine("\tpfor.Nome_pes AS Nome_Fornecedor,");
      // Parent columns are read from PFH when the payment row points to a parent, and from pfhAUX
      // when it points to a split. This Num_pfh column is also where the callers' Dapper mapping
      // starts the second object.
      queryBuilder.AppendLine("\tCOALESCE(PFH.Num_pfh,pfhAUX.Num_pfh) AS Num_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.Anexos_pfh,pfhAUX.Anexos_pfh) AS Anexos_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.EmpresaHCM_pfh,pfhAUX.EmpresaHCM_pfh) AS EmpresaHCM_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.FilialHCM_pfh,pfhAUX.FilialHCM_pfh) AS FilialHCM_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.CodCcu_pfh,pfhAUX.CodCcu_pfh) AS CodCcu_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.TipTit_pfh,pfhAUX.TipTit_pfh) AS TipTit_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.CodCif_pfh,pfhAUX.CodCif_pfh) AS CodCif_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.ValTit_pfh,pfhAUX.ValTit_pfh) AS ValTit_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.NumTit_pfh,pfhAUX.NumTit_pfh) AS NumTit_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.TipCol_pfh,pfhAUX.TipCol_pfh) AS TipCol_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.NumCad_pfh,pfhAUX.NumCad_pfh) AS NumCad_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.CodCal_pfh,pfhAUX.CodCal_pfh) AS CodCal_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.TipCal_pfh,pfhAUX.TipCal_pfh) AS TipCal_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.DatEnt_pfh,pfhAUX.DatEnt_pfh) AS DatEnt_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.DatEmi_pfh,pfhAUX.DatEmi_pfh) AS DatEmi_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.VncTit_pfh,pfhAUX.VncTit_pfh) AS VncTit_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.CodRat_pfh,pfhAUX.CodRat_pfh) AS CodRat_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.IdProc_pfh,pfhAUX.IdProc_pfh) AS IdProc_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.TipOpe_pfh,pfhAUX.TipOpe_pfh) AS TipOpe_pfh,");
      queryBuilder.AppendLine("\tCAST(COALESCE(PFH.DhiPen_pfh,pfhAUX.DhiPen_pfh) AS datetime) AS DhiPen_pfh,");
      queryBuilder.AppendLine("\tCOALESCE(PFH.DtCad_pfh,pfhAUX.DtCad_pfh) AS DtCad_pfh,");
      // Split columns come from PFHR alone and are null for payment rows tied directly to a
      // parent. Num_pfhr starts the third mapped object.
      queryBuilder.AppendLine("\tPFHR.Num_pfhr,");
      queryBuilder.AppendLine("\tPFHR.NumPfh_pfhr,");
      queryBuilder.AppendLine("\tPFHR.CodCcu_pfhr,");
      queryBuilder.AppendLine("\tPFHR.TipTit_pfhr,");
      queryBuilder.AppendLine("\tPFHR.CodCif_pfhr,");
      queryBuilder.AppendLine("\tPFHR.ValRat_pfhr,");
      queryBuilder.AppendLine("\tPFHR.NumTit_pfhr,");
      queryBuilder.AppendLine("\tPFHR.TipCol_pfhr,");
      queryBuilder.AppendLine("\tPFHR.NumCad_pfhr,");
      queryBuilder.AppendLine("\tPFHR.CodCal_pfhr,");
      queryBuilder.AppendLine("\tPFHR.DatEnt_pfhr,");
      queryBuilder.AppendLine("\tPFHR.DatEmi_pfhr,");
      queryBuilder.AppendLine("\tPFHR.VncTit_pfhr,");
      queryBuilder.AppendLine("\tPFHR.CodRat_pfhr,");
      queryBuilder.AppendLine("\tCAST(DhiPen_pfhr AS datetime) AS DhiPen_pfhr,");
      queryBuilder.AppendLine("\tPFHR.DtCad_pfhr");
      // The payment table drives the query. Each result row stands for one payment row, repeated
      // only when a later join matches several rows.
      queryBuilder.AppendLine("FROM PendenciaFinanceiraHCMPagamento PFHP");
      queryBuilder.AppendLine("\tLEFT JOIN FormaPagamentoEletronico fpe ON");
      queryBuilder.AppendLine("\t\tpfhp.FormaPgto_pfhp = fpe.CodForma_fpe AND pfhp.NumeroBanco_pfhp = fpe.NumBanco_fpe");
      queryBuilder.AppendLine("\tLEFT JOIN TipoPagamentoEletronico tpe ON");
      queryBuilder.AppendLine("\t\tpfhp.TipoPgto_pfhp = tpe.CodTipo_tpe AND pfhp.NumeroBanco_pfhp = tpe.NumBanco_tpe");
      // The status-2 test sits in the ON clause. A payment row whose parent has another status
      // therefore survives this join with null PFH columns, and the final WHERE decides whether it
      // is kept.
      queryBuilder.AppendLine("\tLEFT JOIN PendenciaFinanceiraHCM PFH ON ");
      queryBuilder.AppendLine("\t\tPFHP.NumPfh_pfhp = PFH.Num_pfh AND ");
      queryBuilder.AppendLine("\t\tPFH.Status_pfh = 2");
      // An empresaIefh of 0 means no company filter. Because the value is an int, it is appended
      // directly as a number.
      if (empresaIefh != 0)
        queryBuilder.AppendLine("\t\t AND PFH.Empresa_pfh = " + (object) empresaIefh);
      // Splits follow the same pattern: only status-2 splits join, and payment rows of other
      // splits get null PFHR columns.
      queryBuilder.AppendLine("\tLEFT JOIN PendenciaFinanceiraHCMRateio PFHR ON ");
      queryBuilder.AppendLine("\t\tPFHP.NumPfhr_pfhp = PFHR.Num_pfhr AND ");
      queryBuilder.AppendLine("\t\tPFHR.Status_pfhr = 2");
      // pfhAUX reaches the parent through the split. It joins only when the payment row has no
      // direct parent (NumPfh_pfhp IS NULL), so the COALESCE(PFH..., pfhAUX...) columns take the
      // parent fields from whichever path applies.
      queryBuilder.AppendLine("\tLEFT JOIN PendenciaFinanceiraHCM pfhAUX ON ");
      queryBuilder.AppendLine("\t\tpfhAUX.Num_pfh = PFHR.NumPfh_pfhR AND ");
      // With a company filter, this line ends with "AND" so the following IS NULL condition still
      // completes the ON clause.
      if (empresaIefh != 0)
        queryBuilder.AppendLine("\t\tpfhAUX.Empresa_pfh = " + (object) empresaIefh + " AND ");
      queryBuilder.AppendLine("\t\tPFHP.NumPfh_pfhp IS NULL");
      // The employee link takes the company from whichever parent joined. Its type and
      // registration number, however, fall back to the split's own columns rather than to
      // pfhAUX's.
      queryBuilder.AppendLine("\tLEFT JOIN PessoasVinculoHCM ON");
      queryBuilder.AppendLine("\t\tCOALESCE(PFH.EmpresaHCM_pfh,pfhAUX.EmpresaHCM_pfh) = empresaHCM_pvh AND ");
      queryBuilder.AppendLine("\t\tCOALESCE(PFH.TipCol_pfh,TipCol_pfhr) = TipoHCM_pvh AND ");
      queryBuilder.AppendLine("\t\tCOALESCE(PFH.NumCad_pfh,NumCad_pfhr) = NumCadHCM_pvh");
      // The dependent row is found through the employee link and through the dependent code of the
      // parent or split. Its person record is used only when that code is not 0.
      queryBuilder.AppendLine("\tLEFT JOIN PessoasVinculoHCMDep ON");
      queryBuilder.AppendLine("\t\tNum_pvh = NumPvh_pvhd AND ");
      queryBuilder.AppendLine("\t\tCOALESCE(PFH.CodDep_pfh,CodDep_pfhr) = CodDepHCM_pvhd");
      // Pessoa is the employee's person record, PessoaDep the dependent's and pfor the supplier's.
      // All three are LEFT JOINs, so a missing link gives null names instead of dropping the row.
      queryBuilder.AppendLine("\tLEFT JOIN PESSOAS Pessoa ON");
      queryBuilder.AppendLine("\t\tCodPes_pvh = Pessoa.Cod_pes");
      queryBuilder.AppendLine("\tLEFT JOIN PESSOAS pfor ON");
      queryBuilder.AppendLine("\t\tpfhp.CodForn_pfhp = pfor.Cod_pes");
      queryBuilder.AppendLine("\tLEFT JOIN PESSOAS PessoaDep ON");
      queryBuilder.AppendLine("\t\tCodPes_pvhd = PessoaDep.Cod_pes");
      // DadosProc brings open installments and paid entries into one shape, keyed by company,
      // Obra_Proc and process number. A payment row can then be matched to its process in either
      // state.
      queryBuilder.AppendLine("\tLEFT JOIN (");
      queryBuilder.AppendLine("\t\tSELECT");
      queryBuilder.AppendLine("\t\t\tDados_Proc.Empresa_proc AS Empresa,");
      queryBuilder.AppendLine("\t\t\tDados_Proc.Obra_Proc AS Obra_Proc,");
      queryBuilder.AppendLine("\t\t\tDados_Proc.Num_Proc AS Num_Proc,");
      queryBuilder.AppendLine("\t\t\tDados_Proc.CodForn_Proc AS CodForn_Proc,");
      queryBuilder.AppendLine("\t\t\tParc_Proc.ChqNome_Proc AS ChqNome_Proc,");
      queryBuilder.AppendLine("\t\t\tParc_Proc.StatusParc_proc AS StatusParc_Proc");
      queryBuilder.AppendLine("\t\tFROM");
      queryBuilder.AppendLine("\t\t\tDados_Proc");
      // Parc_Proc rows are joined on the full process key, so a process yields one DadosProc row
      // for each installment that passes the filter below.
      queryBuilder.AppendLine("\t\tINNER JOIN Parc_Proc ON");
      queryBuilder.AppendLine("\t\t\tDados_Proc.Empresa_proc = Parc_Proc.Empresa_proc AND ");
      queryBuilder.AppendLine("\t\t\tDados_Proc.Obra_Proc = Parc_Proc.Obra_Proc AND ");
      queryBuilder.AppendLine("\t\t\tDados_Proc.Num_Proc = Parc_Proc.Num_Proc");
      queryBuilder.AppendLine("\t\tWHERE");
      // Open installments come from Parc_Proc, excluding status 2. Paid ones come from ContasPagas
      // with a constant status 2, so a process appears once per source row in the UNION ALL.
      queryBuilder.AppendLine("\t\t\tParc_Proc.StatusParc_proc <> 2 ");
      // The open-installment branch is narrowed to the company only when one was given. The paid
      // branch below gets the same treatment.
      if (empresaIefh != 0)
        queryBuilder.AppendLine("\t\t\t AND Dados_Proc.Empresa_proc = " + (object) empresaIefh);
      queryBuilder.AppendLine("\t\tUNION ALL");
      queryBuilder.AppendLine("\t\tSELECT");
      queryBuilder.AppendLine("\t\t\tContasPagas.Empresa_pag AS Empresa,");
      queryBuilder.AppendLine("\t\t\tContasPagas.ObraProc_Pag AS Obra_Proc,");
      queryBuilder.AppendLine("\t\t\tContasPagas.NumProc_Pag AS Num_Proc,");
      queryBuilder.AppendLine("\t\t\tContasPagas.CodForn_Pag AS CodForn_Proc,");
      queryBuilder.AppendLine("\t\t\tContasPagas.ChqNome_Pag AS ChqNome_Proc,");
      queryBuilder.AppendLine("\t\t\t2 AS StatusParc_Proc");
      queryBuilder.AppendLine("\t\tFROM");
      queryBuilder.AppendLine("\t\t\tContasPagas");
      // Without a company filter, the paid branch reads every ContasPagas row. The join below
      // still keeps only the rows that match a payment row.
      if (empresaIefh != 0)
      {
        queryBuilder.AppendLine("\t\tWHERE");
        queryBuilder.AppendLine("\t\t\tContasPagas.Empresa_pag = " + (object) empresaIefh);
      }
      // A payment row is repeated once for every DadosProc row with the same three keys. For
      // example, two open installments of one process give two result rows, each with its own
      // StatusProc.
      queryBuilder.AppendLine("\t\t) DadosProc ON");
      queryBuilder.AppendLine("\t\t\tDadosProc.Num_Proc = pfhp.NumProc_pfhp AND ");
      queryBuilder.AppendLine("\t\t\tDadosProc.Obra_Proc = pfhp.ObraProc_pfhp AND ");
      queryBuilder.AppendLine("\t\t\tDadosProc.Empresa = pfhp.EmpresaProc_pfhp");
      queryBuilder.AppendLine("WHERE");
      // A row is kept only when the direct parent join or the split join matched a row in status 2
      // ("Processo gerado"). Payment rows linked to neither are dropped.
      queryBuilder.AppendLine("\tCOALESCE(PFH.Status_pfh, Status_pfhr) = 2");
    }

    /// <summary>
    /// Lists parents still open (statuses 0, 1 and 3) for one company as untyped rows. Person,
    /// status label, group and payment-method columns are joined in.
    /// </summary>
    public IEnumerable<object> ObtemPendenciasPaiPendentes(
      int empresaIefh,
      IEnumerable<int?> codPes,
      int? codCal,
      DateTime dataInicio,
      DateTime dataFim,
      int tipoData)
    {
      StringBuilder sql = new StringBuilder();
      // The payment join takes only rows tied to the parent itself (NumPfhr_pfhp IS NULL), so a
      // split's payment data never appears here. A parent with several such payment rows appears
      // once per row.
      sql.AppendLine("\r\n                SELECT\r\n                    EmpresaHCM_pfh,\r\n                    FilialHCM_pfh,\r\n                    CodCcu_pfh,\r\n                    TipTit_pfh,\r\n                    CodCif_pfh,\r\n                CASE\r\n                    WHEN CodDep_pfh = 0 THEN Pessoa.cod_pes\r\n                    ELSE PessoaDep.cod_pes\r\n                END AS Cod_pes,\r\n                CASE\r\n                    WHEN CodDep_pfh = 0 THEN Pessoa.nome_pes\r\n                    ELSE PessoaDep.nome_pes\r\n                END AS Nome_pes,\r\n                    ValTit_pfh,\r\n                    NumTit_pfh,\r\n                    TipCol_pfh,\r\n                    NumCad_pfh,\r\n                    CodCal_pfh,\r\n                    TipCal_pfh,\r\n                    DatEnt_pfh,\r\n                    DatEmi_pfh,\r\n                    VncTit_pfh,\r\n                    CodRat_pfh,\r\n                    IdProc_pfh,\r\n                    TipOpe_pfh,\r\n                    CAST(DhiPen_pfh AS datetime) AS DhiPen_pfh,\r\n                    DtCad_pfh,\r\n                    Num_pfh,\r\n                    case\r\n                        when status_pfh = 0 then \u00270 - Pendente\u0027\r\n                        when status_pfh = 1 then \u00271 - Erro ao gerar processo\u0027\r\n                        when status_pfh = 2 then \u00272 - Processo gerado\u0027\r\n                        when status_pfh = 3 then \u00273 - Processo exclu\u00EDdo\u0027\r\n                    end as Status_pfh,\r\n                    LogErros_pfh AS LogErros_pfh,\r\n                    Anexos_pfh AS Anexos_pfh,\r\n                    Grupo_pfhp AS Grupo,\r\n                    PessoaPag.Cod_pes AS CodFornecedor,\r\n                    PessoaPag.Nome_pes AS Fornecedor,\r\n                    NumeroBanco_pfhp AS Banco,\r\n                    ContaBanco_pfhp AS Conta,\r\n                    ConvenioConta_pfhp AS Convenio,\r\n                    TipoChq_pfhp AS TipoEmissao,\r\n                    Num_fpe AS NumFormaPgto,\r\n                    CodForma_fpe AS FormaPgto,\r\n                    DescricaoForma_fpe AS DescFormaPgto,\r\n                    Num_tpe AS NumTipoPgto,\r\n                    CodTipo_tpe AS TipoPgto,\r\n                    DescricaoTipo_tpe AS DescTipoPg,\r\n                    StatusTituloHCM_pfh\r\n                FROM\r\n                    PendenciaFinanceiraHCM\r\n                LEFT JOIN PessoasVinculoHCM ON\r\n                        EmpresaHCM_pfh = empresaHCM_pvh AND\r\n                        TipCol_pfh = TipoHCM_pvh AND\r\n                        NumCad_pfh = NumCadHCM_pvh\r\n                LEFT JOIN PessoasVinculoHCMDep ON\r\n                        Num_pvh = NumPvh_pvhd\r\n                        AND CodDep_pfh = CodDepHCM_pvhd\r\n                LEFT JOIN PESSOAS Pessoa ON\r\n                        CodPes_pvh = Pessoa.Cod_pes\r\n                LEFT JOIN PESSOAS PessoaDep ON\r\n                        CodPes_pvhd = PessoaDep.Cod_pes\r\n                LEFT JOIN PendenciaFinanceiraHCMPagamento ON\r\n                        NumPfh_pfhp = Num_pfh AND NumPfhr_pfhp IS NULL\r\n                LEFT JOIN TipoPagamentoEletronico ON\r\n                        TipoPgto_pfhp = CodTipo_tpe AND NumeroBanco_pfhp = NumBanco_tpe\r\n                LEFT JOIN FormaPagamentoEletronico ON\r\n                        FormaPgto_pfhp = CodForma_fpe AND NumeroBanco_pfhp = NumBanco_fpe\r\n                LEFT JOIN PESSOAS PessoaPag ON\r\n                        CodForn_pfhp = PessoaPag.Cod_pes");
      // Only statuses 0, 1 and 3 (pending, error, process deleted, per the labels above) are
      // listed. Status 2 counts as processed.
      sql.AppendLine(" WHERE Status_pfh IN (0, 1, 3)");
      // The company test is on Empresa_pfh, not EmpresaHCM_pfh, and it is always applied; no value
      // of empresaIefh turns it off. The WHERE above reads the numeric Status_pfh column, not the
      // text label that the select list aliases with the same name.
      sql.AppendLine(" AND Empresa_pfh = @EmpresaIefh");
      // Dapper expands "IN @CodPes" into one parameter per element. An empty list skips the filter
      // entirely, so every person matches.
      if (codPes.Any<int?>())
        sql.AppendLine(" AND (Pessoa.Cod_pes IN @CodPes OR PessoaDep.Cod_pes IN @CodPes)");
      int? nullable = codCal;
      // Only a non-null calculation code narrows the result. It is tested against the parent's
      // CodCal_pfh.
      if ((nullable.HasValue ? 1 : 0) != 0)
        sql.AppendLine(" AND CodCal_pfh = @CodCal");
      // The "pfh" suffix makes the fragment use the parent's own unqualified columns. For example,
      // tipoData 2 gives "CAST(DatEmi_pfh AS DATE) BETWEEN @DataInicio AND @DataFim".
      string sql1 = PendenciaFinanceiraHCMService.TrataDataPendencia(tipoData, "pfh");
      sql.Append(" AND ").AppendLine(sql1);
      // Query<object> yields Dapper's dynamic rows. Callers read each column by its alias, such as
      // Grupo or DescFormaPgto, rather than through a typed class.
      IEnumerable<object> objects = this.UAUConnection.Query<object>(sql.ToString(), (object) new
      {
        // The property names match the @ markers in the text. CodPes is consulted only when the
        // person filter was appended.
        EmpresaIefh = empresaIefh,
        CodPes = codPes,
        CodCal = codCal,
        DataInicio = dataInicio,
        DataFim = dataFim
      }, this.UAUTransaction, true, new int?(), new CommandType?());
      // Null-coalescing guarantees callers never receive null.
      return (IEnumerable<object>) (objects ?? (IEnumerable<object>) new List<object>());
    }

    /// <summary>
    /// Lists the splits whose parent is still open for one company. Payment-method and group
    /// columns come from the split's own payment rows.
    /// </summary>
    public IEnumerable<object> ObtemRateiosPendentes(
      int empresaIefh,
      IEnumerable<int?> codPes,
      int? codCal,
      DateTime dataInicio,
      DateTime dataFim,
      int tipoData)
    {
      StringBuilder sql = new StringBuilder();
      // The dependent link uses the split's CodDep_pfhr, while the employee link uses the parent's
      // columns. The person rows are joined only so the codPes filter can test them; no person
      // column is selected.
      sql.AppendLine("\r\n                SELECT\r\n                    Num_pfhr,\r\n                    NumPfh_pfhr,\r\n                    CodRat_pfhr,\r\n                    CodCcu_pfhr,\r\n                    ValRat_pfhr,\r\n                    case\r\n                        when status_pfhr = 0 then \u00270 - Pendente\u0027\r\n                        when status_pfhr = 1 then \u00271 - Erro ao gerar processo\u0027\r\n                        when status_pfhr = 2 then \u00272 - Processo gerado\u0027\r\n                        when status_pfhr = 3 then \u00273 - Processo exclu\u00EDdo\u0027\r\n                    end as Status_pfhr,\r\n                    LogErros_pfhr AS LogErros_pfhr,\r\n                    CAST(DhiPen_pfhr AS datetime) AS DhiPen_pfhr,\r\n                    DtCad_pfhr,\r\n                    Grupo_pfhp AS Grupo,\r\n                    PessoaPag.Cod_pes AS CodFornecedor,\r\n                    PessoaPag.Nome_pes AS Fornecedor,\r\n                    NumeroBanco_pfhp AS Banco,\r\n                    ContaBanco_pfhp AS Conta,\r\n                    ConvenioConta_pfhp AS Convenio,\r\n                    TipoChq_pfhp AS TipoEmissao,\r\n                    Num_fpe AS NumFormaPgto,\r\n                    CodForma_fpe AS FormaPgto,\r\n                    DescricaoForma_fpe AS DescFormaPgto,\r\n                    Num_tpe AS NumTipoPgto,\r\n                    CodTipo_tpe AS TipoPgto,\r\n                    DescricaoTipo_tpe AS DescTipoPg\r\n                FROM\r\n                    PendenciaFinanceiraHCMRateio\r\n                INNER JOIN PendenciaFinanceiraHCM ON\r\n                        NumPfh_pfhr = Num_pfh\r\n                LEFT JOIN PessoasVinculoHCM ON\r\n                        EmpresaHCM_pfh = empresaHCM_pvh AND\r\n                        TipCol_pfh = TipoHCM_pvh AND\r\n                        NumCad_pfh = NumCadHCM_pvh\r\n                LEFT JOIN PessoasVinculoHCMDep ON\r\n                        Num_pvh = NumPvh_pvhd\r\n                        AND CodDep_pfhr = CodDepHCM_pvhd\r\n                LEFT JOIN PESSOAS Pessoa ON\r\n                        CodPes_pvh = Pessoa.Cod_pes\r\n                LEFT JOIN PESSOAS PessoaDep ON\r\n                        CodPes_pvhd  = PessoaDep.Cod_pes\r\n                LEFT JOIN PendenciaFinanceiraHCMPagamento ON\r\n                        NumPfhr_pfhp = Num_pfhr\r\n                LEFT JOIN TipoPagamentoEletronico ON\r\n                        TipoPgto_pfhp = CodTipo_tpe AND NumeroBanco_pfhp = NumBanco_tpe\r\n                LEFT JOIN FormaPagamentoEletronico ON\r\n                        FormaPgto_pfhp = CodForma_fpe AND NumeroBanco_pfhp = NumBanco_fpe\r\n                LEFT JOIN PESSOAS PessoaPag ON\r\n                        CodForn_pfhp = PessoaPag.Cod_pes");
      // The status and company filters apply to the parent row, so the splits of a processed
      // parent are excluded even if the split itself is not processed.
      sql.AppendLine(" WHERE Status_pfh IN (0, 1, 3)");
      sql.AppendLine(" AND Empresa_pfh = @EmpresaIefh");
      // The person test is ORed across employee and dependent, so a split matches if either person
      // is in the list.
      if (codPes.Any<int?>())
        sql.AppendLine(" AND (Pessoa.Cod_pes IN @CodPes OR PessoaDep.Cod_pes IN @CodPes)");
      int? nullable = codCal;
      // CodCal_pfh is the parent's calculation code. The split's own CodCal_pfhr is not consulted.
      if ((nullable.HasValue ? 1 : 0) != 0)
        sql.AppendLine(" AND CodCal_pfh = @CodCal");
      // With "pfhr", the date range is checked on the split's own date columns, such as
      // VncTit_pfhr for tipoData 0, not on the parent's.
      string sql1 = PendenciaFinanceiraHCMService.TrataDataPendencia(tipoData, "pfhr");
      sql.Append(" AND ").AppendLine(sql1);
      // These are dynamic rows again. Each one carries Num_pfhr and NumPfh_pfhr, which tie the
      // split to its parent.
      IEnumerable<object> objects = this.UAUConnection.Query<object>(sql.ToString(), (object) new
      {
        EmpresaIefh = empresaIefh,
        CodPes = codPes,
        CodCal = codCal,
        DataInicio = dataInicio,
        DataFim = dataFim
      }, this.UAUTransaction, true, new int?(), new CommandType?());
      // Null-coalescing guarantees callers never receive null.
      return (IEnumerable<object>) (objects ?? (IEnumerable<object>) new List<object>());
    }

    /// <summary>
    /// Turns a tipoData code into a date column and builds the range test around it. It only
    /// formats text and never touches the database.
    /// </summary>
    private static string TrataDataPendencia(int index, string sufixo = "")
    {
      // The result is a WHERE fragment comparing a date column, cast to DATE, with @DataInicio and
      // @DataFim. For example, index 1 with "pfh" gives "CAST(DatEnt_pfh AS DATE) BETWEEN
      // @DataInicio AND @DataFim".
      string format = "CAST({0}{1} AS DATE) BETWEEN @DataInicio AND @DataFim";
      // With "PAGAMENTO", index 0 gives "CAST(COALESCE(PFH.VncTit_pfh,PFHR.VncTit_pfhr) AS DATE)
      // ...". The suffix is cleared so the format's second placeholder stays empty.
      if (!string.IsNullOrEmpty(sufixo) && sufixo == "PAGAMENTO")
      {
        format = "CAST(COALESCE(PFH.{0}_pfh,PFHR.{0}_pfhr) AS DATE) BETWEEN @DataInicio AND @DataFim";
        sufixo = string.Empty;
      }
      // A real suffix gains its underscore here, so "pfh" yields column names like "DatEnt_pfh".
      // An empty suffix leaves bare names such as "DatEnt".
      if (!string.IsNullOrEmpty(sufixo))
        sufixo = "_" + sufixo;
      // Code 0 selects VncTit, 1 selects DatEnt and 2 selects DatEmi. The column prefix is the
      // first placeholder and the suffix the second.
      switch (index)
      {
        case 0:
          return string.Format(format, (object) "VncTit", (object) sufixo);
        case 1:
          return string.Format(format, (object) "DatEnt", (object) sufixo);
        case 2:
          return string.Format(format, (object) "DatEmi", (object) sufixo);
        // Any index other than 1 or 2 falls back to the due-date column, the same as 0.
        default:
          return string.Format(format, (object) "VncTit", (object) sufixo);
      }
    }

    /// <summary>
    /// Deletion runs child-first. First the payment rows of the splits, then the splits, then the
    /// parent payment rows, then the parents, so no row is removed while other rows still reference
    /// it. All steps share the caller's transaction.
    /// </summary>
    public bool Excluir(IEnumerable<int> itens)
    {
      // Running total of the rows removed by all four statements, across every page.
      int num1 = 0;
      // An empty input gives zero pages, so no statement runs and the method returns false. For
      // example, 3001 ids give Ceiling(3001 / 1500.0) = 3 pages.
      int paginas = (int) Math.Ceiling((double) itens.Count<int>() / (double) this.ItensPagina);
      for (int index = 0; index < paginas; ++index)
      {
        // Each page is copied into a list once, so all four statements of a page delete for
        // exactly the same ids, even when itens is a lazily evaluated sequence.
        List<int> pagina = itens.Skip<int>(index * this.ItensPagina).Take<int>(this.ItensPagina).ToList<int>();
        // The input holds parent ids only, so the payment rows of splits are reached through the
        // splits' parent ids.
        string sql1 = "DELETE\r\n                          FROM\r\n                            PendenciaFinanceiraHCMPagamento\r\n                         WHERE NumPfhr_pfhp in (SELECT Num_pfhr from PendenciaFinanceiraHCMRateio where NumPfh_pfhr in @itens)";
        int num2 = num1 + this.UAUConnection.Execute(sql1, (object) new
        {
          itens = pagina
        }, this.UAUTransaction, new int?(), new CommandType?());
        // The splits go next, once their payment rows are already gone.
        string sql2 = " DELETE FROM PendenciaFinanceiraHCMRateio WHERE NumPfh_pfhr in @itens";
        int num3 = num2 + this.UAUConnection.Execute(sql2, (object) new
        {
          itens = pagina
        }, this.UAUTransaction, new int?(), new CommandType?());
        // Then come the payment rows that point straight at the parents.
        string sql3 = "DELETE FROM PendenciaFinanceiraHCMPagamento WHERE NumPfh_pfhp in @itens";
        int num4 = num3 + this.UAUConnection.Execute(sql3, (object) new
        {
          itens = pagina
        }, this.UAUTransaction, new int?(), new CommandType?());
        // The parents go last. Rows in any status are removed; this method does not test for
        // status 2, which PossuiProcGerado checks on its own.
        string sql4 = "DELETE FROM PendenciaFinanceiraHCM WHERE Num_pfh in @itens";
        int num5 = num4 + this.UAUConnection.Execute(sql4, (object) new
        {
          itens = pagina
        }, this.UAUTransaction, new int?(), new CommandType?());
        // For example, one parent with two splits, each split with one payment row and the parent
        // with no direct payment row, adds 2 + 2 + 0 + 1 = 5.
        num1 = num5;
      }
      // The result is true when any of the four statements deleted at least one row.
      return num1 != 0;
    }

    /// <summary>
    /// Status 2 is "Processo gerado". The split check runs first unless apenasPendencia is true,
    /// and a hit returns without querying the parents.
    /// </summary>
    public bool PossuiProcGerado(IEnumerable<int> itens, bool apenasPendencia = false)
    {
      // flag also guards the loops: each loop below stops as soon as a batch finds a match.
      bool flag = false;
      string sql1 = string.Empty;
      // An empty itens gives zero pages, so both loops are skipped and the result is false.
      int paginas = (int) Math.Ceiling((double) itens.Count<int>() / (double) this.ItensPagina);
      if (!apenasPendencia)
      {
        // Splits are matched by parent id, so the ids are parent ids in both queries. top(1) keeps
        // each probe to at most one row.
        sql1 = "select top(1) 1 from PendenciaFinanceiraHCMRateio WHERE NumPfh_pfhr in @itens and Status_pfhr = 2";
        for (int index = 0; index < paginas && !flag; ++index)
          flag = ((IEnumerable<object>) this.UAUConnection.Query(sql1, (object) new
          {
            // Skip and Take are passed without ToList. Dapper enumerates the sequence to expand
            // @itens, so itens is read again for every batch.
            itens = itens.Skip<int>(index * this.ItensPagina).Take<int>(this.ItensPagina)
          }, this.UAUTransaction, true, new int?(), new CommandType?())).Any<object>();
        if (flag)
          return flag;
      }
      // This is reached when apenasPendencia is true or when no split matched. It checks the
      // parents themselves for status 2.
      string sql2 = "select top(1) 1 from PendenciaFinanceiraHCM WHERE Num_pfh in @itens and Status_pfh = 2";
      for (int index = 0; index < paginas && !flag; ++index)
        flag = ((IEnumerable<object>) this.UAUConnection.Query(sql2, (object) new
        {
          itens = itens.Skip<int>(index * this.ItensPagina).Take<int>(this.ItensPagina)
        }, this.UAUTransaction, true, new int?(), new CommandType?())).Any<object>();
      return flag;
    }

    /// <summary>
    /// Unlike ObtenhaPendManual, the ids are not split into ItensPagina batches here. The whole
    /// list becomes one IN list in a single query.
    /// </summary>
    public IEnumerable<IPendenciaFinanceiraHCM> ObtenhaPendInListFinanceiraNaoProcessadas(
      IEnumerable<int> ids)
    {
      string sql = this.SelectNaoProcessadas + "\r\nWHERE\r\n    Status_pfh IN (0, 1, 3) AND Num_pfh in @ids";
      return (IEnumerable<IPendenciaFinanceiraHCM>) this.UAUConnection.Query<PendenciaFinanceiraHCM>(sql, (object) new
      {
        ids = ids
      }, this.UAUTransaction, true, new int?(), new CommandType?());
    }

    public IEnumerable<(short CodCifHCM, bool AgruparProcesso, bool AgruparComOutrosCIF)> BuscaConfigCifAgrupar(
      IEnumerable<short?> cifList)
    {
      // The tuple is filled by column position: CodCifHCM_iph, AgruparProcesso_iph,
      // AgruparComOutrosCIF_iph. Only CIFs with AgruparProcesso_iph = 1 are returned.
      IEnumerable<(short, bool, bool)> source = this.UAUConnection.Query<(short, bool, bool)>("SELECT\r\n                                      CodCifHCM_iph,\r\n                                      AgruparProcesso_iph,\r\n                                      AgruparComOutrosCIF_iph\r\n                                  FROM\r\n                                      IntegracaoProcessoPagtoHCM\r\n                                  WHERE CodCifHCM_iph IN @cifList AND AgruparProcesso_iph = 1", (object) new
      {
        // The nullable codes are sent as one IN list. A null element cannot equal any
        // CodCifHCM_iph, so it matches nothing.
        cifList = cifList
      }, this.UAUTransaction, true, new int?(), new CommandType?());
      // An empty result becomes Enumerable.Empty so callers never receive null.
      return source != null && source.Any<(short, bool, bool)>() ? source : Enumerable.Empty<(short, bool, bool)>();
    }

    public IEnumerable<IPendenciaFinanceiraHCM> ObtenhaPendFinanceiraGrupo(
      List<short> cif)
    {
      // Only parents without any split (pfhr IS NULL), not yet in a group, and not in status 2 are
      // eligible for automatic grouping.
      string sql = "\r\n                        SELECT \r\n                            [Num_pfh], \r\n                            [NumIefh_pfh], \r\n                            [Empresa_pfh], \r\n                            [EmpresaHCM_pfh],\r\n                            [FilialHCM_pfh],\r\n                            CAST(DhiPen_pfh AS datetime) AS DhiPen_pfh,\r\n                            [TipTit_pfh], \r\n                            [CodFor_pfh], \r\n                            [TipTis_pfh], \r\n                            [CodCif_pfh], \r\n                            [CodTrs_pfh], \r\n                            [SerNfi_pfh], \r\n                            [VncTit_pfh], \r\n                            [ValTit_pfh], \r\n                            [TipCol_pfh], \r\n                            [NumCad_pfh], \r\n                            [CodCal_pfh], \r\n                            [TipCal_pfh], \r\n                            [IniPer_pfh], \r\n                            [IniFer_pfh], \r\n                            [DatDem_pfh], \r\n                            [CodDep_pfh], \r\n                            [CodSin_pfh], \r\n                            [RatGps_pfh], \r\n                            [ObsTit_pfh], \r\n                            [StsOpr_pfh], \r\n                            [TipAgr_pfh], \r\n                            [CodRed_pfh], \r\n                            [CtaFin_pfh], \r\n                            [CodNtg_pfh], \r\n                            [CodCcu_pfh], \r\n                            [CodRat_pfh], \r\n                            [OriGps_pfh], \r\n                            [CodOem_pfh], \r\n                            [DatEnt_pfh], \r\n                            [DatEmi_pfh], \r\n                            [ModPag_pfh], \r\n                            [FilSap_pfh], \r\n                            [GruCon_pfh], \r\n                            [CodRec_pfh], \r\n                            [TitTer_pfh], \r\n                            [CodUsu_pfh], \r\n                            [CodBan_pfh], \r\n                            [CodAge_pfh], \r\n                            [NumTit_pfh], \r\n                            [IdProc_pfh], \r\n                            [TipOpe_pfh], \r\n                            [UsrCad_pfh], \r\n                            [DtCad_pfh], \r\n                            [Status_pfh], \r\n                            [LogErros_pfh], \r\n                            [Anexos_pfh], \r\n                            pfhp.[Grupo_pfhp],\r\n                            [StatusTituloHCM_pfh]\r\n                        FROM [PendenciaFinanceiraHCM] pfh\r\n                        LEFT JOIN PendenciaFinanceiraHCMRateio pfhr ON pfhr.numpfh_pfhr = pfh.num_pfh\r\n                        LEFT JOIN PendenciaFinanceiraHCMPagamento pfhp ON pfhp.NumPfh_pfhp = pfh.num_pfh\r\n                        WHERE \r\n                            pfhr.numpfh_pfhr IS NULL\r\n                            AND Grupo_pfhp IS NULL\r\n                            AND Status_pfh <> 2\r\n                            AND CodCif_pfh IN @cif";
      // A parent with no payment row at all also qualifies, because the LEFT JOIN then leaves
      // Grupo_pfhp null. There is no DISTINCT, so a parent with several ungrouped payment rows is
      // returned once per row.
      return (IEnumerable<IPendenciaFinanceiraHCM>) this.UAUConnection.Query<PendenciaFinanceiraHCM>(sql, (object) new
      {
        cif = cif
      }, this.UAUTransaction, true, new int?(), new CommandType?());
    }

    public IEnumerable<IPendenciaFinanceiraHCMRateio>
      ObtenhaPendRateioGrupo(List<short> list)
    {
      // The INNER JOIN keeps only splits whose parent points to an existing
      // IntegracaoEmpresaFilialHCM row.
      string sql = "\r\n                    SELECT \r\n                        [Num_pfhr], \r\n                        [NumPfh_pfhr], \r\n                        CAST(DhiPen_pfhr AS datetime) AS DhiPen_pfhr, \r\n                        [TipTit_pfhr], \r\n                        [CodFor_pfhr], \r\n                        [CodRat_pfhr], \r\n                        [CodCcu_pfhr], \r\n                        [CodPrj_pfhr], \r\n                        [CodFas_pfhr], \r\n                        [CodRed_pfhr], \r\n                        [CtaFin_pfhr], \r\n                        [TipTis_pfhr], \r\n                        [CodCif_pfhr], \r\n                        [CodTrs_pfhr], \r\n                        [SerNfi_pfhr], \r\n                        [VncTit_pfhr], \r\n                        [TipCol_pfhr], \r\n                        [NumCad_pfhr], \r\n                        [CodCal_pfhr], \r\n                        [IniPer_pfhr], \r\n                        [IniFer_pfhr], \r\n                        [DatDem_pfhr], \r\n                        [CodDep_pfhr], \r\n                        [CodSin_pfhr], \r\n                        [RatGps_pfhr], \r\n                        [StsOpr_pfhr], \r\n                        [TipAgr_pfhr], \r\n                        [CodNtg_pfhr], \r\n                        [ValRat_pfhr], \r\n                        [NumTit_pfhr], \r\n                        [OriGps_pfhr], \r\n                        [CodOem_pfhr], \r\n                        [DatEnt_pfhr], \r\n                        [DatEmi_pfhr], \r\n                        [ModPag_pfhr], \r\n                        [FilSap_pfhr], \r\n                        [TipCif_pfhr], \r\n                        [CodUsu_pfhr], \r\n                        [UsrCad_pfhr], \r\n                        [DtCad_pfhr], \r\n                        [Status_pfhr], \r\n                        [LogErros_pfhr],\r\n                        pfhg.[Grupo_pfhp]\r\n                    FROM [PendenciaFinanceiraHCMRateio]\r\n                    LEFT JOIN PendenciaFinanceiraHCM pfh ON pfh.Num_pfh = NumPfh_pfhr \r\n                    INNER JOIN IntegracaoEmpresaFilialHCM emp ON emp.Num_iefh = pfh.NumIefh_pfh \r\n                    LEFT JOIN PendenciaFinanceiraHCMPagamento pfhg ON pfhg.NumPfhr_pfhp = Num_pfhr\r\n                    WHERE \r\n                        Status_pfhr <> 2 \r\n                        AND Grupo_pfhp IS NULL\r\n                        AND CodCif_pfhr IN @cif";
      // A split with no payment row qualifies the same way, since its Grupo_pfhp is null. The CIF
      // tested is the split's own CodCif_pfhr, whereas ObtenhaPendRateioManual tests the parent's.
      return (IEnumerable<IPendenciaFinanceiraHCMRateio>) this.UAUConnection.Query<PendenciaFinanceiraHCMRateio>(sql, (object) new
      {
        cif = list
      }, this.UAUTransaction, true, new int?(), new CommandType?());
    }

    /// <summary>
    /// Fetches ungrouped, unprocessed parents for a list of ids chosen by the caller. The ids are
    /// sent in batches, and the result can be narrowed by CIF.
    /// </summary>
    public IEnumerable<IPendenciaFinanceiraHCM> ObtenhaPendManual(
      IEnumerable<int> IdPendlist,
      IEnumerable<short> cif = null)
    {
      // The list is filled batch by batch and is returned even when no batch finds anything.
      List<PendenciaFinanceiraHCM> financeiraHcmList = new List<PendenciaFinanceiraHCM>();
      // Null or empty input returns an empty list. An "IN @IdPends" with no values would otherwise
      // be sent to the server.
      if (IdPendlist == null || !IdPendlist.Any<int>())
        return (IEnumerable<IPendenciaFinanceiraHCM>) financeiraHcmList;
      // Grupo_pfhp IS NULL also holds for parents that have no payment row. A parent with several
      // ungrouped payment rows appears once per row.
      string sql = "SELECT \r\n                        [Num_pfh], \r\n                        [NumIefh_pfh],\r\n                        [Empresa_pfh],\r\n                        [EmpresaHCM_pfh],\r\n                        [FilialHCM_pfh],\r\n                        CAST(DhiPen_pfh AS datetime) AS DhiPen_pfh,\r\n                        [TipTit_pfh], \r\n                        [CodFor_pfh], \r\n                        [TipTis_pfh], \r\n                        [CodCif_pfh], \r\n                        [CodTrs_pfh], \r\n                        [SerNfi_pfh], \r\n                        [VncTit_pfh], \r\n                        [ValTit_pfh], \r\n                        [TipCol_pfh], \r\n                        [NumCad_pfh], \r\n                        [CodCal_pfh], \r\n                        [TipCal_pfh], \r\n                        [IniPer_pfh], \r\n                        [IniFer_pfh], \r\n                        [DatDem_pfh], \r\n                        [CodDep_pfh], \r\n                        [CodSin_pfh], \r\n                        [RatGps_pfh], \r\n                        [ObsTit_pfh], \r\n                        [StsOpr_pfh], \r\n                        [TipAgr_pfh], \r\n                        [CodRed_pfh], \r\n                        [CtaFin_pfh], \r\n                        [CodNtg_pfh], \r\n                        [CodCcu_pfh], \r\n                        [CodRat_pfh], \r\n                        [OriGps_pfh], \r\n                        [CodOem_pfh], \r\n                        [DatEnt_pfh], \r\n                        [DatEmi_pfh], \r\n                        [ModPag_pfh], \r\n                        [FilSap_pfh], \r\n                        [GruCon_pfh], \r\n                        [CodRec_pfh], \r\n                        [TitTer_pfh], \r\n                        [CodUsu_pfh], \r\n                        [CodBan_pfh], \r\n                        [CodAge_pfh], \r\n                        [NumTit_pfh], \r\n                        [IdProc_pfh], \r\n                        [TipOpe_pfh], \r\n                        [UsrCad_pfh], \r\n                        [DtCad_pfh], \r\n                        [Status_pfh], \r\n                        [LogErros_pfh],\r\n                        [Anexos_pfh],\r\n                        pfhp.[Grupo_pfhp],\r\n                        [StatusTituloHCM_pfh]\r\n                        FROM [PendenciaFinanceiraHCM] pfh\r\n                            LEFT JOIN PendenciaFinanceiraHCMPagamento pfhp on pfhp.numpfh_pfhp = pfh.num_pfh\r\n                       WHERE \r\n                         Status_pfh <> 2 \r\n                         AND Grupo_pfhp IS NULL\r\n                         AND Num_pfh in @IdPends ";
      // A null cif means no CIF filter; an empty, non-null cif adds the filter and matches
      // nothing.
      if (cif != null)
        sql += " AND CodCif_pfh IN @cif ";
      // The id list is sent in batches of ItensPagina so each IN list stays well under SQL
      // Server's limit of 2100 parameters per request. For example, 3200 ids give Ceiling(3200 /
      // 1500.0) = 3 queries, of 1500, 1500 and 200 ids.
      int num = (int) Math.Ceiling((double) IdPendlist.Count<int>() / (double) this.ItensPagina);
      for (int index = 0; index < num; ++index)
        financeiraHcmList.AddRange((IEnumerable<PendenciaFinanceiraHCM>) this.UAUConnection.Query<PendenciaFinanceiraHCM>(sql, (object) new
        {
          // cif is not batched, so the full CIF list is repeated in every batch's IN list
          // alongside up to ItensPagina ids.
          IdPends = IdPendlist.Skip<int>(index * this.ItensPagina).Take<int>(this.ItensPagina),
          cif = cif
        }, this.UAUTransaction, true, new int?(), new CommandType?()));
      return (IEnumerable<IPendenciaFinanceiraHCM>) financeiraHcmList;
    }

    /// <summary>
    /// Works like ObtenhaPendManual, but returns splits, selected by their parent ids.
    /// </summary>
    public IEnumerable<IPendenciaFinanceiraHCMRateio>
      ObtenhaPendRateioManual(
      IEnumerable<int> IdPendlist,
      IEnumerable<short> cif = null)
    {
      List<PendenciaFinanceiraHCMRateio> financeiraHcmRateioList = new List<PendenciaFinanceiraHCMRateio>();
      if (IdPendlist == null || !IdPendlist.Any<int>())
        return (IEnumerable<IPendenciaFinanceiraHCMRateio>) financeiraHcmRateioList;
      // The INNER JOIN to IntegracaoEmpresaFilialHCM drops splits whose parent has no matching row
      // there. It also drops splits whose parent row is missing, since pfh.NumIefh_pfh is then
      // null.
      string sql = "SELECT \r\n                            [Num_pfhr], \r\n                            [NumPfh_pfhr],\r\n                            CAST(DhiPen_pfhr AS datetime) AS DhiPen_pfhr,\r\n                            [TipTit_pfhr],\r\n                            [CodFor_pfhr],\r\n                            [CodRat_pfhr],\r\n                            [CodCcu_pfhr],\r\n                            [CodPrj_pfhr],\r\n                            [CodFas_pfhr],\r\n                            [CodRed_pfhr],\r\n                            [CtaFin_pfhr],\r\n                            [TipTis_pfhr],\r\n                            [CodCif_pfhr],\r\n                            [CodTrs_pfhr],\r\n                            [SerNfi_pfhr],\r\n                            [VncTit_pfhr],\r\n                            [TipCol_pfhr],\r\n                            [NumCad_pfhr],\r\n                            [CodCal_pfhr],\r\n                            [IniPer_pfhr],\r\n                            [IniFer_pfhr],\r\n                            [DatDem_pfhr],\r\n                            [CodDep_pfhr],\r\n                            [CodSin_pfhr],\r\n                            [RatGps_pfhr],\r\n                            [StsOpr_pfhr],\r\n                            [TipAgr_pfhr],\r\n                            [CodNtg_pfhr],\r\n                            [ValRat_pfhr],\r\n                            [NumTit_pfhr],\r\n                            [OriGps_pfhr],\r\n                            [CodOem_pfhr],\r\n                            [DatEnt_pfhr],\r\n                            [DatEmi_pfhr],\r\n                            [ModPag_pfhr],\r\n                            [FilSap_pfhr],\r\n                            [TipCif_pfhr],\r\n                            [CodUsu_pfhr],\r\n                            [UsrCad_pfhr],\r\n                            [DtCad_pfhr], \r\n                            [Status_pfhr],\r\n                            [LogErros_pfhr],\r\n                            pfhp.[Grupo_pfhp]\r\n                        FROM [PendenciaFinanceiraHCMRateio]\r\n                            LEFT JOIN PendenciaFinanceiraHCM pfh on pfh.Num_pfh = NumPfh_pfhr\r\n                            INNER JOIN IntegracaoEmpresaFilialHCM emp on emp.Num_iefh = pfh.NumIefh_pfh \r\n                            LEFT JOIN PendenciaFinanceiraHCMPagamento pfhp on pfhp.numpfhr_pfhp = Num_pfhr\r\n                        WHERE\r\n                            Status_pfhr <> 2 \r\n                            AND Grupo_pfhp IS NULL\r\n                            AND NumPfh_pfhr in  @IdPends ";
      // The CIF filter is applied to the parent's CodCif_pfh, not the split's own CIF column.
      if (cif != null)
        sql += " AND CodCif_pfh IN @cif ";
      int num = (int) Math.Ceiling((double) IdPendlist.Count<int>() / (double) this.ItensPagina);
      for (int index = 0; index < num; ++index)
        financeiraHcmRateioList.AddRange((IEnumerable<PendenciaFinanceiraHCMRateio>) this.UAUConnection.Query<PendenciaFinanceiraHCMRateio>(sql, (object) new
        {
          // Each batch holds up to ItensPagina parent ids, but a batch can return more rows than
          // that, since one parent may have many splits.
          IdPends = IdPendlist.Skip<int>(index * this.ItensPagina).Take<int>(this.ItensPagina),
          cif = cif
        }, this.UAUTransaction, true, new int?(), new CommandType?()));
      return (IEnumerable<IPendenciaFinanceiraHCMRateio>) financeiraHcmRateioList;
    }

    public IEnumerable<IPendenciaFinanceiraHCM> ObtenhaPendManualGrupo(
      IEnumerable<int> IdPendlist)
    {
      List<PendenciaFinanceiraHCM> financeiraHcmList = new List<PendenciaFinanceiraHCM>();
      if (IdPendlist == null || !IdPendlist.Any<int>())
        return (IEnumerable<IPendenciaFinanceiraHCM>) financeiraHcmList;
      // DISTINCT collapses duplicate rows when a parent has several grouped payment rows with the
      // same group. An empty-string group is treated like no group.
      string sql = "SELECT DISTINCT\r\n                            pfh.[Num_pfh], \r\n                            pfh.[NumIefh_pfh],\r\n                            pfh.[Empresa_pfh],\r\n                            pfh.[EmpresaHCM_pfh],\r\n                            pfh.[FilialHCM_pfh],\r\n                            CAST(DhiPen_pfh AS datetime) AS DhiPen_pfh, \r\n                            pfh.[TipTit_pfh], \r\n                            pfh.[CodFor_pfh], \r\n                            pfh.[TipTis_pfh], \r\n                            pfh.[CodCif_pfh], \r\n                            pfh.[CodTrs_pfh], \r\n                            pfh.[SerNfi_pfh], \r\n                            pfh.[VncTit_pfh], \r\n                            pfh.[ValTit_pfh], \r\n                            pfh.[TipCol_pfh], \r\n                            pfh.[NumCad_pfh], \r\n                            pfh.[CodCal_pfh], \r\n                            pfh.[TipCal_pfh], \r\n                            pfh.[IniPer_pfh], \r\n                            pfh.[IniFer_pfh], \r\n                            pfh.[DatDem_pfh], \r\n                            pfh.[CodDep_pfh], \r\n                            pfh.[CodSin_pfh], \r\n                            pfh.[RatGps_pfh], \r\n                            pfh.[ObsTit_pfh], \r\n                            pfh.[StsOpr_pfh], \r\n                            pfh.[TipAgr_pfh], \r\n                            pfh.[CodRed_pfh], \r\n                            pfh.[CtaFin_pfh], \r\n                            pfh.[CodNtg_pfh], \r\n                            pfh.[CodCcu_pfh], \r\n                            pfh.[CodRat_pfh], \r\n                            pfh.[OriGps_pfh], \r\n                            pfh.[CodOem_pfh], \r\n                            pfh.[DatEnt_pfh], \r\n                            pfh.[DatEmi_pfh], \r\n                            pfh.[ModPag_pfh], \r\n                            pfh.[FilSap_pfh], \r\n                            pfh.[GruCon_pfh], \r\n                            pfh.[CodRec_pfh], \r\n                            pfh.[TitTer_pfh], \r\n                            pfh.[CodUsu_pfh], \r\n                            pfh.[CodBan_pfh], \r\n                            pfh.[CodAge_pfh], \r\n                            pfh.[NumTit_pfh], \r\n                            pfh.[IdProc_pfh], \r\n                            pfh.[TipOpe_pfh], \r\n                            pfh.[UsrCad_pfh], \r\n                            pfh.[DtCad_pfh], \r\n                            pfh.[Status_pfh], \r\n                            pfh.[LogErros_pfh], \r\n                            pfh.[Anexos_pfh],\r\n                            pfhp.[Grupo_pfhp]\r\n                        FROM \r\n                            PendenciaFinanceiraHCM pfh\r\n                        INNER JOIN \r\n                            PendenciaFinanceiraHCMPagamento pfhp ON pfh.Num_pfh = pfhp.NumPfh_pfhp\r\n                        WHERE \r\n                            pfhp.Grupo_pfhp IS NOT NULL \r\n                            AND pfhp.Grupo_pfhp <> ''\r\n                            AND pfh.Status_pfh <> 2 \r\n                            AND pfh.Num_pfh IN @IdPends";
      // An INNER JOIN requires a payment row here, so parents without one are never returned.
      // StatusTituloHCM_pfh is not selected, so that property is not filled from the database.
      int num = (int) Math.Ceiling((double) IdPendlist.Count<int>() / (double) this.ItensPagina);
      for (int index = 0; index < num; ++index)
        financeiraHcmList.AddRange((IEnumerable<PendenciaFinanceiraHCM>) this.UAUConnection.Query<PendenciaFinanceiraHCM>(sql, (object) new
        {
          // Because the input is split into batches, DISTINCT works only within one batch. A
          // parent id that appears in two batches comes back twice.
          IdPends = IdPendlist.Skip<int>(index * this.ItensPagina).Take<int>(this.ItensPagina)
        }, this.UAUTransaction, true, new int?(), new CommandType?()));
      return (IEnumerable<IPendenciaFinanceiraHCM>) financeiraHcmList;
    }

    public IEnumerable<IPendenciaFinanceiraHCMRateio>
      ObtenhaPendRateioManualGrupo(
      IEnumerable<int> IdPendlist)
    {
      List<PendenciaFinanceiraHCMRateio> financeiraHcmRateioList = new List<PendenciaFinanceiraHCMRateio>();
      if (IdPendlist == null || !IdPendlist.Any<int>())
        return (IEnumerable<IPendenciaFinanceiraHCMRateio>) financeiraHcmRateioList;
      // Rows are filtered by parent id (NumPfh_pfhr), so passing parent ids returns all their
      // grouped splits.
      string sql = "SELECT \r\n                            pr.[Num_pfhr], \r\n                            pr.[NumPfh_pfhr],\r\n                            CAST(pr.[DhiPen_pfhr] AS datetime) AS DhiPen_pfhr,\r\n                            pr.[TipTit_pfhr],\r\n                            pr.[CodFor_pfhr],\r\n                            pr.[CodRat_pfhr],\r\n                            pr.[CodCcu_pfhr],\r\n                            pr.[CodPrj_pfhr],\r\n                            pr.[CodFas_pfhr],\r\n                            pr.[CodRed_pfhr],\r\n                            pr.[CtaFin_pfhr],\r\n                            pr.[TipTis_pfhr],\r\n                            pr.[CodCif_pfhr],\r\n                            pr.[CodTrs_pfhr],\r\n                            pr.[SerNfi_pfhr],\r\n                            pr.[VncTit_pfhr],\r\n                            pr.[TipCol_pfhr],\r\n                            pr.[NumCad_pfhr],\r\n                            pr.[CodCal_pfhr],\r\n                            pr.[IniPer_pfhr],\r\n                            pr.[IniFer_pfhr],\r\n                            pr.[DatDem_pfhr],\r\n                            pr.[CodDep_pfhr],\r\n                            pr.[CodSin_pfhr],\r\n                            pr.[RatGps_pfhr],\r\n                            pr.[StsOpr_pfhr],\r\n                            pr.[TipAgr_pfhr],\r\n                            pr.[CodNtg_pfhr],\r\n                            pr.[ValRat_pfhr],\r\n                            pr.[NumTit_pfhr],\r\n                            pr.[OriGps_pfhr],\r\n                            pr.[CodOem_pfhr],\r\n                            pr.[DatEnt_pfhr],\r\n                            pr.[DatEmi_pfhr],\r\n                            pr.[ModPag_pfhr],\r\n                            pr.[FilSap_pfhr],\r\n                            pr.[TipCif_pfhr],\r\n                            pr.[CodUsu_pfhr],\r\n                            pr.[UsrCad_pfhr],\r\n                            pr.[DtCad_pfhr], \r\n                            pr.[Status_pfhr],\r\n                            pr.[LogErros_pfhr],\r\n                            pfh.[Grupo_pfhp]\r\n                        FROM \r\n                            PendenciaFinanceiraHCMRateio pr\r\n                        INNER JOIN \r\n                            PendenciaFinanceiraHCMPagamento pfh ON pfh.NumPfhr_pfhp = pr.Num_pfhr\r\n                        WHERE \r\n                            pfh.Grupo_pfhp IS NOT NULL \r\n                            AND pfh.Grupo_pfhp <> '' \r\n                            AND pr.Status_pfhr <> 2 \r\n                            AND pr.NumPfh_pfhr IN @IdPends";
      // There is no DISTINCT here, so a split with several grouped payment rows is returned once
      // per row. Only the split's status is tested, not the parent's.
      int num = (int) Math.Ceiling((double) IdPendlist.Count<int>() / (double) this.ItensPagina);
      for (int index = 0; index < num; ++index)
        financeiraHcmRateioList.AddRange((IEnumerable<PendenciaFinanceiraHCMRateio>) this.UAUConnection.Query<PendenciaFinanceiraHCMRateio>(sql, (object) new
        {
          IdPends = IdPendlist.Skip<int>(index * this.ItensPagina).Take<int>(this.ItensPagina)
        }, this.UAUTransaction, true, new int?(), new CommandType?()));
      return (IEnumerable<IPendenciaFinanceiraHCMRateio>) financeiraHcmRateioList;
    }

    /// <summary>
    /// IdGrupolist is a single nullable group id, not a list, so the query runs once without
    /// batching.
    /// </summary>
    public IEnumerable<IPendenciaFinanceiraHCM> ObtenhaPendManualSomenteGrupo(
      int? IdGrupolist)
    {
      // A null IdGrupolist compares Grupo_pfhp = NULL, which matches no rows.
      string sql = "SELECT DISTINCT\r\n                            p.[Num_pfh], \r\n                            p.[NumIefh_pfh],\r\n                            p.[Empresa_pfh],\r\n                            p.[EmpresaHCM_pfh],\r\n                            p.[FilialHCM_pfh],\r\n                            CAST(DhiPen_pfh AS datetime) AS DhiPen_pfh, \r\n                            p.[TipTit_pfh], \r\n                            p.[CodFor_pfh], \r\n                            p.[TipTis_pfh], \r\n                            p.[CodCif_pfh], \r\n                            p.[CodTrs_pfh], \r\n                            p.[SerNfi_pfh], \r\n                            p.[VncTit_pfh], \r\n                            p.[ValTit_pfh], \r\n                            p.[TipCol_pfh], \r\n                            p.[NumCad_pfh], \r\n                            p.[CodCal_pfh], \r\n                            p.[TipCal_pfh], \r\n                            p.[IniPer_pfh], \r\n                            p.[IniFer_pfh], \r\n                            p.[DatDem_pfh], \r\n                            p.[CodDep_pfh], \r\n                            p.[CodSin_pfh], \r\n                            p.[RatGps_pfh], \r\n                            p.[ObsTit_pfh], \r\n                            p.[StsOpr_pfh], \r\n                            p.[TipAgr_pfh], \r\n                            p.[CodRed_pfh], \r\n                            p.[CtaFin_pfh], \r\n                            p.[CodNtg_pfh], \r\n                            p.[CodCcu_pfh], \r\n                            p.[CodRat_pfh], \r\n                            p.[OriGps_pfh], \r\n                            p.[CodOem_pfh], \r\n                            p.[DatEnt_pfh], \r\n                            p.[DatEmi_pfh], \r\n                            p.[ModPag_pfh], \r\n                            p.[FilSap_pfh], \r\n                            p.[GruCon_pfh], \r\n                            p.[CodRec_pfh], \r\n                            p.[TitTer_pfh], \r\n                            p.[CodUsu_pfh], \r\n                            p.[CodBan_pfh], \r\n                            p.[CodAge_pfh], \r\n                            p.[NumTit_pfh], \r\n                            p.[IdProc_pfh], \r\n                            p.[TipOpe_pfh], \r\n                            p.[UsrCad_pfh], \r\n                            p.[DtCad_pfh], \r\n                            p.[Status_pfh], \r\n                            p.[LogErros_pfh], \r\n                            p.[Anexos_pfh],\r\n                            pfh.[Grupo_pfhp],\r\n                            p.[StatusTituloHCM_pfh]\r\n                        FROM \r\n                            PendenciaFinanceiraHCM p\r\n                        INNER JOIN \r\n                            PendenciaFinanceiraHCMPagamento pfh ON p.Num_pfh = pfh.NumPfh_pfhp\r\n                        WHERE \r\n                            P.Status_pfh <> 2 AND pfh.Grupo_pfhp = @IdGrupos";
      // DISTINCT collapses a parent that has several payment rows in the same group into one row.
      return (IEnumerable<IPendenciaFinanceiraHCM>) this.UAUConnection.Query<PendenciaFinanceiraHCM>(sql, (object) new
      {
        IdGrupos = IdGrupolist
      }, this.UAUTransaction, true, new int?(), new CommandType?());
    }

    public IEnumerable<IPendenciaFinanceiraHCMRateio>
      ObtenhaPendRateioManualSomenteGrupo(
      int? IdGrupolist)
    {
      // A null IdGrupolist compares Grupo_pfhp = NULL, which matches no rows.
      string sql = "\r\n                        SELECT DISTINCT\r\n                            pr.[Num_pfhr], \r\n                            pr.[NumPfh_pfhr],\r\n                            CAST(pr.[DhiPen_pfhr] AS datetime) AS DhiPen_pfhr,\r\n                            pr.[TipTit_pfhr],\r\n                            pr.[CodFor_pfhr],\r\n                            pr.[CodRat_pfhr],\r\n                            pr.[CodCcu_pfhr],\r\n                            pr.[CodPrj_pfhr],\r\n                            pr.[CodFas_pfhr],\r\n                            pr.[CodRed_pfhr],\r\n                            pr.[CtaFin_pfhr],\r\n                            pr.[TipTis_pfhr],\r\n                            pr.[CodCif_pfhr],\r\n                            pr.[CodTrs_pfhr],\r\n                            pr.[SerNfi_pfhr],\r\n                            pr.[VncTit_pfhr],\r\n                            pr.[TipCol_pfhr],\r\n                            pr.[NumCad_pfhr],\r\n                            pr.[CodCal_pfhr],\r\n                            pr.[IniPer_pfhr],\r\n                            pr.[IniFer_pfhr],\r\n                            pr.[DatDem_pfhr],\r\n                            pr.[CodDep_pfhr],\r\n                            pr.[CodSin_pfhr],\r\n                            pr.[RatGps_pfhr],\r\n                            pr.[StsOpr_pfhr],\r\n                            pr.[TipAgr_pfhr],\r\n                            pr.[CodNtg_pfhr],\r\n                            pr.[ValRat_pfhr],\r\n                            pr.[NumTit_pfhr],\r\n                            pr.[OriGps_pfhr],\r\n                            pr.[CodOem_pfhr],\r\n                            pr.[DatEnt_pfhr],\r\n                            pr.[DatEmi_pfhr],\r\n                            pr.[ModPag_pfhr],\r\n                            pr.[FilSap_pfhr],\r\n                            pr.[TipCif_pfhr],\r\n                            pr.[CodUsu_pfhr],\r\n                            pr.[UsrCad_pfhr],\r\n                            pr.[DtCad_pfhr], \r\n                            pr.[Status_pfhr],\r\n                            pr.[LogErros_pfhr],\r\n                            pfh.[Grupo_pfhp]\r\n                        FROM \r\n                            PendenciaFinanceiraHCM p\r\n                        INNER JOIN \r\n                            PendenciaFinanceiraHCMRateio pr ON p.Num_pfh = pr.NumPfh_pfhr\r\n                        INNER JOIN \r\n                            PendenciaFinanceiraHCMPagamento pfh ON pr.Num_pfhr = pfh.NumPfhr_pfhp\r\n                        WHERE \r\n                            pr.Status_pfhr <> 2 \r\n                            AND pfh.Grupo_pfhp = @IdGrupos";
      // The parent is joined only to tie the split to an existing parent row. Its status is not
      // tested, so splits at 0, 1 or 3 under a status-2 parent are still returned.
      return (IEnumerable<IPendenciaFinanceiraHCMRateio>) this.UAUConnection.Query<PendenciaFinanceiraHCMRateio>(sql, (object) new
      {
        IdGrupos = IdGrupolist
      }, this.UAUTransaction, true, new int?(), new CommandType?());
    }

    /// <summary>
    /// Removes the group from payment rows, selected by group id, and returns how many rows
    /// changed.
    /// </summary>
    public int RemoverGrupoPagamento(HashSet<int> listaGrupos)
    {
      // This is also the result for null or empty input, which returns 0 without a query.
      int num1 = 0;
      if (listaGrupos == null || !((IEnumerable<int>) listaGrupos).Any<int>())
        return num1;
      // The group ids are batched; for example, 1600 groups give two UPDATEs, of 1500 and 100 ids.
      int num2 = (int) Math.Ceiling((double) ((IEnumerable<int>) listaGrupos).Count<int>() / (double) this.ItensPagina);
      // Only payment rows with no generated process (NumProc_pfhp IS NULL) leave their group. Rows
      // already tied to a process keep it.
      for (int index = 0; index < num2; ++index)
        num1 += this.UAUConnection.Execute("UPDATE PendenciaFinanceiraHCMPagamento SET Grupo_pfhp = null WHERE Grupo_pfhp IN @ListaGrupos AND NumProc_pfhp IS NULL", (object) new
        {
          // Each batch enumerates the HashSet again. The set does not change during the loop, so
          // Skip and Take give pages that do not overlap.
          ListaGrupos = ((IEnumerable<int>) listaGrupos).Skip<int>(index * this.ItensPagina).Take<int>(this.ItensPagina)
        }, this.UAUTransaction, new int?(), new CommandType?());
      return num1;
    }

    /// <summary>
    /// Removes the group only from payment rows tied directly to the given parents. The payment
    /// rows of their splits keep their group; RemoverRateioGrupo clears those by split id.
    /// </summary>
    public int RemoverPendenciaGrupo(List<int> idsPendencia)
    {
      // Input where no id is positive returns 0 without querying. Otherwise every id, including
      // non-positive ones, is sent.
      if (idsPendencia == null || !idsPendencia.Exists((Predicate<int>) (x => x > 0)))
        return 0;
      int num1 = 0;
      int num2 = (int) Math.Ceiling((double) ((IEnumerable<int>) idsPendencia).Count<int>() / (double) this.ItensPagina);
      // The counts are summed over the batches, so the result is the total number of payment rows
      // actually ungrouped.
      for (int index = 0; index < num2; ++index)
        num1 += this.UAUConnection.Execute("UPDATE PendenciaFinanceiraHCMPagamento SET Grupo_pfhp = null WHERE NumPfh_pfhp IN @IdsPendencia AND NumProc_pfhp IS NULL", (object) new
        {
          IdsPendencia = ((IEnumerable<int>) idsPendencia).Skip<int>(index * this.ItensPagina).Take<int>(this.ItensPagina)
        }, this.UAUTransaction, new int?(), new CommandType?());
      return num1;
    }

    /// <summary>
    /// Mirrors RemoverPendenciaGrupo, but selects payment rows by split id through NumPfhr_pfhp.
    /// </summary>
    public int RemoverRateioGrupo(List<int> idsRateios)
    {
      // Input where no id is positive returns 0 without querying. Otherwise every id, including
      // non-positive ones, is sent.
      if (idsRateios == null || !idsRateios.Exists((Predicate<int>) (x => x > 0)))
        return 0;
      int num1 = 0;
      int num2 = (int) Math.Ceiling((double) ((IEnumerable<int>) idsRateios).Count<int>() / (double) this.ItensPagina);
      for (int index = 0; index < num2; ++index)
        num1 += this.UAUConnection.Execute("UPDATE PendenciaFinanceiraHCMPagamento SET Grupo_pfhp = null WHERE NumPfhr_pfhp IN @IdsRateios AND NumProc_pfhp IS NULL", (object) new
        {
          IdsRateios = ((IEnumerable<int>) idsRateios).Skip<int>(index * this.ItensPagina).Take<int>(this.ItensPagina)
        }, this.UAUTransaction, new int?(), new CommandType?());
      return num1;
    }

    /// <summary>
    /// Collects the distinct cost-centre codes used by the given parents and their splits.
    /// </summary>
    public IEnumerable<string> ObtemObrasDasPendencias(
      IEnumerable<int> idsPendenciaManual)
    {
      List<string> collection = new List<string>();
      if (idsPendenciaManual == null || !idsPendenciaManual.Any<int>())
        return (IEnumerable<string>) collection;
      // Empty input has already returned above, so at least one batch runs here.
      int num = (int) Math.Ceiling((double) idsPendenciaManual.Count<int>() / (double) this.ItensPagina);
      // Both halves of the UNION filter by the same parent ids: one reads the parents' own
      // CodCcu_pfh and the other their splits' CodCcu_pfhr. A null code can come back as a null
      // string.
      string sql = "SELECT DISTINCT CodCcu_pfh FROM PendenciaFinanceiraHCM WHERE Num_pfh IN @idsPendenciaManual \r\nUNION \r\n(SELECT DISTINCT CodCcu_pfhr FROM PendenciaFinanceiraHCMRateio WHERE NumPfh_pfhr IN @idsPendenciaManual) \r\n";
      for (int index = 0; index < num; ++index)
        collection.AddRange((IEnumerable<string>) this.UAUConnection.Query<string>(sql, (object) new
        {
          idsPendenciaManual = idsPendenciaManual.Skip<int>(index * this.ItensPagina).Take<int>(this.ItensPagina)
        }, this.UAUTransaction, true, new int?(), new CommandType?()));
      // UNION removes duplicates only within one batch, so Distinct merges cost centres repeated
      // across batches.
      return collection.Distinct<string>();
    }

    /// <summary>
    /// Lists every group id that has at least one payment row without a generated process, across
    /// all companies, even when other rows of that group do have a process.
    /// </summary>
    public IEnumerable<int> ObtemGruposSemProcesso()
    {
      string sql = "SELECT DISTINCT pfhp.Grupo_pfhp FROM PendenciaFinanceiraHCMPagamento pfhp WHERE pfhp.Grupo_pfhp IS NOT NULL AND pfhp.NumProc_pfhp IS NULL";
      // Grupo_pfhp is read as int, so the result holds one number for each distinct group.
      return (IEnumerable<int>) this.UAUConnection.Query<int>(sql, (object) null, this.UAUTransaction, true, new int?(), new CommandType?());
    }

    public bool verificarSeCriouGrupoPendSql(IEnumerable<int> itens)
    {
      bool flag = false;
      // This returns true as soon as any batch finds a grouped parent or grouped split; the split
      // queries run only if no parent matched.
      int num1 = (int) Math.Ceiling((double) itens.Count<int>() / (double) this.ItensPagina);
      // A parent counts as grouped when one of its payment rows has a group that is neither null
      // nor an empty string.
      string sql1 = "SELECT \r\n                           top(1) 1\r\n                          FROM \r\n                             PendenciaFinanceiraHCM p\r\n                          INNER JOIN \r\n                             PendenciaFinanceiraHCMPagamento pfh ON pfh.NumPfh_pfhp = p.Num_pfh\r\n                          WHERE \r\n                            pfh.Grupo_pfhp IS NOT NULL \r\n                            AND pfh.Grupo_pfhp <> ''\r\n                            AND p.Num_pfh IN @itens";
      for (int index = 0; index < num1; ++index)
      {
        // Once flag is true, the || skips the query, and the following check returns immediately.
        flag = flag || ((IEnumerable<object>) this.UAUConnection.Query(sql1, (object) new
        {
          // Each batch runs Skip over itens again, so a lazily computed sequence is enumerated
          // once per batch, plus once for Count.
          itens = itens.Skip<int>(index * this.ItensPagina).Take<int>(this.ItensPagina)
        }, this.UAUTransaction, true, new int?(), new CommandType?())).Any<object>();
        if (flag)
          return flag;
      }
      // Splits are found by parent id, so the same ids are tested here for grouped split payment
      // rows.
      string sql2 = "select\r\n                         top(1) 1 \r\n                    FROM \r\n                        PendenciaFinanceiraHCMRateio pr\r\n                    INNER JOIN \r\n                        PendenciaFinanceiraHCMPagamento pfh ON pfh.NumPfhr_pfhp = pr.Num_pfhr\r\n                    WHERE \r\n                        pfh.Grupo_pfhp IS NOT NULL \r\n                        AND pfh.Grupo_pfhp <> '' \r\n                        AND pr.NumPfh_pfhr IN @itens";
      for (int index = 0; index < num1; ++index)
      {
        flag = flag || ((IEnumerable<object>) this.UAUConnection.Query(sql2, (object) new
        {
          itens = itens.Skip<int>(index * this.ItensPagina).Take<int>(this.ItensPagina)
        }, this.UAUTransaction, true, new int?(), new CommandType?())).Any<object>();
        if (flag)
          return flag;
      }
      // Reached only when no batch matched, or when itens is empty, in which case no query runs
      // and the result is false.
      return flag;
    }

    /// <summary>
    /// Returns true when FormaPagamentoEletronico has a row for this bank with form code 91. top(1)
    /// keeps the probe to one row.
    /// </summary>
    public bool BancoSuportaGNRE(int banco)
    {
      string sql = "SELECT top(1) 1 FROM FormaPagamentoEletronico WHERE NumBanco_fpe = @Banco and CodForma_fpe = 91";
      return ((IEnumerable<object>) this.UAUConnection.Query(sql, (object) new
      {
        Banco = banco
      }, this.UAUTransaction, true, new int?(), new CommandType?())).Any<object>();
    }

    /// <summary>
    /// Same probe as BancoSuportaGNRE, with form code 47.
    /// </summary>
    public bool BancoSuportaPixQrCode(int banco)
    {
      string sql = "SELECT top(1) 1 FROM FormaPagamentoEletronico WHERE NumBanco_fpe = @Banco and CodForma_fpe = 47";
      return ((IEnumerable<object>) this.UAUConnection.Query(sql, (object) new
      {
        Banco = banco
      }, this.UAUTransaction, true, new int?(), new CommandType?())).Any<object>();
    }

    /// <summary>
    /// Looks up an active composition by its code and returns its code, its unit and the fiscal
    /// service code. Compositions without NumCsf_comp are excluded both by the IS NOT NULL test and
    /// by the INNER JOIN.
    /// </summary>
    public (string CodigoServico, string UnidComp, string CodigoServicoFiscal) BuscarComposicaoConfigurada(
      string codServico)
    {
      // QuerySingleOrDefault returns a tuple of nulls when no active composition matches. It
      // throws when the query yields more than one distinct row.
      return this.UAUConnection.QuerySingleOrDefault<(string, string, string)>("\r\n                                SELECT\r\n                                 DISTINCT Cod_comp, \r\n                                                Unid_comp, \r\n                                                CodigoServicoFiscal.CodigoCsrf_csf\r\n                                FROM Composicoes\r\n                                INNER JOIN CodigoServicoFiscal\r\n                                    ON CodigoServicoFiscal.Num_csf = Composicoes.NumCsf_comp\r\n                                WHERE AtInat_comp = 0\r\n                                    AND NumCsf_comp IS NOT NULL \r\n                                    AND Cod_comp = @CodServico", (object) new
      {
        CodServico = codServico
      }, this.UAUTransaction, new int?(), new CommandType?());
    }

    /// <summary>
    /// Uses the process installment tied to a pending entry's payment row to decide whether its
    /// payment type and form may still change.
    /// </summary>
    public bool PodeAlterarTipoForma(int numPend, int? numRat)
    {
      // The installment join matches company, Obra_Proc and process number, plus NumParc_Proc = 1.
      // The WHERE is completed below, depending on numRat.
      string sql = "select pp.StatusParc_Proc from PendenciaFinanceiraHCMPagamento pf\r\n                                    inner join \r\n                                        Parc_Proc pp on pp.Obra_Proc = pf.ObraProc_pfhp AND pp.Empresa_proc = pf.EmpresaProc_pfhp and pp.Num_Proc = pf.NumProc_pfhp and pp.NumParc_Proc = 1\r\n                                    where ";
      // With numRat, the split's payment row is checked. Without it, the parent's own payment row
      // is checked, excluding rows that belong to a split. Only installment 1 of the process is
      // considered.
      sql = !numRat.HasValue ? sql + "pf.[NumPfh_pfhp] = @numPendencia AND pf.NumPfhr_pfhp IS NULL" : sql + "pf.NumPfhr_pfhp = @numRateio";
      // QuerySingleOrDefault throws when more than one payment row matches, for example a parent
      // with two direct payment rows that are each linked to a process.
      byte? nullable = this.UAUConnection.QuerySingleOrDefault<byte?>(sql, (object) new
      {
        // Both ids are always sent, but the SQL text references only the one chosen above.
        numRateio = numRat,
        numPendencia = numPend
      }, this.UAUTransaction, new int?(), new CommandType?());
      // For example, installment status 0 or 1 gives true, and status 2 or 3 gives false.
      byte num = 2;
      // With no payment row or no process installment, changing is allowed. Otherwise it is
      // allowed only below status 2, which the confirmed-payment labels show as "A pagar" and "Em
      // emissão".
      return !nullable.HasValue || (int) nullable.Value < (int) num;
    }

    /// <summary>
    /// Lists the confirmed payments of one group across all companies, mapped the same way as in
    /// ObterPendenciasConfirmadas.
    /// </summary>
    public IEnumerable<IPendenciaConfirmadaDto> ObterPendenciasConfirmadasGrupo(
      int? grupo)
    {
      StringBuilder sql = new StringBuilder();
      // Passing 0 leaves out every company filter, so the group alone selects the rows.
      PendenciaFinanceiraHCMService.BuildQueryPendenciasConfirmadas(0, sql);
      // This continues the WHERE built by BuildQueryPendenciasConfirmadas, so only group rows
      // whose parent or split is in status 2 are returned.
      sql.AppendLine("AND Grupo_pfhp = @grupo");
      // Same three-object mapping and split columns as ObterPendenciasConfirmadas. A null grupo
      // compares Grupo_pfhp = NULL and returns no rows.
      return (IEnumerable<IPendenciaConfirmadaDto>) this.UAUConnection.Query<PendenciaConfirmadaDto, PendenciaFinanceiraHCM, PendenciaFinanceiraHCMRateio, PendenciaConfirmadaDto>(sql.ToString(), (Func<PendenciaConfirmadaDto, PendenciaFinanceiraHCM, PendenciaFinanceiraHCMRateio, PendenciaConfirmadaDto>) ((pfhp, pfh, pfhr) =>
      {
        pfhp.PendenciaPrincipal = (IPendenciaFinanceiraHCM) pfh;
        pfhp.PendenciaItemRateio = (IPendenciaFinanceiraHCMRateio) pfhr;
        return pfhp;
      }), (object) new { grupo = grupo }, this.UAUTransaction, true, "Num_pfh,Num_pfhr", new int?(), new CommandType?());
    }

    /// <summary>
    /// Writes StatusTituloHCM_pfh for matching parents by running one parameterized UPDATE per
    /// inner list. The inner lists run one after another in the caller's transaction.
    /// </summary>
    public void SetStatusTitulo(
      IEnumerable<IEnumerable<(string Titulo, int EmpresaHCM, DateTime Vencimento, string TipTit, bool ConfirmaTitulo)>> itens)
    {
      StringBuilder stringBuilder = new StringBuilder();
      DynamicParameters dynamicParameters = new DynamicParameters();
      foreach (IEnumerable<(string Titulo, int EmpresaHCM, DateTime Vencimento, string TipTit, bool ConfirmaTitulo)> valueTupleList in itens)
      {
        // The parameter numbering restarts for each statement, because each statement gets its own
        // DynamicParameters.
        int num1 = 0;
        stringBuilder.Clear();
        // A fresh parameter set for each statement keeps the names from the previous inner list
        // out of this one.
        dynamicParameters = new DynamicParameters();
        stringBuilder.AppendLine("UPDATE PendenciaFinanceiraHcm");
        // ConfirmaTitulo is sent as a bool parameter, so the column receives 1 for true and 0 for
        // false.
        stringBuilder.AppendLine("SET StatusTituloHCM_pfh = temp.ConfirmaTitulo");
        stringBuilder.AppendLine("FROM (VALUES");
        foreach ((string Titulo, int EmpresaHCM, DateTime Vencimento, string TipTit, bool ConfirmaTitulo) valueTuple in valueTupleList)
        {
          // The values go in as parameters rather than literals, so titles and codes need no
          // quoting. The parameter names depend on num1, which restarts at 0 for each inner list.
          dynamicParameters.Add("p" + num1.ToString(), (object) valueTuple.Titulo, new DbType?(), new ParameterDirection?(), new int?(), new byte?(), new byte?());
          dynamicParameters.Add("p" + (num1 + 1).ToString(), (object) valueTuple.EmpresaHCM, new DbType?(), new ParameterDirection?(), new int?(), new byte?(), new byte?());
          dynamicParameters.Add("p" + (num1 + 2).ToString(), (object) valueTuple.Vencimento, new DbType?(), new ParameterDirection?(), new int?(), new byte?(), new byte?());
          dynamicParameters.Add("p" + (num1 + 3).ToString(), (object) valueTuple.TipTit, new DbType?(), new ParameterDirection?(), new int?(), new byte?(), new byte?());
          dynamicParameters.Add("p" + (num1 + 4).ToString(), (object) valueTuple.ConfirmaTitulo, new DbType?(), new ParameterDirection?(), new int?(), new byte?(), new byte?());
          // Every tuple takes five consecutive parameter names, so the second tuple uses @p5..@p9
          // and the third @p10..@p14. The column order here must match the alias list
          // "temp(titulo,empresaHCM,vencimento,tipTit,ConfirmaTitulo)".
          stringBuilder.AppendLine($"\t(@p{num1},@p{num1 + 1},@p{num1 + 2},@p{num1 + 3}, @p{num1 + 4}),");
          // Advancing by five keeps the names unique within the statement. An inner list of 400
          // tuples therefore sends 2000 parameters in one request, because no batching happens
          // here.
          num1 += 5;
        }
        // Each row line ends in ",\r\n" because AppendLine adds the newline, so the character at
        // Length - 3 is the last row's trailing comma. Removing it leaves the VALUES list closed
        // by ")\r\n".
        stringBuilder.Remove(stringBuilder.Length - 3, 1);
        stringBuilder.AppendLine(") AS temp(titulo,empresaHCM,vencimento,tipTit,ConfirmaTitulo)");
        stringBuilder.AppendLine("WHERE ");
        // A parent is updated only when title, HCM company, due date and title type all match a
        // VALUES row. A tuple that matches nothing changes nothing, and one that matches several
        // parents updates them all.
        stringBuilder.AppendLine("\t PendenciaFinanceiraHcm.NumTit_pfh = temp.titulo");
        stringBuilder.AppendLine("\t AND PendenciaFinanceiraHcm.EmpresaHCM_pfh = temp.empresaHCM");
        stringBuilder.AppendLine("\t AND PendenciaFinanceiraHcm.VncTit_pfh = temp.vencimento");
        stringBuilder.AppendLine("\t AND PendenciaFinanceiraHcm.TipTit_pfh = temp.tipTit");
        // The UPDATE is sent through Query, and its result is not used; only the side effect on
        // StatusTituloHCM_pfh matters.
        this.UAUConnection.Query(stringBuilder.ToString(), (object) dynamicParameters, this.UAUTransaction, true, new int?(), new CommandType?());
      }
    }

    /// <summary>
    /// Lists the parents of one HCM company whose title status is 0, reusing SelectNaoProcessadas
    /// with a WHERE clause of its own.
    /// </summary>
    public IEnumerable<IPendenciaFinanceiraHCM> ObtemPendenciasEmpHCMTitulo(
      string key)
    {
      StringBuilder stringBuilder = new StringBuilder();
      DynamicParameters dynamicParameters = new DynamicParameters();
      // SelectNaoProcessadas ends with its FROM clause, so a WHERE can follow directly. No
      // Status_pfh condition is added, so rows in status 2 are returned as well.
      stringBuilder.AppendLine(this.SelectNaoProcessadas);
      stringBuilder.AppendLine("WHERE");
      // StatusTituloHCM_pfh = 0 selects titles not yet confirmed; SetStatusTitulo writes this
      // column.
      stringBuilder.AppendLine("\tPendenciaFinanceiraHCM.StatusTituloHCM_pfh = 0");
      // The key is passed as a string and compared with EmpresaHCM_pfh, so the database converts
      // it to the column's type.
      stringBuilder.AppendLine("\tAND PendenciaFinanceiraHCM.EmpresaHCM_pfh = @key");
      dynamicParameters.Add("key", (object) key, new DbType?(), new ParameterDirection?(), new int?(), new byte?(), new byte?());
      return (IEnumerable<IPendenciaFinanceiraHCM>) this.UAUConnection.Query<PendenciaFinanceiraHCM>(stringBuilder.ToString(), (object) dynamicParameters, this.UAUTransaction, true, new int?(), new CommandType?());
    }

    public IEnumerable<IPendenciaFinanceiraHCM>
      ObtemPendenciasHCMTituloGeral()
    {
      StringBuilder stringBuilder = new StringBuilder();
      // Same base select. With no company condition and no Status_pfh condition, every title in
      // the table with StatusTituloHCM_pfh = 0 is returned.
      stringBuilder.AppendLine(this.SelectNaoProcessadas);
      stringBuilder.AppendLine("WHERE");
      // Same filter as ObtemPendenciasEmpHCMTitulo, but across every company.
      stringBuilder.AppendLine("\tPendenciaFinanceiraHCM.StatusTituloHCM_pfh = 0");
      return (IEnumerable<IPendenciaFinanceiraHCM>) this.UAUConnection.Query<PendenciaFinanceiraHCM>(stringBuilder.ToString(), (object) null, this.UAUTransaction, true, new int?(), new CommandType?());
    }
  }
}
