/*
 * Reads ContasReceber parcels, sales, bank balances and company data from SQL Server through
 * Dapper, for the VendaCarteira workflow and for a set of AnaliseCarteira exports. Each query
 * method builds a SQL text and passes an anonymous parameter object to Query on the connection
 * inherited from UauSqlServiceBase, together with the inherited transaction. The period queries
 * share one join pattern: they drop parcels that have a SecuritizacaoParcelaVenda row or that are
 * linked to another VendaCarteira, and they flag parcels found in VendaCarteiraParcelaFiltro. The
 * AnaliseCarteira exports share the ChaveVenda text key and the VendasTemp derived table. Both are
 * fed by ListaEmpresas, which turns a comma-separated company list into the int array bound to
 * @Empresas.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Dal.Recebimentos.Services
{
    /// <summary>
    /// Every method that calls Query runs it on base.UAUConnection and passes this.UAUTransaction.
    /// Within that transaction, reads therefore see rows written earlier in the same transaction.
    /// Results are built as concrete DTO or entity types but returned through their interfaces, so
    /// callers depend only on the contracts. CreateNewEnviosIntegracoes, InserirEnviosIntegracoes
    /// and the two private helpers issue no Query of their own.
    /// </summary>
    [SqlServerNameAttribute]
    internal class ContasReceberService : UauSqlServiceBase, IContasReceberService
    {
        /// <summary>
        /// The transaction is handed to UauSqlServiceBase, which exposes it as UAUTransaction.
        /// Every Query call below passes it explicitly, because SqlClient refuses to run a command
        /// on a connection with a pending local transaction unless the command carries that
        /// transaction.
        /// </summary>
        public ContasReceberService(System.Data.IDbTransaction transaction) : base(transaction) { }

        /// <summary>
        /// Returns one row per distinct Cap code, with its Cap description, that appears in any
        /// ContasReceber, Recebidas or RecebePgtoDiv row of an empresa/obra pair listed in
        /// empresaObra. The database function Fn_ListEmpObr splits the list, with ',' as the
        /// separator. A Cap code that has no Cap row is dropped by the inner join.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaCapsEmVendas(string empresaObra)
        {
            // UNION ALL keeps duplicates from the three sources, and the outer DISTINCT removes
            // them afterwards. The merged columns take their names from the first SELECT. That is
            // why the outer joins use CapsRec.Empresa_prc and CapsRec.Obra_Prc even for rows that
            // came from Recebidas or RecebePgtoDiv. Dapper buffers results by default, so the
            // query runs during this call and not when the caller enumerates.
            return base.UAUConnection.Query<VendaCarteiraPopUpDto>(
                    $@" SELECT DISTINCT Cap.Codigo_cger AS Codigo_str, Desc_cger AS Descricao   
                        FROM (  
                     	     SELECT Empresa_prc , Obra_Prc, Cap_Prc AS Codigo_cger      
                     	     FROM ContasReceber      
                                 UNION All	     
                                 SELECT Empresa_Rec, Obra_Rec, Cap_Rec      
                                 FROM Recebidas      
                                 UNION All      
                                 SELECT Empresa_Rpd, Obra_Rpd, Cap_Rpd      
                                 FROM RecebePgtoDiv  ) CapsRec  
                     	INNER JOIN Cap      
                     		ON Cap.Codigo_cger = CapsRec.Codigo_cger  
                     	INNER JOIN Fn_ListEmpObr(@EmpresaObra, ',') AS EmpObra       
                     		ON EmpObra.Empresa  = CapsRec.Empresa_prc       
                     		AND EmpObra.Obra = CapsRec.Obra_Prc "
                                                        , new { EmpresaObra = empresaObra }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Lists the ConfigCapVendaEmpresa entries of one empresa. Num_ccve maps to Codigo_int, and
        /// Codigo_str is the parcel type followed by ' - ' and its Parcelas description.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaModeloCap(short empresa)
        {
            // Parcelas is left-joined, so an entry whose TipoPar_ccve has no Parcelas row is still
            // returned. Under SQL Server's default null-concatenation setting, that entry's
            // Codigo_str becomes NULL because the description is NULL. Rows are sorted by
            // Padrao_ccve descending, so the highest Padrao_ccve values come first; ties have no
            // defined order.
            return base.UAUConnection.Query<VendaCarteiraPopUpDto>(
                    $@" SELECT Empresa_ccve AS Empresa, Num_ccve AS Codigo_int, Descr_ccve AS Descricao, TipoPar_ccve + ' - ' + Parcelas.Descricao_par AS Codigo_str  
                        FROM ConfigCapVendaEmpresa  
                        LEFT JOIN Parcelas ON Tipo_par = ConfigCapVendaEmpresa.TipoPar_ccve  
                        WHERE ConfigCapVendaEmpresa.Empresa_ccve = @Empresa  
                        ORDER BY ConfigCapVendaEmpresa.Padrao_ccve DESC "
                                                        , new { Empresa = empresa }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Returns every VendaCarteiraEvento row whose Idvc_vce equals id, newest DataGeracao_vce
        /// first, so the first element is the latest event. Events with equal timestamps have no
        /// defined order among themselves.
        /// </summary>
        public IEnumerable<IVendaCarteiraEvento> BuscarVendaCarteiraEvento(int id)
        {
            // Dapper maps each row onto VendaCarteiraEvento by column name and skips columns
            // without a matching property. An id with no events yields an empty sequence, not
            // null.
            return base.UAUConnection.Query<VendaCarteiraEvento>(
                    $@" SELECT * FROM VendaCarteiraEvento WHERE Idvc_vce = @Id ORDER BY DataGeracao_vce DESC"
                                                        , new { Id = id }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Lists the obras that have at least one sale in Vendas or VendasRecebidas, that the given
        /// usuario is linked to through ObrUsr, and whose status_obr is 0 or 3. Each row carries
        /// the obra code and description plus the empresa code and its Desc_emp.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaObrasEmVendas(string usuario)
        {
            // The inner joins do the filtering. Obras and Empresas must match the sale's empresa
            // and obra, and ObrUsr must hold a row for that pair and user, so a user without
            // ObrUsr rows gets an empty list. DISTINCT folds the many sales of one obra into a
            // single row. As in the Cap query, the union's column names come from its Vendas
            // branch.
            return base.UAUConnection.Query<VendaCarteiraPopUpDto>(
                    $@" SELECT DISTINCT Cod_obr AS Codigo_str, Descr_obr AS Descricao, Empresa_obr AS Empresa, Desc_emp AS DescEmpresa  
                        FROM (  
                        	SELECT Empresa_ven , Obra_ven  
                        	FROM Vendas  
                        	UNION All  
                        	SELECT Empresa_vrec, Obra_vrec  
                        	FROM VendasRecebidas  
                        ) ObraRec  
                        INNER JOIN Obras      
                        	ON Obras.Empresa_obr = ObraRec.Empresa_ven  
                        	And Obras.cod_obr = ObraRec.Obra_ven  
                        INNER JOIN Empresas  
                        	ON Empresas.Codigo_emp = ObraRec.Empresa_ven  
                        INNER JOIN ObrUsr  
                        	ON ObrUsr.Emp_uo = ObraRec.Empresa_ven  
                        	AND ObrUsr.Obr_uo = ObraRec.Obra_Ven   
                        WHERE ObrUsr.usr_uo = @Usuario   
                        AND Obras.status_obr IN (0, 3) "
                                                        , new { Usuario = usuario }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Same shape as BuscaCapsEmVendas, but collects parcel types. The Tipo columns of
        /// ContasReceber, Recebidas and RecebePgtoDiv are merged, matched to Parcelas, and kept
        /// only for empresa/obra pairs that Fn_ListEmpObr extracts from empresaObra.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaTipoParcelasEmVendas(string empresaObra)
        {
            // The outer DISTINCT leaves each Tipo_par once, with Descricao_par as its description.
            // A type code present in the receivable tables but absent from Parcelas is dropped by
            // the inner join. The UNION ALL branches are named after the ContasReceber columns,
            // hence TipoRec.Tipo_Prc in the join.
            return base.UAUConnection.Query<VendaCarteiraPopUpDto>(
                    $@" SELECT DISTINCT Parcelas.Tipo_par AS Codigo_str, Parcelas.Descricao_par AS Descricao  
                        FROM (  
                        	SELECT Empresa_prc , Obra_Prc, Tipo_prc  
                        	FROM ContasReceber  
                        	UNION All  
                        	SELECT Empresa_Rec, Obra_Rec, Tipo_Rec  
                        	FROM Recebidas  
                        	UNION All  
                        	SELECT Empresa_Rpd, Obra_Rpd, Tipo_Rpd  
                        	FROM RecebePgtoDiv  
                        ) TipoRec  
                        INNER JOIN Parcelas      
                            ON Parcelas.Tipo_par = TipoRec.Tipo_Prc  
                        INNER JOIN Fn_ListEmpObr(@EmpresaObra, ',') AS EmpObra      
                            ON EmpObra.Empresa  = TipoRec.Empresa_prc      
                            AND EmpObra.Obra = TipoRec.Obra_Prc "
                                                        , new { EmpresaObra = empresaObra }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Returns the full ContasReceber rows of the listed empresa/obra pairs that also have a
        /// SecuritizacaoParcelaVenda row with the same six-part parcel key. The key is empresa,
        /// obra, sale number, parcel number, general parcel number and type.
        /// </summary>
        public IEnumerable<IContasReceber> ConsultarContasReceberEmSecuritizacao(string chaves)
        {
            // The Obras join also requires the obra to exist in Obras. Because
            // SecuritizacaoParcelaVenda is inner-joined, a parcel with two matching rows there
            // would be returned twice. Only ContasReceber columns are selected, so nothing from
            // the joined tables reaches the entity.
            return base.UAUConnection.Query<ContasReceber>(
                    @"SELECT ContasReceber.* FROM ContasReceber INNER JOIN Obras ON Empresa_obr = Empresa_prc AND cod_obr = Obra_Prc INNER JOIN fn_ListEmpObr(@Chaves, ',') As EmpresaObra ON EmpresaObra.Empresa = Empresa_prc AND EmpresaObra.obra = Obra_Prc INNER JOIN SecuritizacaoParcelaVenda ON Empresa_parven = Empresa_prc AND Obra_parven = Obra_prc AND NumVend_parven = NumVend_prc AND NumParc_parven = NumParc_prc AND NumParcGer_parven = NumParcGer_prc AND TipoParc_parven = Tipo_prc ", new { Chaves = chaves }, transaction: this.UAUTransaction);
        }

        public IEnumerable<IContasReceber> ConsultarContasReceberEmVendaCarteira(int id_vc)
        {
            // The six key columns join ContasReceber to VendaCarteiraReceberRecebida, and Idvc_vcr
            // then joins to VendaCarteira. Example with id_vc 7: a parcel linked to VendaCarteira
            // 7 and also to VendaCarteira 9, whose IdHistorico_vc is NULL, comes back once,
            // through the link to 9. A parcel linked only to 7 does not come back.
            return base.UAUConnection.Query<ContasReceber>(
                    @"SELECT ContasReceber.* FROM ContasReceber INNER JOIN VendaCarteiraReceberRecebida ON Empresa_vcr = Empresa_prc AND Obra_vcr = Obra_prc AND NumVend_vcr = NumVend_prc AND NumParc_vcr = NumParc_prc AND NumParcGer_vcr = NumParcGer_prc AND Tipo_vcr = Tipo_prc INNER JOIN VendaCarteira ON Idvc_vcr = Id_vc AND IdHistorico_vc IS NULL AND NOT (Id_vc = @Id_vc)", new { Id_vc = id_vc }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Selects the keys of ContasReceber parcels that meet all of these conditions: they belong
        /// to the listed empresa/obra pairs, their DataPror_Prc lies in the period, they have no
        /// SecuritizacaoParcelaVenda row, and they are either unlinked or linked to VendaCarteira
        /// id_vc. The result can be narrowed further by parcel and general-parcel numbers.
        /// VcpfStatus is 'Sim' when a VendaCarteiraParcelaFiltro row exists for the parcel and
        /// 'Não' otherwise.
        /// </summary>
        public IEnumerable<IContasReceberFiltro> ConsultarContasReceberParaVendaCarteiraPeriodo(string chaves, DateTime dtInicial, DateTime dtFinal, int id_vc, int[] numParcela = null, int[] numParcelaGeral = null)
        {
            // The WHERE on the left-joined VendaCarteiraReceberRecebida keeps a parcel when its
            // link row belongs to id_vc or when it has no link row. A parcel linked only to
            // another id is removed. Testing SecuritizacaoParcelaVenda.Empresa_parven IS NULL
            // turns that left join into an exclusion. BETWEEN includes both bounds, so a dtFinal
            // at midnight keeps rows stamped exactly at that midnight but not later the same day.
            string sql = @"
        SELECT ContasReceber.Empresa_prc, ContasReceber.Obra_prc, ContasReceber.NumVend_prc, ContasReceber.NumParc_prc, ContasReceber.NumParcGer_prc, ContasReceber.Tipo_prc
             , CASE WHEN VendaCarteiraParcelaFiltro.Num_vcpf IS NOT NULL 
                   THEN 'Sim' 
                   ELSE 'Não' 
              END AS VcpfStatus 
        FROM ContasReceber 
        INNER JOIN Obras 
            ON  Obras.Empresa_obr = ContasReceber.Empresa_prc 
            AND Obras.cod_obr     = ContasReceber.Obra_Prc 
        INNER JOIN fn_ListEmpObr(@Chaves, ',') AS EmpresaObra 
            ON  EmpresaObra.Empresa = ContasReceber.Empresa_prc 
            AND EmpresaObra.obra    = ContasReceber.Obra_Prc 
        LEFT JOIN VendaCarteiraReceberRecebida 
            ON  VendaCarteiraReceberRecebida.Empresa_vcr    = ContasReceber.Empresa_prc 
            AND VendaCarteiraReceberRecebida.Obra_vcr       = ContasReceber.Obra_Prc 
            AND VendaCarteiraReceberRecebida.NumVend_vcr    = ContasReceber.NumVend_prc 
            AND VendaCarteiraReceberRecebida.NumParc_vcr    = ContasReceber.NumParc_Prc 
            AND VendaCarteiraReceberRecebida.NumParcGer_vcr = ContasReceber.NumParcGer_Prc 
            AND VendaCarteiraReceberRecebida.Tipo_vcr       = ContasReceber.Tipo_Prc 
        LEFT JOIN SecuritizacaoParcelaVenda 
            ON  SecuritizacaoParcelaVenda.Empresa_parven    = ContasReceber.Empresa_prc 
            AND SecuritizacaoParcelaVenda.Obra_parven       = ContasReceber.Obra_prc 
            AND SecuritizacaoParcelaVenda.NumVend_parven    = ContasReceber.NumVend_prc 
            AND SecuritizacaoParcelaVenda.NumParc_parven    = ContasReceber.NumParc_prc 
            AND SecuritizacaoParcelaVenda.NumParcGer_parven = ContasReceber.NumParcGer_prc 
            AND SecuritizacaoParcelaVenda.TipoParc_parven   = ContasReceber.Tipo_prc 
        LEFT JOIN VendaCarteiraParcelaFiltro 
            ON  VendaCarteiraParcelaFiltro.CodEmp_vcpf     = ContasReceber.Empresa_prc 
            AND VendaCarteiraParcelaFiltro.CodObra_vcpf    = ContasReceber.Obra_Prc 
            AND VendaCarteiraParcelaFiltro.NumVen_vcpf     = ContasReceber.NumVend_prc 
            AND VendaCarteiraParcelaFiltro.NumParc_vcpf    = ContasReceber.NumParc_Prc 
            AND VendaCarteiraParcelaFiltro.NumParcGer_vcpf = ContasReceber.NumParcGer_Prc 
            AND VendaCarteiraParcelaFiltro.TipoParc_vcpf   = ContasReceber.Tipo_Prc 
        WHERE (VendaCarteiraReceberRecebida.Idvc_vcr = @Id_vc OR VendaCarteiraReceberRecebida.Idvc_vcr IS NULL )
            AND ContasReceber.DataPror_Prc BETWEEN @DtInicial AND @DtFinal
            AND SecuritizacaoParcelaVenda.Empresa_parven IS NULL ";

            // A null or empty numParcela adds no condition, so every parcel number passes. Only a
            // non-empty array appends the IN clause, which Dapper expands into one parameter per
            // element. For example, [1, 2] becomes (@NumParcela1,@NumParcela2).
            if (numParcela != null && numParcela.Any())
            {
                // The clause begins with a space and AND so it can follow the WHERE text directly.
                // It has to be appended before the ORDER BY, because a condition placed after
                // ORDER BY is not valid SQL.
                sql += " AND ContasReceber.NumParc_prc IN @NumParcela";
            }

            // numParcelaGeral is checked independently of numParcela. When both are given, the two
            // conditions are joined by AND, so a parcel must match a value from each list.
            if (numParcelaGeral != null && numParcelaGeral.Any())
            {
                // Filters NumParcGer_prc with the same Dapper list expansion used for the parcel
                // numbers.
                sql += " AND ContasReceber.NumParcGer_prc IN @NumParcelaGeral";
            }

            // ORDER BY is appended last, after every optional filter. Rows are sorted by the six
            // key columns, so all parcels of one sale arrive together, ordered by parcel number,
            // then general parcel number, then type.
            sql += @" ORDER BY ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc, ContasReceber.NumParc_Prc, ContasReceber.NumParcGer_Prc, ContasReceber.Tipo_Prc";

            // The anonymous object always carries both arrays, even when their clauses were not
            // appended. The result maps onto ContasReceberFiltro, which receives the six key
            // columns and VcpfStatus.
            return base.UAUConnection.Query<ContasReceberFiltro>(sql, new { Chaves = chaves, DtInicial = dtInicial, DtFinal = dtFinal, Id_vc = id_vc, NumParcela = numParcela, NumParcelaGeral = numParcelaGeral }
            , transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Returns the full ContasReceber rows of the empresa/obra pairs in chaves whose
        /// DataPror_Prc lies between dtInicial and dtFinal, both inclusive. Unlike the
        /// VendaCarteira period queries, it does not exclude linked or securitized parcels.
        /// </summary>
        public IEnumerable<IContasReceber> ConsultarContasReceberPeriodo(string chaves, DateTime dtInicial, DateTime dtFinal)
        {
            // The obra must exist in Obras and be listed by fn_ListEmpObr. Without an ORDER BY,
            // rows come back in no defined order.
            return base.UAUConnection.Query<ContasReceber>(
                    @"SELECT ContasReceber.* FROM ContasReceber INNER JOIN Obras ON Empresa_obr = Empresa_prc AND cod_obr = Obra_Prc INNER JOIN fn_ListEmpObr(@Chaves, ',') As EmpresaObra ON EmpresaObra.Empresa = Empresa_prc AND EmpresaObra.obra = Obra_Prc WHERE  DataPror_Prc BETWEEN @DtInicial AND @DtFinal ", new { Chaves = chaves, DtInicial = dtInicial, DtFinal = dtFinal }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Variant of the VendaCarteira period query that also requires Cap_prc to be in caps and
        /// Tipo_prc to be in tipoParcelas. It keeps the same link, securitization and VcpfStatus
        /// logic and the same optional parcel-number filters.
        /// </summary>
        public IEnumerable<IContasReceberFiltro> ConsultarContasReceberPeriodoCapETipo(string chaves, string[] caps, string[] tipoParcelas, DateTime dtInicial, DateTime dtFinal, int id_vc, int[] numParcela = null, int[] numParcelaGeral = null)
        {
            // Unlike numParcela and numParcelaGeral, the caps and tipoParcelas conditions are
            // fixed in the text, so both arrays are always bound. In Dapper an empty array in an
            // IN list matches no row. Passing an empty caps or tipoParcelas therefore returns
            // nothing, rather than skipping that filter.
            string sql = @"
        SELECT ContasReceber.Empresa_prc, ContasReceber.Obra_prc, ContasReceber.NumVend_prc, ContasReceber.NumParc_prc, ContasReceber.NumParcGer_prc, ContasReceber.Tipo_prc
             , CASE WHEN VendaCarteiraParcelaFiltro.Num_vcpf IS NOT NULL 
                   THEN 'Sim' 
                   ELSE 'Não' 
              END AS VcpfStatus 
        FROM ContasReceber 
        INNER JOIN Obras 
            ON  Obras.Empresa_obr = ContasReceber.Empresa_prc 
            AND Obras.cod_obr     = ContasReceber.Obra_Prc 
        INNER JOIN fn_ListEmpObr(@Chaves, ',') AS EmpresaObra 
            ON  EmpresaObra.Empresa = ContasReceber.Empresa_prc 
            AND EmpresaObra.obra    = ContasReceber.Obra_Prc 
        LEFT JOIN VendaCarteiraReceberRecebida 
            ON  VendaCarteiraReceberRecebida.Empresa_vcr    = ContasReceber.Empresa_prc 
            AND VendaCarteiraReceberRecebida.Obra_vcr       = ContasReceber.Obra_Prc 
            AND VendaCarteiraReceberRecebida.NumVend_vcr    = ContasReceber.NumVend_prc 
            AND VendaCarteiraReceberRecebida.NumParc_vcr    = ContasReceber.NumParc_Prc 
            AND VendaCarteiraReceberRecebida.NumParcGer_vcr = ContasReceber.NumParcGer_Prc 
            AND VendaCarteiraReceberRecebida.Tipo_vcr       = ContasReceber.Tipo_Prc 
        LEFT JOIN SecuritizacaoParcelaVenda 
            ON  SecuritizacaoParcelaVenda.Empresa_parven    = ContasReceber.Empresa_prc 
            AND SecuritizacaoParcelaVenda.Obra_parven       = ContasReceber.Obra_prc 
            AND SecuritizacaoParcelaVenda.NumVend_parven    = ContasReceber.NumVend_prc 
            AND SecuritizacaoParcelaVenda.NumParc_parven    = ContasReceber.NumParc_prc 
            AND SecuritizacaoParcelaVenda.NumParcGer_parven = ContasReceber.NumParcGer_prc 
            AND SecuritizacaoParcelaVenda.TipoParc_parven   = ContasReceber.Tipo_prc 
        LEFT JOIN VendaCarteiraParcelaFiltro 
            ON  VendaCarteiraParcelaFiltro.CodEmp_vcpf     = ContasReceber.Empresa_prc 
            AND VendaCarteiraParcelaFiltro.CodObra_vcpf    = ContasReceber.Obra_Prc 
            AND VendaCarteiraParcelaFiltro.NumVen_vcpf     = ContasReceber.NumVend_prc 
            AND VendaCarteiraParcelaFiltro.NumParc_vcpf    = ContasReceber.NumParc_Prc 
            AND VendaCarteiraParcelaFiltro.NumParcGer_vcpf = ContasReceber.NumParcGer_Prc 
            AND VendaCarteiraParcelaFiltro.TipoParc_vcpf   = ContasReceber.Tipo_Prc 
        WHERE (VendaCarteiraReceberRecebida.Idvc_vcr = @Id_vc OR VendaCarteiraReceberRecebida.Idvc_vcr IS NULL )
            AND ContasReceber.DataPror_Prc BETWEEN @DtInicial AND @DtFinal 
            AND SecuritizacaoParcelaVenda.Empresa_parven IS NULL 
            AND ContasReceber.Cap_prc IN @Caps 
            AND ContasReceber.Tipo_prc IN @TipoParcelas ";

            // The same optional filter as the other period queries: skipped for null or empty
            // input, otherwise an IN list on NumParc_prc.
            if (numParcela != null && numParcela.Any())
            {
                // Appended after the fixed Cap and Tipo conditions, so every condition ends up
                // ANDed in one WHERE.
                sql += " AND ContasReceber.NumParc_prc IN @NumParcela";
            }

            // Optional NumParcGer_prc filter, independent of the parcel-number filter above; when
            // both apply, a row must satisfy each.
            if (numParcelaGeral != null && numParcelaGeral.Any())
            {
                // Uses the same Dapper list expansion on @NumParcelaGeral.
                sql += " AND ContasReceber.NumParcGer_prc IN @NumParcelaGeral";
            }

            // Sorting stays after every appended condition and uses the same six-key order as the
            // other period queries.
            sql += @" ORDER BY ContasReceber.Empresa_prc, ContasReceber.Obra_prc, ContasReceber.NumVend_prc, ContasReceber.NumParc_prc, ContasReceber.NumParcGer_prc, ContasReceber.Tipo_prc";

            // Binds Caps and TipoParcelas alongside the shared parameters. ContasReceberFiltro
            // receives the six key columns and VcpfStatus.
            return base.UAUConnection.Query<ContasReceberFiltro>(sql, new { Chaves = chaves, Caps = caps, TipoParcelas = tipoParcelas, DtInicial = dtInicial, DtFinal = dtFinal, Id_vc = id_vc, NumParcela = numParcela, NumParcelaGeral = numParcelaGeral }
            , transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Period query narrowed by a single list whose target column is chosen by cap: true
        /// compares tipoParcelasCap with Cap_prc, false compares it with Tipo_prc. The link,
        /// securitization, date and VcpfStatus logic matches the other period variants.
        /// </summary>
        public IEnumerable<IContasReceberFiltro> ConsultarContasReceberPeriodoCapOuTipo(string chaves, string[] tipoParcelasCap, DateTime dtInicial, DateTime dtFinal, bool cap, int id_vc, int[] numParcela = null, int[] numParcelaGeral = null)
        {
            // The column name is joined into the SQL text from one of two fixed literals, while
            // the values still travel as the @TipoParcelasCap parameter. Example: cap true with
            // 'A' and 'B' gives ContasReceber.Cap_prc IN (@TipoParcelasCap1,@TipoParcelasCap2),
            // and cap false gives the same list against Tipo_prc. An empty array matches nothing.
            string sql = @"
        SELECT ContasReceber.Empresa_prc, ContasReceber.Obra_prc, ContasReceber.NumVend_prc, ContasReceber.NumParc_prc, ContasReceber.NumParcGer_prc, ContasReceber.Tipo_prc
             , CASE WHEN VendaCarteiraParcelaFiltro.Num_vcpf IS NOT NULL 
                   THEN 'Sim' 
                   ELSE 'Não' 
              END AS VcpfStatus 
        FROM ContasReceber 
        INNER JOIN Obras 
            ON  Obras.Empresa_obr = ContasReceber.Empresa_prc 
            AND Obras.cod_obr     = ContasReceber.Obra_Prc 
        INNER JOIN fn_ListEmpObr(@Chaves, ',') AS EmpresaObra 
            ON  EmpresaObra.Empresa = ContasReceber.Empresa_prc 
            AND EmpresaObra.obra    = ContasReceber.Obra_Prc 
        LEFT JOIN VendaCarteiraReceberRecebida 
            ON  VendaCarteiraReceberRecebida.Empresa_vcr    = ContasReceber.Empresa_prc 
            AND VendaCarteiraReceberRecebida.Obra_vcr       = ContasReceber.Obra_Prc 
            AND VendaCarteiraReceberRecebida.NumVend_vcr    = ContasReceber.NumVend_prc 
            AND VendaCarteiraReceberRecebida.NumParc_vcr    = ContasReceber.NumParc_Prc 
            AND VendaCarteiraReceberRecebida.NumParcGer_vcr = ContasReceber.NumParcGer_Prc 
            AND VendaCarteiraReceberRecebida.Tipo_vcr       = ContasReceber.Tipo_Prc 
        LEFT JOIN SecuritizacaoParcelaVenda 
            ON  SecuritizacaoParcelaVenda.Empresa_parven    = ContasReceber.Empresa_prc 
            AND SecuritizacaoParcelaVenda.Obra_parven       = ContasReceber.Obra_prc 
            AND SecuritizacaoParcelaVenda.NumVend_parven    = ContasReceber.NumVend_prc 
            AND SecuritizacaoParcelaVenda.NumParc_parven    = ContasReceber.NumParc_prc 
            AND SecuritizacaoParcelaVenda.NumParcGer_parven = ContasReceber.NumParcGer_prc 
            AND SecuritizacaoParcelaVenda.TipoParc_parven   = ContasReceber.Tipo_prc 
        LEFT JOIN VendaCarteiraParcelaFiltro 
            ON  VendaCarteiraParcelaFiltro.CodEmp_vcpf     = ContasReceber.Empresa_prc 
            AND VendaCarteiraParcelaFiltro.CodObra_vcpf    = ContasReceber.Obra_Prc 
            AND VendaCarteiraParcelaFiltro.NumVen_vcpf     = ContasReceber.NumVend_prc 
            AND VendaCarteiraParcelaFiltro.NumParc_vcpf    = ContasReceber.NumParc_Prc 
            AND VendaCarteiraParcelaFiltro.NumParcGer_vcpf = ContasReceber.NumParcGer_Prc 
            AND VendaCarteiraParcelaFiltro.TipoParc_vcpf   = ContasReceber.Tipo_Prc 
        WHERE (VendaCarteiraReceberRecebida.Idvc_vcr = @Id_vc OR VendaCarteiraReceberRecebida.Idvc_vcr IS NULL )
            AND ContasReceber.DataPror_Prc BETWEEN @DtInicial AND @DtFinal 
            AND SecuritizacaoParcelaVenda.Empresa_parven IS NULL 
            AND " + (cap ? "ContasReceber.Cap_prc" : "ContasReceber.Tipo_prc") + @" IN @TipoParcelasCap ";

            // The optional parcel-number filter is added only when numParcela holds at least one
            // value.
            if (numParcela != null && numParcela.Any())
            {
                // Appended after the Cap or Tipo condition, so it narrows that selection further.
                sql += " AND ContasReceber.NumParc_prc IN @NumParcela";
            }

            // The optional general-parcel filter works independently of the one above.
            if (numParcelaGeral != null && numParcelaGeral.Any())
            {
                // Binds @NumParcelaGeral through Dapper's list expansion.
                sql += " AND ContasReceber.NumParcGer_prc IN @NumParcelaGeral";
            }

            // ORDER BY comes after all optional conditions, on the six key columns.
            sql += @" ORDER BY ContasReceber.Empresa_prc, ContasReceber.Obra_prc, ContasReceber.NumVend_prc, ContasReceber.NumParc_prc, ContasReceber.NumParcGer_prc, ContasReceber.Tipo_prc";

            // The single list is bound as TipoParcelasCap whichever column cap selected. Caps and
            // TipoParcelas are not passed here, because this text has no such placeholders.
            return base.UAUConnection.Query<ContasReceberFiltro>(sql, new { Chaves = chaves, TipoParcelasCap = tipoParcelasCap, DtInicial = dtInicial, DtFinal = dtFinal, Id_vc = id_vc, NumParcela = numParcela, NumParcelaGeral = numParcelaGeral }
            , transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Looks up one ContasReceber row by its six key fields. It returns the first match, or
        /// null when none exists. The SELECT has no ORDER BY, so if the key were duplicated, which
        /// row is picked would be undefined.
        /// </summary>
        public IContasReceber ConsultarContasReceberPorChave(short empresa, int numParc, int numParcGer, int numVend, string obra, string tipo)
        {
            // Dapper buffers every matching row before FirstOrDefault runs. Each anonymous
            // property fills the @ placeholder of the same name: empresa is bound as a short, obra
            // and tipo as strings, and the three numbers as ints.
            return base.UAUConnection.Query<ContasReceber>(
                    $@"SELECT ContasReceber.* FROM ContasReceber WHERE Empresa_prc = @Empresa AND Obra_Prc = @Obra AND NumVend_prc = @NumVend AND NumParc_Prc = @NumParc AND NumParcGer_Prc = @NumParcGer AND Tipo_Prc = @Tipo ", new { Empresa = empresa, Obra = obra, NumVend = numVend, NumParc = numParc, NumParcGer = numParcGer, Tipo = tipo }, transaction: this.UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// Returns every ContasReceber row of one empresa, with no obra, date or status filter and
        /// no defined order.
        /// </summary>
        public IEnumerable<IContasReceber> ConsultarContasReceberPorEmpresa(short empresa)
        {
            // Empresa is bound as a short, matching the parameter type of the method.
            return base.UAUConnection.Query<ContasReceber>(
                    $@"SELECT * FROM ContasReceber WHERE Empresa_prc = @Empresa "
                                                        , new { Empresa = empresa }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Multi-company form of the lookup above. Dapper expands the short array into an IN list,
        /// so an empty array returns no rows.
        /// </summary>
        public IEnumerable<IContasReceber> ConsultarContasReceberPorListaEmpresa(short[] empresas)
        {
            // The query has no ORDER BY, so rows of different companies may arrive interleaved.
            return base.UAUConnection.Query<ContasReceber>(
                    $@"SELECT * FROM ContasReceber WHERE Empresa_prc IN @Empresas "
                                                        , new { Empresas = empresas }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Returns the full ContasReceber rows of every empresa/obra pair that fn_ListEmpObr
        /// extracts from chaves, provided the obra also exists in Obras. No date or status filter
        /// applies.
        /// </summary>
        public IEnumerable<IContasReceber> ConsultarContasReceberPorListaEmpresaObra(string chaves)
        {
            // The same Obras and fn_ListEmpObr join pattern used by ConsultarContasReceberPeriodo,
            // without its DataPror_Prc condition.
            return base.UAUConnection.Query<ContasReceber>(@"SELECT ContasReceber.* FROM ContasReceber INNER JOIN Obras ON Empresa_obr = Empresa_prc AND cod_obr = Obra_Prc INNER JOIN fn_ListEmpObr(@Chaves, ',') As EmpresaObra ON EmpresaObra.Empresa = Empresa_prc AND EmpresaObra.obra = Obra_Prc ", new { Chaves = chaves }, transaction: this.UAUTransaction);

        }

        /// <summary>
        /// Returns the ContasReceber parcels of one sale that ParcelasCriadasNaRenegociacao records
        /// as created under history number numVhist. A parcel is left out when its NumParcGer_prc
        /// already appears in ContasReceberHist for the same sale and history number.
        /// </summary>
        public IEnumerable<IContasReceber> ConsultarContasReceberPosRenegociacao(short empresa, string obra, int numVend, int numVhist)
        {
            // SELECT * returns the columns of both ContasReceber and ParCriada, and Dapper maps by
            // name onto ContasReceber, skipping the rest. NOT EXISTS compares only NumParcGer_prc
            // within the sale. Example: parcels with NumParcGer 3 and 4 were created under history
            // 2, and ContasReceberHist holds NumParcGer 3 for history 2; only the NumParcGer 4
            // parcel is returned.
            return base.UAUConnection.Query<ContasReceber>(

                    @"SELECT *
FROM ContasReceber
INNER JOIN ParcelasCriadasNaRenegociacao AS ParCriada
  ON ContasReceber.Empresa_prc = ParCriada.Empresa_pcr
  AND ContasReceber.Obra_prc = ParCriada.Obra_pcr
  AND ContasReceber.NumVend_prc = ParCriada.NumVend_pcr
  AND ContasReceber.NumParc_prc = ParCriada.NumParc_pcr
  AND ContasReceber.NumParcGer_prc = ParCriada.NumParcGer_pcr
  AND ContasReceber.Tipo_prc = ParCriada.Tipo_pcr
WHERE Empresa_prc = @Empresa
  AND Obra_prc = @Obra
  AND NumVend_prc = @NumVend
  AND ParCriada.NumVhist_pcr = @NumVhist
  AND NOT EXISTS
    (SELECT *
     FROM ContasReceberHist
     WHERE ContasReceberHist.Empresa_prc = @Empresa
       AND ContasReceberHist.Obra_prc = @Obra
       AND ContasReceberHist.NumVend_prc = @NumVend
       AND ContasReceberHist.NumVhist_prc = @NumVhist
       AND ContasReceberHist.NumParcGer_prc = ContasReceber.NumParcGer_prc)", new { Empresa = empresa, Obra = obra, NumVend = numVend, NumVhist = numVhist }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Returns the SaldoConta balances of the companies in empresas, one row per balance. Each
        /// row carries company, bank, account, balance date, balance value, Tipo_banco and two text
        /// keys built from the codes.
        /// </summary>
        public IEnumerable<ISaldoEmpresaBancoContaDTO> ConsultaSaldoContas(string empresas)
        {
            // The text keys join the codes with ' - ': empresa 1, banco 2 and conta 100 give
            // EMPRESA_BANCO '1 - 2' and EMPRESA_BANCO_CONTA '1 - 2 - 100'. CAST to varchar without
            // a length uses SQL Server's default of 30 characters. CCorrente is left-joined, so
            // Tipo_banco is NULL for an unlisted account. The Empresas inner join drops balances
            // of unknown companies. Rows are sorted by date, then empresa, then banco.
            var sql = @"SELECT Empresa_sdcc AS EMPRESA,
                                   cast(Empresa_sdcc as varchar) + ' - ' + cast(Banco_sdcc as varchar) AS EMPRESA_BANCO,
                                   cast(Empresa_sdcc as varchar) + ' - ' + cast(Banco_sdcc as varchar) + ' - ' + cast(Conta_sdcc as varchar) AS EMPRESA_BANCO_CONTA,
                                   Banco_sdcc AS BANCO,
                                   Conta_sdcc AS CONTA,
                                   Data_sdcc AS DATA_SALDO,
                                   Saldo_sdcc AS SALDO,
                                   Tipo_banco
                            FROM
                              (SELECT SaldoConta.*,
                                      Empresas.Desc_emp,
                                      Bancos.Nome_banco,
                                      COALESCE(CCorrente.Descri_banco, 'Registro nao encontrado') AS Descri_Banco,
                                      ccorrente.Tipo_banco,
                                 (SELECT TOP 1 CASE
                                                   WHEN ISNULL(Status_exa, 1) = 0
                                                        AND ISNULL(StatusConciliacao_exa, 1) = 0 THEN 1
                                                   ELSE 0
                                               END AS Auditado_Extrato
                                  FROM ExtratoAuditoria
                                  WHERE Empresa_exa = SaldoConta.Empresa_sdcc
                                    AND NumeroBanco_exa = SaldoConta.Banco_sdcc
                                    AND ContaBanco_exa = SaldoConta.Conta_sdcc
                                    AND DataAud_exa = SaldoConta.Data_sdcc) AS Auditado_Extrato,
                                      ISNULL (
                                                (SELECT TOP 1 CASE
                                                                  WHEN Data_fef IS NULL THEN 0
                                                                  ELSE 1
                                                              END AS Fechamento_Bc
                                                 FROM
                                                   (SELECT CASE
                                                               WHEN Tipo_fef = 0 THEN Data_fef
                                                               ELSE CONVERT (DATETIME,
                                                                             '01/'+ CAST(MONTH(Data_fef) AS VARCHAR) +'/'+ CAST(YEAR(Data_fef) AS VARCHAR),
                                                                             103)
                                                           END AS Data_fef
                                                    FROM FechaFiscal
                                                    WHERE Empresa_Fef = SaldoConta.Empresa_sdcc
                                                      AND ContabilSocietario_fef = 0
                                                      AND Status_Fef = 1
                                                      AND Tipo_Fef <> 5
                                                      AND Data_fef >= CASE
                                                                          WHEN Tipo_fef = 0 THEN SaldoConta.Data_sdcc
                                                                          ELSE CONVERT (DATETIME,
                                                                                        '01/'+ CAST(MONTH(SaldoConta.Data_sdcc) AS VARCHAR) +'/'+ CAST(YEAR(SaldoConta.Data_sdcc) AS VARCHAR),
                                                                                        103)
                                                                      END
                                                    UNION ALL SELECT Data_fef
                                                    FROM FechaFiscal
                                                    LEFT JOIN FechaFiscalBancoConta ON FechaFiscal.Empresa_Fef = FechaFiscalBancoConta.Empresa_ffbc
                                                    AND FechaFiscal.Tipo_Fef = FechaFiscalBancoConta.TipoFef_ffbc
                                                    AND FechaFiscal.Data_Fef = FechaFiscalBancoConta.Data_ffbc
                                                    AND FechaFiscal.ContabilSocietario_fef = FechaFiscalBancoConta.ContabilSocietario_ffbc
                                                    WHERE Empresa_Fef = SaldoConta.Empresa_sdcc
                                                      AND ContabilSocietario_fef = 0
                                                      AND Status_Fef = 1
                                                      AND NumBanco_ffbc = SaldoConta.Banco_sdcc
                                                      AND Conta_ffbc = SaldoConta.Conta_sdcc
                                                      AND Status_Fef = 1
                                                      AND Tipo_fef = 5
                                                      AND Data_fef >= SaldoConta.Data_sdcc) AS Fechamento),0) AS Fechamento_Bc
                               FROM SaldoConta
                               LEFT JOIN Bancos ON SaldoConta.Banco_sdcc = Bancos.Numero_banco
                               LEFT JOIN CCorrente ON SaldoConta.Empresa_sdcc = CCorrente.Empresa_banco
                               AND SaldoConta.Banco_sdcc = CCorrente.Numero_banco
                               AND SaldoConta.Conta_sdcc = CCorrente.Conta_banco
                               INNER JOIN Empresas ON SaldoConta.Empresa_sdcc = Empresas.Codigo_emp) AS SaldoConta 
                                  where Empresa_sdcc in @Empresas
                            ORDER BY Data_sdcc ASC,
                                     Empresa_sdcc,
                                     Banco_sdcc ";
            // ListaEmpresas turns the comma-separated text into the int array for IN @Empresas, a
            // filter written outside the SaldoConta derived table.
            return base.UAUConnection.Query<SaldoEmpresaBancoContaDTO>(sql, new { Empresas = ListaEmpresas(empresas) }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Collects DRE rows for the companies in empresas from seven unioned sources: two
        /// ContasPagas payment paths, RecebePgtoDiv receipts with Status_Rpg 1, EntSaiEmpAplic
        /// movements with EntSai_es 1 and with EntSai_es 0, and the debit and credit sides of
        /// TransfBco. Each source is grouped by layout item, date, Cap, obra and empresa. The outer
        /// query returns empresa, obra, item, date and Cap, plus the description from CAP.
        /// </summary>
        public IEnumerable<IDreDto> ConsultarDreAnaliseCarteira(string empresas)
        {
            // Each branch joins its source to FluxoCxEstCap with NumLayout_fccap fixed at 2, then
            // to FluxoCxEstrutura of that layout, weights the grouped sum by Fator_Fce/100 and
            // casts it to NUMERIC(18, 6). Payments, EntSai_es 1 and debit transfers use items of
            // Tipo_fce 'D'; receipts, EntSai_es 0 and credit transfers use 'R'. The first branch
            // left-joins FluxoCxEstrutura, so a Cap with no 'D' item still forms a group, with a
            // NULL sum.
            var sql = @"SELECT EMPRESA, OBRA, ITEM, DATA_PAGAMENTO, CAP, cap.Desc_cger  
                                FROM
                                    (SELECT CASE
                                               WHEN Empresa_des IS NOT NULL
                                                    AND Obra_des IS NOT NULL THEN  cast(Empresa_des as varchar) + ' - ' + Obra_des END AS EMPRESA_OBRA,	  
                                           Item_fccap AS ITEM,
                                           DtPgto_des AS DATA_PAGAMENTO,
                                           Cap_fccap AS CAP,
                                           Obra_des AS OBRA,
                                           Empresa_des AS EMPRESA,
                                           CASE
                                               WHEN FluxoCxEstrutura.Tipo_Fce = 'D' THEN TotalLiq_des *(-1)
                                               ELSE TotalLiq_des
                                           END AS TOTAL_LIQUIDO
                                    FROM
                                      (SELECT Item_fccap,
                                              DtPgto_des,
                                              Cap_fccap,
                                              Obra_des,
                                              Empresa_des,
                                              CAST(SUM(TotalLiq_des*(Fator_Fce/100)) AS NUMERIC(18, 6)) AS TotalLiq_des
                                       FROM
                                         (SELECT Empresa_itsi AS Empresa_des,
                                                 Obra_itsi AS Obra_des,
                                                 NumProc_itsi AS NumProc_des,
                                                 ContasPagas.NumParc_pag AS NumParc_des,
                                                 InsumoProc_itsi AS ItemProc_des,
                                                 Extrato.Data_doc AS DtPgto_des,
                                                 Porc_itsi * ContasPagas.AcrescParc_pag AS Acrescimo_des,
                                                 Porc_itsi * ContasPagas.DescParc_pag AS Desconto_des,
                                                 Porc_itsi * ContasPagas.ValorProc_Pag AS TotalLiq_des,
                                                 Porc_itsi AS Porc_des,
                                                 Contrato_itsi AS ContratoPL_des,
                                                 Prod_itsi AS ProdutoPL_des,
                                                 Item_itsi AS ItemPL_des,
                                                 Comp_itsi AS CompPL_des,
                                                 PLMes_itsi AS PlMes_des,
                                                 InsumoPL_itsi AS InsumoPL_des,
                                                 Qtde_itsi AS QtdeItem_des,
                                                 Preco_itsi AS ValorUnitItem_des,
                                                 2 AS StatusParc_des,
                                                 BancoProc_Pag AS Banco_des,
                                                 Conta_Pag AS ContaCorr_des,
                                                 ContasPagas.TipoProc_pag AS TipoProc_des,
                                                 Cap_pag AS Cap
                                          FROM ItemProcSI
                                          INNER JOIN ContasPagas ON Empresa_itsi = ContasPagas.Empresa_pag
                                          AND NumProc_itsi = ContasPagas.NumProc_Pag
                                          AND Obra_itsi = ContasPagas.ObraProc_Pag
                                          INNER JOIN Extrato ON Extrato.Empresa_doc = contaspagas.Empresa_pag
                                          AND Extrato.Banco_doc = contaspagas.BancoProc_Pag
                                          AND extrato.Conta_doc = contaspagas.Conta_Pag
                                          AND Extrato.Numero_doc = contaspagas.NumChq_Pag --  WHERE Data_doc BETWEEN '01/01/2022' AND '12/31/2022'
                                    ) AS Pago
                                       INNER JOIN FluxoCxEstCap ON Cap_fccap = Cap
                                       AND NumLayout_fccap = 2
                                       LEFT OUTER JOIN FluxoCxEstrutura ON NumLayout_fce = NumLayout_fccap
                                       AND Item_fce = Item_fccap
                                       AND Tipo_fce = 'D'
                                       GROUP BY Item_fccap,
                                                DtPgto_des,
                                                Empresa_des,
                                                cap_fccap,
                                                Obra_des
                                       UNION ALL SELECT Item_fccap,
                                                        DtPgto_des,
                                                        Cap_fccap,
                                                        Obra_des,
                                                        Empresa_des,
                                                        CAST(SUM(TotalLiq_des*(Fator_Fce/100)) AS NUMERIC(18, 6)) AS TotalLiq_des
                                       FROM
                                         (SELECT Empresa_itsi AS Empresa_des,
                                                 Obra_itsi AS Obra_des,
                                                 NumProc_itsi AS NumProc_des,
                                                 ContasPagas.NumParc_pag AS NumParc_des,
                                                 CodInsProc_item AS ItemProc_des,
                                                 Extrato.Data_doc AS DtPgto_des,
                                                 Porc_itsi * ContasPagas.ValorProc_Pag AS TotalLiq_des,
                                                 Porc_itsi * (ContasPagas.ValorProc_Pag - ContasPagas.AcrescParc_pag + ContasPagas.DescParc_Pag) AS TotalBruto_des,
                                                 Porc_itsi AS Porc_des,
                                                 Contrato_itsi AS ContratoPL_des,
                                                 Prod_itsi AS ProdutoPL_des,
                                                 Item_itsi AS ItemPL_des,
                                                 Comp_itsi AS CompPL_itsi,
                                                 PLMes_itsi AS PlMes_des,
                                                 InsumoPL_itsi AS InsumoPL_des,
                                                 2 AS StatusParc_des,
                                                 BancoProc_Pag AS Banco_des,
                                                 Conta_Pag AS ContaCorr_des,
                                                 ContasPagas.TipoProc_pag AS TipoProc_des,
                                                 Cap_pag
                                          FROM Itens_Proc
                                          INNER JOIN
                                            (SELECT Empresa_itsi,
                                                    Obra_itsi,
                                                    NumProcVinc_PrVinc AS NumProc_itsi,
                                                    SUM(Porc_itsi) AS Porc_itsi,
                                                    Contrato_itsi,
                                                    Prod_itsi,
                                                    Item_itsi,
                                                    Comp_itsi,
                                                    PLMes_itsi,
                                                    InsumoPL_itsi
                                             FROM
                                               (SELECT DISTINCT Empresa_pag,
                                                                ObraProc_pag,
                                                                NumProc_pag,
                                                                IntExt_Pag
                                                FROM ContasPagas
                                                INNER JOIN Extrato ON Extrato.Empresa_doc = contaspagas.Empresa_pag
                                                AND Extrato.Banco_doc = contaspagas.BancoProc_Pag
                                                AND extrato.Conta_doc = contaspagas.Conta_Pag
                                                AND Extrato.Numero_doc = contaspagas.NumChq_Pag) AS ContasPagas
                                             INNER JOIN ProcVinc ON ContasPagas.Empresa_pag = ProcVinc.Empresa_PrVinc
                                             AND ContasPagas.ObraProc_Pag = ProcVinc.Obra_PrVinc
                                             AND ContasPagas.NumProc_Pag = ProcVinc.NumProcVinc_PrVinc
                                             INNER JOIN ItemProcSI ON ProcVinc.Empresa_PrVinc = ItemProcSI.Empresa_itsi
                                             AND ProcVinc.Obra_PrVinc = ItemProcSI.Obra_itsi
                                             AND ProcVinc.InsumoProc_PrVinc = ItemProcSI.InsumoProc_itsi
                                             AND ProcVinc.Item_PrVinc = ItemProcSI.Item_itsi
                                             AND ProcVinc.Prod_PrVinc = ItemProcSI.Prod_itsi
                                             AND ProcVinc.Contrato_PrVinc = ItemProcSI.Contrato_itsi
                                             AND ProcVinc.Comp_PrVinc = ItemProcSI.Comp_itsi
                                             AND ProcVinc.InsumoPL_PrVinc = ItemProcSI.InsumoPL_itsi
                                             AND ProcVinc.PLMes_PrVinc = ItemProcSI.PLMes_itsi
                                             AND ProcVinc.NumProc_PrVinc = ItemProcSI.NumProc_itsi
                                             GROUP BY Empresa_itsi,
                                                      Obra_itsi,
                                                      NumProcVinc_PrVinc,
                                                      Contrato_itsi,
                                                      Item_itsi,
                                                      Comp_itsi,
                                                      PLMes_itsi,
                                                      InsumoPL_itsi,
                                                      Prod_itsi) AS ItemProcSIVinc ON Itens_Proc.Empresa_item = Empresa_itsi
                                          AND Itens_Proc.NumProc_Item = NumProc_itsi
                                          AND Itens_Proc.ObraProc_Item = Obra_itsi
                                          INNER JOIN ContasPagas ON Itens_Proc.Empresa_item = ContasPagas.Empresa_pag
                                          AND Itens_Proc.NumProc_Item = ContasPagas.NumProc_pag
                                          AND Itens_Proc.ObraProc_Item = ContasPagas.ObraProc_pag
                                          AND Itens_Proc.CapInsProc_Item = ContasPagas.Cap_pag
                                          INNER JOIN Extrato ON Extrato.Empresa_doc = contaspagas.Empresa_pag
                                          AND Extrato.Banco_doc = contaspagas.BancoProc_Pag
                                          AND extrato.Conta_doc = contaspagas.Conta_Pag
                                          AND Extrato.Numero_doc = contaspagas.NumChq_Pag) AS Tab
                                       INNER JOIN FluxoCxEstCap ON Cap_fccap = Cap_pag
                                       AND NumLayout_fccap = 2
                                       INNER JOIN FluxoCxEstrutura ON NumLayout_fce = NumLayout_fccap
                                       AND Item_fce = Item_fccap
                                       AND Tipo_fce = 'D'
                                       GROUP BY Item_fccap,
                                                DtPgto_des,
                                                Obra_des,
                                                Empresa_des,
                                                cap_fccap
                                       UNION ALL SELECT Item_fccap,
                                                        DtPgto_des,
                                                        Cap_fccap,
                                                        Obra_des,
                                                        Empresa_des,
                                                        CAST(SUM(TotalLiq_des*(Fator_Fce/100)) AS NUMERIC(18, 6)) AS TotalLiq_des
                                       FROM
                                         (SELECT RecebePgtoDiv.Empresa_rpd AS Empresa_des,
                                                 RecebePgtoDiv.Obra_rpd AS Obra_des,
                                                 Recebepgto.DataConciliacao_Rpg AS DtPgto_des,
                                                 SUM(PercentValor_rpd) AS TotalLiq_des,
                                                 Cap_rpd
                                          FROM RecebePgto
                                          INNER JOIN RecebePgtoDiv ON RecebePgtoDiv.Empresa_rpd = RecebePgto.Empresa_rpg
                                          AND RecebePgtoDiv.NumReceb_rpd = RecebePgto.NumReceb_rpg
                                          AND RecebePgtoDiv.TipoRpg_rpd = RecebePgto.Tipo_rpg
                                          AND RecebePgtoDiv.NumCont_rpd = RecebePgto.NumCont_rpg
                                          INNER JOIN Recebidas ON RecebePgtoDiv.Empresa_Rpd = Recebidas.Empresa_rec
                                          AND RecebePgtoDiv.NumVend_Rpd = Recebidas.NumVend_Rec
                                          AND RecebePgtoDiv.Obra_Rpd = Recebidas.Obra_Rec
                                          AND RecebePgtoDiv.NumParc_Rpd = Recebidas.NumParc_Rec
                                          AND RecebePgtoDiv.ParcType_Rpd = Recebidas.ParcType_Rec
                                          AND RecebePgtoDiv.Tipo_Rpd = Recebidas.Tipo_Rec
                                          AND RecebePgtoDiv.NumParcGer_Rpd = Recebidas.NumParcGer_Rec
                                          INNER JOIN VendasRecebidas ON Recebidas.Empresa_rec = VendasRecebidas.Empresa_vrec
                                          AND Recebidas.NumVend_rec = VendasRecebidas.Num_vrec
                                          AND Recebidas.Obra_rec = VendasRecebidas.Obra_vrec
                                          WHERE RecebePgto.Status_Rpg = 1
                                          GROUP BY RecebePgtoDiv.Empresa_rpd,
                                                   RecebePgtoDiv.Obra_rpd,
                                                   Recebepgto.DataConciliacao_Rpg,
                                                   Cap_rpd) AS Recebido
                                       INNER JOIN FluxoCxEstCap ON Cap_fccap = Cap_rpd
                                       AND NumLayout_fccap = 2
                                       INNER JOIN FluxoCxEstrutura ON NumLayout_fce = NumLayout_fccap
                                       AND Item_fce = Item_fccap
                                       AND Tipo_fce = 'R'
                                       GROUP BY Item_fccap,
                                                DtPgto_des,
                                                Empresa_des,
                                                Obra_des,
                                                cap_fccap
                                       UNION ALL SELECT Item_fccap,
                                                        DtPgto_des,
                                                        Cap_fccap,
                                                        Obra_des,
                                                        Empresa_des,
                                                        CAST(SUM(TotalLiq_des*(Fator_Fce/100)) AS NUMERIC(18, 6)) AS TotalLiq_des
                                       FROM
                                         (SELECT Empresa_es AS Empresa_des,
                                                 Obra_es AS Obra_des,
                                                 Data_es AS DtPgto_des,
                                                 SUM(Valor_es) AS TotalLiq_des,
                                                 Cap_es
                                          FROM EntSaiEmpAplic
                                          INNER JOIN CCorrente ON Numero_Banco = Banco_es
                                          AND Empresa_Banco = Empresa_es
                                          AND Conta_Banco = Conta_es
                                          WHERE EntSai_es = 1
                                            AND Tipo_Banco IN (1,
                                                               2)
                                          GROUP BY Empresa_es,
                                                   Obra_es,
                                                   Data_es,
                                                   Cap_es) AS Entrada
                                       INNER JOIN FluxoCxEstCap ON Cap_fccap = Cap_es
                                       AND NumLayout_fccap = 2
                                       INNER JOIN FluxoCxEstrutura ON NumLayout_fce = NumLayout_fccap
                                       AND Item_fce = Item_fccap
                                       AND Tipo_fce = 'D'
                                       GROUP BY Item_fccap,
                                                DtPgto_des,
                                                Empresa_des,
                                                cap_fccap,
                                                Obra_des
                                       UNION ALL SELECT Item_fccap,
                                                        DtPgto_des,
                                                        Cap_fccap,
                                                        Obra_des,
                                                        Empresa_des,
                                                        CAST(SUM(TotalLiq_des*(Fator_Fce/100)) AS NUMERIC(18, 6)) AS TotalLiq_des
                                       FROM
                                         (SELECT Empresa_es AS Empresa_des,
                                                 Obra_es AS Obra_des,
                                                 Data_es AS DtPgto_des,
                                                 SUM(Valor_es) AS TotalLiq_des,
                                                 Cap_es
                                          FROM EntSaiEmpAplic
                                          INNER JOIN CCorrente ON Numero_Banco = Banco_es
                                          AND Empresa_Banco = Empresa_es
                                          AND Conta_Banco = Conta_es
                                          WHERE EntSai_es = 0
                                            AND Tipo_Banco IN (1,
                                                               2)
                                          GROUP BY Empresa_es,
                                                   Obra_es,
                                                   Data_es,
                                                   Cap_es) AS Entrada
                                       INNER JOIN FluxoCxEstCap ON Cap_fccap = Cap_es
                                       AND NumLayout_fccap = 2
                                       INNER JOIN FluxoCxEstrutura ON NumLayout_fce = NumLayout_fccap
                                       AND Item_fce = Item_fccap
                                       AND Tipo_fce = 'R'
                                       GROUP BY Item_fccap,
                                                DtPgto_des,
                                                Empresa_des,
                                                Obra_des,
                                                cap_fccap
                                       UNION ALL SELECT Item_fccap,
                                                        DtPgto_des,
                                                        Cap_fccap,
                                                        ObraDeb_tb AS Obra_des,
                                                        Empresa_tb AS Empresa_des,
                                                        CAST(SUM(TotalLiq_des*(Fator_Fce/100)) AS NUMERIC(18, 6)) AS TotalLiq_des
                                       FROM
                                         (SELECT Empresa_tb,
                                                 ObraDeb_tb,
                                                 Data_tb AS DtPgto_des,
                                                 SUM(Valor_tb) AS TotalLiq_des,
                                                 CapDebito_tb
                                          FROM TransfBco
                                          GROUP BY Empresa_tb,
                                                   ObraDeb_tb,
                                                   Data_tb,
                                                   CapDebito_tb) AS Transferencias
                                       INNER JOIN FluxoCxEstCap ON Cap_fccap = CapDebito_tb
                                       AND NumLayout_fccap = 2
                                       INNER JOIN FluxoCxEstrutura ON NumLayout_fce = NumLayout_fccap
                                       AND Item_fce = Item_fccap
                                       AND Tipo_fce = 'D'
                                       GROUP BY Item_fccap,
                                                DtPgto_des,
                                                Empresa_tb,
                                                Cap_fccap,
                                                ObraDeb_tb
                                       UNION ALL SELECT Item_fccap,
                                                        DtPgto_des,
                                                        Cap_fccap,
                                                        ObraCred_tb AS Obra_des,
                                                        EmpresaCred_tb AS Empresa_des,
                                                        CAST(SUM(TotalLiq_des*(Fator_Fce/100)) AS NUMERIC(18, 6)) AS TotalLiq_des
                                       FROM
                                         (SELECT EmpresaCred_tb,
                                                 ObraCred_tb,
                                                 Data_tb AS DtPgto_des,
                                                 SUM(Valor_tb) AS TotalLiq_des,
                                                 CapCredito_tb
                                          FROM TransfBco
                                          GROUP BY EmpresaCred_tb,
                                                   ObraCred_tb,
                                                   Data_tb,
                                                   CapCredito_tb) AS Transferencias
                                       INNER JOIN FluxoCxEstCap ON Cap_fccap = CapCredito_tb
                                       AND NumLayout_fccap = 2
                                       INNER JOIN FluxoCxEstrutura ON NumLayout_fce = NumLayout_fccap
                                       AND Item_fce = Item_fccap
                                       AND Tipo_fce = 'R'
                                       GROUP BY Item_fccap,
                                                DtPgto_des,
                                                EmpresaCred_tb,
                                                Cap_fccap,
                                                ObraCred_tb) DADOS
                                    INNER JOIN
                                      (SELECT *
                                       FROM FluxoCxEstrutura T2
                                       WHERE T2.NumLayout_Fce=2)FluxoCxEstrutura ON FluxoCxEstrutura.Item_Fce = dados.Item_fccap
                                      where Empresa_des  in @Empresas 
                                    ) AS DRE
                                INNER JOIN CAP 
                                    on cap.Codigo_cger = DRE.CAP";
            // The @Empresas filter sits on the derived table around the unions, not inside each
            // branch, and binds the same ListaEmpresas array used by the other exports. CAP is
            // inner-joined, so rows whose Cap code has no CAP entry are dropped.
            return base.UAUConnection.Query<DreDTO>(sql, new { Empresas = ListaEmpresas(empresas) }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Returns one row per sale of type 0 from Vendas and VendasRecebidas of the listed
        /// companies. Codes, dates, values and 0/1 flags are rendered as text, mostly 'Sim' or
        /// 'Nao', alongside client, company, obra, history and financing data. Venda_Vinculada is 1
        /// when the sale appears on either side of a VendasVinculo pair. STATUS_CARTEIRA is 'Nao'
        /// when the view's status is NULL or 0. A cancelled sale whose VendaHistProx names a new
        /// sale is labelled 'Cessao de Direito'.
        /// </summary>
        public IEnumerable<IVendasAnaliseCarteiraDTO> ConsultarVendasAnaliseCarteira(string empresas)
        {
            // Status_Ven maps 0 to 'Normal', 1 to 'Cancelada', 2 to 'Alterada', 3 to 'Quitada' and
            // 5 to 'Aluguel Quitado Adiantado'. Status 4 gets that last label only when the OUTER
            // APPLY reports 'ADIANTADO'; every other case becomes 'Em acerto'. The OUTER APPLY
            // takes the sale's Recebidas row with the latest DataVenci_Rec, skipping Tipo_Rec '0',
            // '1', 'R' and 'A'. It reports 'ADIANTADO' when that row was received on or before its
            // due date and the due date is still after GETDATE(). With no such row, statusAluguel
            // is NULL.
            var sql = @"SELECT *
                            FROM
                              (SELECT (CASE
                                          WHEN Vendas.Status_Ven = 0 THEN 'Normal'
			                              WHEN Vendas.Status_Ven = 1 THEN 'Cancelada'
			                              WHEN Vendas.Status_Ven = 2 THEN 'Alterada'
			                              WHEN Vendas.Status_Ven = 3 THEN 'Quitada'
			                              WHEN Vendas.Status_Ven = 5 THEN 'Aluguel Quitado Adiantado'
			                              WHEN statusAluguel = 'ADIANTADO'
                                               AND Vendas.Status_Ven = 4 THEN 'Aluguel Quitado Adiantado'
			                          ELSE 'Em acerto' END) AS Status_Ven,
			                          CASE
                                          WHEN VendasVinc.Empresa_vvc IS NOT NULL THEN 1
                                          ELSE 0
                                      END AS 'Venda_Vinculada',
                                      Empresa_Ven,
                                      Obra_Ven,
			                              Empresas.cgc_emp,
			                              Empresas.Desc_Emp,
			                              Obras.descr_obr,
                                      Pessoas.nome_pes,
                                      pessoas.nomefant_pes,
                                      CASE WHEN pessoas.Tipo_pes = '0' THEN 'Fisica' ELSE 'Juridica' END as 'Tipo_pes',
                                      pessoas.cpf_pes,
                                      Num_Ven,
			                              CONVERT(VARCHAR, Empresa_Ven) + '-' + Obra_Ven + '/' + CONVERT(VARCHAR, Num_Ven) AS ChaveVenda,
			                              CASE WHEN ISNULL(STATUS_CARTEIRA, 0) = 0 THEN 'Nao' ELSE 'Sim' END AS 'STATUS_CARTEIRA',
			                              DataCad_Ven,
                                      Juros_Ven,
                                      Multa_Ven,          		  
                                      Data_Ven,
			                              DataIniContrato_Ven,
                                      DataFimContrato_Ven,
			                              ValorTot_Ven,
			                              Acrescimo_Ven,
			                              Desconto_Ven,
			                              (ValorTot_Ven + Acrescimo_Ven - Desconto_Ven) AS 'TotalVendaAcresDesc',
			                              JurContrato_Ven,
                                      Adiantamento_Ven,
                                      VlrLiberarCorretor_Ven,
                                      VlrCorretagem_Ven,
			                              ValProvisaoCurto_Ven,
                                      ValProvisaoLongo_Ven,
			                              ValProvisaoCurtoBaixa_Ven,
                                      ValProvisaoLongoBaixa_Ven,
                                      ValProvisaoCurtoCessao_Ven,
                                      ValProvisaoLongoCessao_Ven,
                                      ValDescontoImposto_Ven,
                                      case when PlanoIndexador_Ven = 0 then 'Nao' else 'Sim' end as 'PlanoIndexador_Ven',
                                      case when ReajusteAnual_Ven = 0 then 'Nao' else 'Sim' end as 'ReajusteAnual_Ven',
                                      case when GerarResiduo_Ven = 0 then 'Nao' else 'Sim'end as 'GerarResiduo_Ven',
			                              case when CobrarTaxaBol_Ven = 0 then 'Nao' else 'Sim' end as 'CobrarTaxaBol_Ven' ,
                                      CarenciaAtraso_Ven,
                                      RetroagirIdx_Ven,
                                      DataBaseResiduo_Ven,
                                      case when CorrecaoAtr_Ven = 0 then 'Nao' else 'Sim' end as 'CorrecaoAtr_Ven' ,
			                              case when CorrecaoProRata_Ven = 0 then 'Nao' else 'Sim' end as 'CorrecaoProRata_Ven' ,
			                              CarenciaAtrasoCorrecao_Ven,
			                              case when AntecipaCorrecao_Ven = 0 then 'Nao' else 'Sim' end as 'AntecipaCorrecao_Ven',
			                              StatusEscritura_Ven,
                                      StatusCobranca_Ven,
			                              case when CobrarJurosRecPosChave_Ven = 0 then 'Nao' else 'Sim' end as 'CobrarJurosRecPosChave_Ven',
			                              case when MultaFracionada_Ven = 0 then 'Nao' else 'Sim' end as 'MultaFracionada_Ven',
                                      case when AntecipaJurosLinear_Ven = 0 then 'Nao' else 'Sim' end as 'AntecipaJurosLinear_Ven',
			                              PeriodoMesReajuste_Ven,
			                              case when ZerarCorrecaoNegativa_Ven = 0 then 'Nao' else 'Sim' end as 'ZerarCorrecaoNegativa_Ven',
                                      case when JuroAtrasoMensal_Ven = 0 then 'proRata' else 'Mensal' end as 'JuroAtrasoMensal_Ven',
                                      case when CorrecaoCrescente_Ven = 0 then 'Nao' else 'Sim' end as 'CorrecaoCrescente_Ven',
                                      case when SPEDPisCofins_Ven = 0 then 'Nao' else 'Sim' end as 'SPEDPisCofins_Ven',
                                      case when CorrecaoAtrasoPerson_Ven = 0 then 'Nao' else 'Sim' end as 'CorrecaoAtrasoPerson_Ven',
                                      CASE WHEN JurosAnual_Ven = 0 THEN 'Mensal' ELSE 'Anual' end as 'JurosAnual_Ven',
                                      PeriodoMesJuros_Ven,
                                      CASE 
			                               WHEN TipoFianca_Ven = 0 THEN 'Sem Fianca' 
			                               WHEN TipoFianca_Ven = 1 THEN 'Fiadores' 
			                               WHEN TipoFianca_Ven = 2 THEN 'Fianca bancaria'
			                               WHEN TipoFianca_Ven = 3 THEN 'Caucao'
			                               WHEN TipoFianca_Ven = 4 THEN 'Seguro Fianca locaticia'
			                               WHEN TipoFianca_Ven = 5 THEN 'Carta Fianca'
			                               WHEN TipoFianca_Ven = 6 THEN 'Titulo de captalizacao'
			                               WHEN TipoFianca_Ven = 7 THEN 'Imovel em garantia' END AS 'TipoFianca_Ven',
                                      Txt1Fianca_Ven,
                                      Txt2Fianca_Ven,
                                      Txt3Fianca_Ven,
                                      DataFianca_Ven,
                                      ValFianca_Ven,
                                      NomeSegIncendio_Ven,
                                      ApoliceSegIncendio_Ven,
                                      ValSegIncendio_Ven,
                                      DataVencSegIncendio_Ven,
                                      ValPrestServico_Ven,
                                      CASE WHEN AnteciparCorrecaoProxPer_Ven = 0 then 'Nao' else 'Sim' end  as 'AnteciparCorrecaoProxPer_Ven',
			                              VendaHistAnt.NumVend_vhist,
                                      VendaHistProx.NumNovaVend_vhist,
                                      VendaHistProx.DataAssinaturaCessao_vhist,
			                              DataCessao_Ven,
                                      DataCancel_Ven,
			                              CASE
                                          WHEN Vendas.Status_Ven = 1
                                               AND VendaHistProx.NumNovaVend_vhist IS NOT NULL THEN  'Cessao de Direito'
                                          WHEN Vendas.Status_Ven = 1
                                               AND Vendas.TipoVenda_Ven IN (1,
                                                                            2,
                                                                            5) THEN 'Cancelamento de aluguel'
                                          WHEN Vendas.Status_Ven = 1
                                               AND VendaHistProx.NumNovaVend_vhist IS NULL THEN 'Distrato'
                                          ELSE NULL
                                      END AS 'Tipo_Cancelamento_Venda' ,
			                              ContratoCEF_Ven,
                                      VendasFinanciamentoImobiliario.DataAssinatura_vfi,
                                      VendasFinanciamentoImobiliario.ValorFinanciado_vfi,
                                      VendasFinanciamentoImobiliario.ValorPreFinanciamento_vfi
                               FROM
                                 (SELECT Empresa_Ven,
                                         Obra_Ven,
                                         Num_Ven,
                                         Contrato_Ven,
                                         Vendedor_Ven,
                                         Cliente_Ven,
                                         ValorTot_Ven,
                                         Juros_Ven,
                                         Multa_Ven,
                                         Desconto_Ven,
                                         User_Ven,
                                         IntExt_Ven,
                                         Data_Ven,
                                         Status_Ven,
                                         UserStatus_Ven,
                                         Acrescimo_Ven,
                                         PlanoIndexador_Ven,
                                         JurContrato_Ven,
                                         Adiantamento_Ven,
                                         StatusEscritura_Ven,
                                         StatusCobranca_Ven,
                                         VlrCorretagem_Ven,
                                         VlrLiberarCorretor_Ven,
                                         ReajusteAnual_Ven,
                                         GerarResiduo_Ven,
                                         CarenciaAtraso_Ven,
                                         RetroagirIdx_Ven,
                                         DataBaseResiduo_Ven,
                                         CorrecaoAtr_Ven,
                                         CorrecaoProRata_Ven,
                                         Anexos_Ven,
                                         DataCessao_Ven,
                                         DataCancel_Ven,
                                         CodDvg_Ven,
                                         NumFin_Ven,
                                         AniversarioContr_Ven,
                                         CobrarTaxaBol_Ven,
                                         DataCad_Ven,
                                         AlmoxCentral_Ven,
                                         ObraFiscal_Ven,
                                         TipoVenda_Ven,
                                         DiaRepasse_Ven,
                                         ValProvisaoCurto_Ven,
                                         ValProvisaoLongo_Ven,
                                         CapProvisaoCurto_Ven,
                                         CapProvisaoLongo_Ven,
                                         CarenciaAtrasoCorrecao_Ven,
                                         AntecipaCorrecao_Ven,
                                         CobrarJurosRecPosChave_Ven,
                                         DataIniContrato_Ven,
                                         DataFimContrato_Ven,
                                         TipoFianca_Ven,
                                         Txt1Fianca_Ven,
                                         Txt2Fianca_Ven,
                                         Txt3Fianca_Ven,
                                         DataFianca_Ven,
                                         ValFianca_Ven,
                                         NomeSegIncendio_Ven,
                                         ApoliceSegIncendio_Ven,
                                         ValSegIncendio_Ven,
                                         DataVencSegIncendio_Ven,
                                         MultaFracionada_Ven,
                                         AntecipaJurosLinear_Ven,
                                         ValDescontoImposto_Ven,
                                         PeriodoMesReajuste_Ven,
                                         HistLanc_Ven,
                                         HistLancRec_Ven,
                                         HistLancJurosCorrecao_Ven,
                                         ZerarCorrecaoNegativa_Ven,
                                         JuroAtrasoMensal_Ven,
                                         CorrecaoCrescente_Ven,
                                         SPEDPisCofins_Ven,
                                         CorrecaoAtrasoPerson_Ven,
                                         ContratoCEF_Ven,
                                         Atividade_Ven,
                                         ValProvisaoCurtoBaixa_Ven,
                                         ValProvisaoLongoBaixa_Ven,
                                         ValProvisaoCurtoCessao_Ven,
                                         ValProvisaoLongoCessao_Ven,
                                         CapProvisaoCurtoBaixa_Ven,
                                         CapProvisaoLongoBaixa_Ven,
                                         HistLancBaixaProvisao_Ven,
                                         Validador_Ven,
                                         JurosAnual_Ven,
                                         PeriodoMesJuros_Ven,
                                         ValPrestServico_Ven,
                                         AnteciparCorrecaoProxPer_Ven,
                                         RET_Ven,
                                         NumRet_Ven,
                                         NumCsf_Ven,
                                         UtilizarDescUltimaParc_Ven
                                  FROM Vendas WITH(NOLOCK)
                                  UNION SELECT Empresa_VRec,
                                               Obra_VRec,
                                               Num_VRec,
                                               Contrato_VRec,
                                               Vendedor_VRec,
                                               Cliente_VRec,
                                               ValorTot_VRec,
                                               Juros_VRec,
                                               Multa_VRec,
                                               Desconto_VRec,
                                               User_VRec,
                                               IntExt_VRec,
                                               Data_VRec,
                                               Status_VRec,
                                               UserStatus_VRec,
                                               Acrescimo_VRec,
                                               PlanoIndexador_VRec,
                                               JurContrato_VRec,
                                               Adiantamento_VRec,
                                               StatusEscritura_VRec,
                                               StatusCobranca_VRec,
                                               VlrCorretagem_VRec,
                                               VlrLiberarCorretor_VRec,
                                               ReajusteAnual_VRec,
                                               GerarResiduo_VRec,
                                               CarenciaAtraso_VRec,
                                               RetroagirIdx_VRec,
                                               DataBaseResiduo_VRec,
                                               CorrecaoAtr_VRec,
                                               CorrecaoProRata_VRec,
                                               Anexos_VRec,
                                               DataCessao_VRec,
                                               DataCancel_VRec,
                                               CodDvg_VRec,
                                               NumFin_VRec,
                                               AniversarioContr_VRec,
                                               CobrarTaxaBol_VRec,
                                               DataCad_VRec,
                                               AlmoxCentral_VRec,
                                               ObraFiscal_VRec,
                                               TipoVenda_VRec,
                                               DiaRepasse_VRec,
                                               ValProvisaoCurto_VRec,
                                               ValProvisaoLongo_VRec,
                                               CapProvisaoCurto_VRec,
                                               CapProvisaoLongo_VRec,
                                               CarenciaAtrasoCorrecao_VRec,
                                               AntecipaCorrecao_VRec,
                                               CobrarJurosRecPosChave_VRec,
                                               DataIniContrato_VRec,
                                               DataFimContrato_VRec,
                                               TipoFianca_VRec,
                                               Txt1Fianca_VRec,
                                               Txt2Fianca_VRec,
                                               Txt3Fianca_VRec,
                                               DataFianca_VRec,
                                               ValFianca_VRec,
                                               NomeSegIncendio_VRec,
                                               ApoliceSegIncendio_VRec,
                                               ValSegIncendio_VRec,
                                               DataVencSegIncendio_VRec,
                                               MultaFracionada_VRec,
                                               AntecipaJurosLinear_VRec,
                                               ValDescontoImposto_VRec,
                                               PeriodoMesReajuste_VRec,
                                               HistLanc_VRec,
                                               HistLancRec_VRec,
                                               HistLancJurosCorrecao_VRec,
                                               ZerarCorrecaoNegativa_VRec,
                                               JuroAtrasoMensal_VRec,
                                               CorrecaoCrescente_VRec,
                                               SPEDPisCofins_VRec,
                                               CorrecaoAtrasoPerson_VRec,
                                               ContratoCEF_VRec,
                                               Atividade_VRec,
                                               ValProvisaoCurtoBaixa_VRec,
                                               ValProvisaoLongoBaixa_VRec,
                                               ValProvisaoCurtoCessao_VRec,
                                               ValProvisaoLongoCessao_VRec,
                                               CapProvisaoCurtoBaixa_VRec,
                                               CapProvisaoLongoBaixa_VRec,
                                               HistLancBaixaProvisao_VRec,
                                               Validador_VRec,
                                               JurosAnual_VRec,
                                               PeriodoMesJuros_VRec,
                                               ValPrestServico_VRec,
                                               AnteciparCorrecaoProxPer_VRec,
                                               RET_VRec,
                                               NumRet_VRec,
                                               NumCsf_VRec,
                                               UtilizarDescUltimaParc_VRec
                                  FROM VendasRecebidas WITH(NOLOCK)) AS Vendas
                               LEFT JOIN Finalidade WITH(NOLOCK) ON Vendas.NumFin_ven = Finalidade.Num_fin
                               LEFT JOIN Divulgacao WITH(NOLOCK) ON Vendas.CodDvg_ven = Divulgacao.Cod_dvg
                               INNER JOIN Obras WITH(NOLOCK) ON Cod_Obr = Obra_ven
                               AND empresa_obr = Empresa_ven
                               INNER JOIN Empresas WITH(NOLOCK) ON Codigo_emp = Empresa_ven
                               LEFT JOIN VendaHist AS VendaHistAnt WITH(NOLOCK) ON VendaHistAnt.Empresa_vhist = Vendas.Empresa_ven
                               AND VendaHistAnt.Obra_vhist = Vendas.Obra_ven
                               AND VendaHistAnt.NumNovaVend_vhist = Vendas.Num_ven
                               AND VendaHistAnt.TipoMnt_vhist = 2
                               LEFT JOIN VendaHist AS VendaHistProx WITH(NOLOCK) ON VendaHistProx.Empresa_vhist = Vendas.Empresa_ven
                               AND VendaHistProx.Obra_vhist = Vendas.Obra_ven
                               AND VendaHistProx.NumVend_vhist = Vendas.Num_ven
                               AND VendaHistProx.TipoMnt_vhist IN (2,
                                                                   8)
                               INNER JOIN Pessoas WITH(NOLOCK) ON Vendas.Cliente_ven = Pessoas.cod_pes
                               LEFT JOIN Pessoas Pessoas1 WITH(NOLOCK) ON Vendas.Vendedor_ven = Pessoas1.cod_pes
                               LEFT JOIN TabRet WITH(NOLOCK) ON vendas.NumRet_ven = TabRet.Num_ret
                               LEFT JOIN vendaShopping WITH(NOLOCK) ON Vendas.Empresa_Ven = VendaShopping.Empresa_vsh
                               AND Vendas.Obra_Ven = VendaShopping.Obra_vsh
                               AND Vendas.Num_Ven = VendaShopping.NumVend_vsh
                               LEFT JOIN AtividadeShopping WITH(NOLOCK) ON AtividadeShopping.Cod_atvs = VendaShopping.CodAtividade_vsh
                               LEFT JOIN FatorLocalizacaoCrd WITH(NOLOCK) ON FatorLocalizacaoCrd.Empresa_flc = Vendas.Empresa_Ven
                               AND FatorLocalizacaoCrd.Num_flc = VendaShopping.NumLocal_vsh
                               LEFT JOIN VendasFinanciamentoImobiliario WITH(NOLOCK) ON Vendas.Empresa_Ven = VendasFinanciamentoImobiliario.Empresa_vfi
                               AND Vendas.Obra_Ven = VendasFinanciamentoImobiliario.Obra_vfi
                               AND Vendas.Num_Ven = VendasFinanciamentoImobiliario.NumVen_vfi
                               LEFT JOIN CodigoServicoFiscal csf WITH(NOLOCK) ON csf.Num_csf = Vendas.NumCsf_ven
                               LEFT JOIN
                                 (SELECT DISTINCT Empresa_vcr,
                                                  Obra_vcr,
                                                  NumVend_vcr,
                                                  STATUS_CARTEIRA
                                  FROM vwVendaCarteira_status_venda_operacao WITH (NOLOCK)) VendaCarteiraReceberRecebida ON Empresa_vcr = Vendas.Empresa_Ven
                               AND Obra_vcr = Vendas.Obra_Ven
                               AND NumVend_vcr = Vendas.Num_Ven
                               LEFT JOIN VendaPropostaVenda WITH (NOLOCK) ON VendaPropostaVenda.Empresa_vpv = Vendas.Empresa_ven
                               AND VendaPropostaVenda.Obra_vpv = Vendas.Obra_Ven
                               AND VendaPropostaVenda.NumVenda_vpv = Vendas.Num_Ven
                               LEFT JOIN
                                 (SELECT *
                                  FROM
                                    (SELECT Empresa_vvc,
                                            Obra_vvc,
                                            NumVend_vvc
                                     FROM VendasVinculo WITH(NOLOCK)
                                     UNION SELECT EmpresaLink_vvc,
                                                  ObraLink_vvc,
                                                  NumVendLink_vvc
                                     FROM VendasVinculo WITH(NOLOCK)) AS VendasVinc)AS VendasVinc ON VendasVinc.Empresa_vvc = Empresa_Ven
                               AND VendasVinc.Obra_vvc = Obra_ven
                               AND VendasVinc.NumVend_vvc = Vendas.Num_ven OUTER APPLY
                                 (SELECT TOP 1 CASE
                                                   WHEN Data_Rec <= DataVenci_Rec
                                                        AND DataVenci_Rec > GETDATE() THEN 'ADIANTADO'
                                                   ELSE 'NORMAL'
                                               END statusAluguel
                                  FROM Recebidas
                                  WHERE Empresa_rec = Vendas.Empresa_Ven
                                    AND Obra_Rec = Vendas.Obra_Ven
                                    AND NumVend_Rec = Vendas.Num_Ven
                                    AND Tipo_Rec NOT IN ('0', '1', 'R', 'A')
                                  ORDER BY DataVenci_Rec DESC) AdiantadoAtrasado
                              WHERE Vendas.Empresa_ven  in @Empresas and Vendas.TipoVenda_ven IN (0)) AS Vendas";
            // The VendasRecebidas SELECT in the derived Vendas table lines up with the Vendas
            // SELECT by position, not by name, so both column lists must keep the same order;
            // UNION drops rows identical in every column. ChaveVenda joins empresa, obra and sale
            // number: empresa 1, obra 'OB01' and sale 25 give '1-OB01/25'. Obras, Empresas and
            // Pessoas are inner-joined and drop unmatched sales. Each extra VendaHistProx row
            // repeats the sale.
            return base.UAUConnection.Query<VendasAnaliseCarteiraDTO>(sql, new { Empresas = ListaEmpresas(empresas) }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Returns the parcels with Status_Prc 0 or 1 of type-0 sales of the listed companies, read
        /// from VwContasReceberBoleto. Each row carries ChaveVenda, the key columns, the
        /// ContasReceberCalc values, a parcel type description and the ContasReceber settings
        /// translated into text labels.
        /// </summary>
        public IEnumerable<IVendasReceberDto> ConsultarReceberAnaliseCarteira(string empresas)
        {
            // RetornaInnerJoinVendasTemp is spliced in as a derived table, so its @Empresas
            // placeholder and the final WHERE share one parameter value. Tipo_Parcela prefers the
            // CustasTipo description and falls back to Parcelas when NumCtp_prc finds no
            // CustasTipo row. Vendas, Obras, TipoVenc, Indices and Parcelas are inner joins, so a
            // parcel without a match in any of them is left out. ContasReceberCalc is left-joined,
            // leaving its columns NULL when no row exists. CASEs without ELSE yield NULL for
            // unlisted codes.
            var sql = @"SELECT
                                   CONVERT(VARCHAR, ContasReceber.Empresa_prc) + '-' + ContasReceber.Obra_Prc + '/' + CONVERT(VARCHAR, ContasReceber.NumVend_prc) AS ChaveVenda,
	                               contasreceber.Empresa_prc,
	                               ContasReceber.Obra_Prc,
	                               ContasReceber.NumVend_prc,
	                               ContasReceber.NumParc_Prc,
	                               ContasReceber.NumParcGer_Prc,
	                               ContasReceber.Tipo_Prc,
	                               CASE
                                       WHEN CustasTipo.Descr_Ctp IS NULL THEN Parcelas.Descricao_par
                                       ELSE CustasTipo.Descr_Ctp
                                   END AS 'Tipo_Parcela',
	                               ContasReceber.Data_Prc,
	                               ContasReceber.Valor_Prc,
	                               ContasReceberCalc.ValParcela_crc,
	                               Contasrecebercalc.ValParcelaAntec_crc,
                                   ContasReceberCalc.DataCalc_crc,
	                               case when ContasReceber.AmortParc_Prc = 0 then 'Gradiente'
	                                    when ContasReceber.AmortParc_Prc = 1 then 'Price'
			                            when ContasReceber.AmortParc_Prc = 2 then 'SAC'
			                            when ContasReceber.AmortParc_Prc = 3 then 'Simples' end as 'AmortParc_Prc',
	                               case when ContasReceber.BegEndParc_Prc = 0 then 'Begin' else 'End' END as 'BegEndParc_Prc',
	                               ContasReceber.CarenciaAtraso_prc,
	                               ContasReceber.CarenciaAtrasoCorrecao_prc,
	                               case when ContasReceber.CobrarCorrecao_prc = 0 then 'Nao' Else 'Sim' END as 'CobrarCorrecao_prc',
	                               case when ContasReceber.CobrarImposto_prc = 0 then 'Nao' Else 'Sim' END as 'CobrarImposto_prc',
	                               case when ContasReceber.CobrarJurosAtr_prc = 0 then 'Nao' Else 'Sim' END as 'CobrarJurosAtr_prc',
	                               case when ContasReceber.CobrarJurosProRata_prc = 0 then 'Nao' Else 'Sim' END as 'CobrarJurosProRata_prc',
	                               case when ContasReceber.CobrarMulta_prc = 0 then 'Nao' Else 'Sim' END as 'CobrarMulta_prc',
	                               case when ContasReceber.CobrarTxAdm_prc = 0 then 'Nao' Else 'Sim' END as 'CobrarTxAdm_prc',
	                               ContasReceber.DtIdxParc_Prc,
	                               ContasReceber.GrupoIdx_Prc,
	                               ContasReceber.IdxReaj_Prc,
	                               ContasReceber.JurosParc_Prc,
	                               ContasReceber.Origem_Prc,
	                               case when ContasReceber.OrigemCusta_prc = 0 then 'Obra' when ContasReceber.OrigemCusta_prc = 1 then 'Administracao' end as 'OrigemCusta_prc',
	                               case when ContasReceber.TipoSeguro_prc = 0 then 'MIP' when ContasReceber.TipoSeguro_prc = 1 then 'DFI' END as 'TipoSeguro_prc',
	                               ContasReceber.ValDescontoCusta_prc,
	                               ContasReceber.ValDescontoImposto_prc,
	                               ContasReceber.ValorResiduo_Prc,
	                               ContasReceber.ValorTaxaBol_prc,
                                   TipoVenc.Descr_tv,
                                   ParamCobBoletoAvulso.Descr_pcb,
	                               ParamCobBoletoAvulso.BancoCbc_pcb
                            FROM VwContasReceberBoleto AS ContasReceber WITH(NOLOCK)
                            INNER JOIN " + RetornaInnerJoinVendasTemp() + @" on VendasTemp.Empresa_ven = ContasReceber.Empresa_prc and VendasTemp.Obra_Ven = ContasReceber.Obra_Prc and VendasTemp.Num_Ven = ContasReceber.NumVend_prc
                            INNER JOIN Vendas WITH(NOLOCK) 
                                    ON ContasReceber.Empresa_Prc = Vendas.Empresa_Ven 
	                               and Vendas.Obra_Ven = ContasReceber.Obra_Prc 
	                               and Vendas.Num_Ven = ContasReceber.NumVend_prc
                            LEFT JOIN ContasReceberCalc WITH(NOLOCK)
                                    ON  ContasReceber.Empresa_prc = ContasReceberCalc.Empresa_crc
                                    AND ContasReceber.Obra_Prc    = ContasReceberCalc.Obra_crc
                                    AND ContasReceber.NumVend_prc     = ContasReceberCalc.NumVend_crc
		                            AND ContasReceber.NumParc_Prc = ContasReceberCalc.NumParc_crc
		                            AND ContasReceber.Tipo_Prc = ContasReceberCalc.Tipo_crc
		                            AND ContasReceber.NumParcGer_Prc = ContasReceberCalc.NumParcGer_crc
                            INNER JOIN Obras WITH(NOLOCK) ON ContasReceber.Empresa_prc = Obras.Empresa_obr
                            AND ContasReceber.Obra_Prc = Obras.cod_obr
                            INNER JOIN TipoVenc WITH(NOLOCK) ON ContasReceber.ComoParc_Prc = TipoVenc.cod_tv
                            INNER JOIN Indices WITH(NOLOCK) ON ContasReceber.IdxReaj_Prc = Indices.Cod_idx
                            INNER JOIN Parcelas WITH(NOLOCK) ON Parcelas.Tipo_par = ContasReceber.Tipo_prc
                            LEFT JOIN CustasTipo WITH(NOLOCK) ON CustasTipo.Num_Ctp = ContasReceber.NumCtp_prc
                            LEFT JOIN DescontoCondicionalVinculado WITH(NOLOCK) ON ContasReceber.Empresa_prc = Empresa_dcv
                            AND ContasReceber.Obra_Prc = Obra_dcv
                            AND ContasReceber.NumVend_prc = NumVend_dcv
                            AND ContasReceber.NumParc_Prc = NumParc_dcv
                            AND ContasReceber.NumParcGer_Prc = NumParcGer_dcv
                            AND ContasReceber.Tipo_Prc = Tipo_dcv
                            LEFT JOIN PesVenda WITH(NOLOCK) ON PesVenda.CodPes_pven = Vendas.Cliente_ven
                            LEFT JOIN ParametroCobranca AS ParamCobBoletoAvulso WITH(NOLOCK) ON ParamCobBoletoAvulso.Empresa_pcb = Obras.Empresa_obr
                            AND ParamCobBoletoAvulso.Num_pcb = Obras.NumPcbAvulso_obr
                            WHERE ContasReceber.Status_Prc IN (0,1) and ContasReceber.Empresa_prc in @Empresas";
            // Uses the same ListaEmpresas conversion as the other exports; rows map onto
            // VendasReceberDto by column alias.
            return base.UAUConnection.Query<VendasReceberDto>(sql, new { Empresas = ListaEmpresas(empresas) }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Returns the Recebidas parcels of type-0 sales of the listed companies, joined to
        /// VendasRecebidas. Each row shows the payment form and status as text, and the totals are
        /// split into confirmed and unconfirmed amounts, principal, interest, correction, fines,
        /// fees and discounts.
        /// </summary>
        public IEnumerable<IRecebidasEmpresaObraDto> ConsultarRecebidasAnaliseCarteira(string empresas)
        {
            // Each net amount adds the eight charge columns, from valor through vlcorrecaoatr, and
            // subtracts the four discount columns. Total_Confirmado uses the conf columns,
            // Total_N_Confirmado uses the plain ones, and Valor_Total_Parcela adds the two.
            // Example: valor_rec 100, vlmulta_rec 2, vldesconto_rec 5 and every other column 0
            // give Total_N_Confirmado 97, Total_Confirmado 0 and Valor_Total_Parcela 97.
            // ParcType_Rec codes map to fixed labels, and any unlisted code becomes 'Unknown'.
            var sql = @"SELECT 
                                   Parcelas.Descricao_par,
                                   data_rec, 
                                CASE Recebidas.ParcType_Rec
                                    WHEN 'C' THEN 'Cheque'
                                    WHEN 'D' THEN 'Dinheiro'
                                    WHEN 'E' THEN 'Eletronico'
                                    WHEN 'B' THEN 'Bens'
                                    WHEN 'T' THEN 'Cartao de credito'
                                    WHEN 'CB' THEN 'Chq.Bens'
                                    WHEN 'CD' THEN 'Chq.Din'
                                    WHEN 'CE' THEN 'Chq.Elet.'
                                    WHEN 'CT' THEN 'Chq.Cart.'
                                    WHEN 'BD' THEN 'Bens.Din'
                                    WHEN 'BE' THEN 'Bens.Elet.'
                                    WHEN 'BT' THEN 'Bens.Cart.'
                                    WHEN 'DE' THEN 'Din.Elet.'
                                    WHEN 'DT' THEN 'Din.Cart.'
                                    WHEN 'ET' THEN 'Elet.Cart.'
                                    WHEN 'CBD' THEN 'Chq.Bens.Din.'
                                    WHEN 'CBE' THEN 'Chq.Bens.Elet.'
                                    WHEN 'CBT' THEN 'Chq.Bens.Cart.'
                                    WHEN 'CDE' THEN 'Chq.Din.Elet.'
                                    WHEN 'CDT' THEN 'Chq.Din.Cart.'
                                    WHEN 'CET' THEN 'Chq.Elet.Cart.'
                                    WHEN 'BDE' THEN 'Bens.Din.Elet.'
                                    WHEN 'BDT' THEN 'Bens.Din.Cart.'
                                    WHEN 'BET' THEN 'Bens.Elet.Cart.'
                                    WHEN 'DET' THEN 'Din.Elet.Cart.'
                                    WHEN 'CBDE' THEN 'Chq.Bens.Din.Elet.'
                                    WHEN 'CBDT' THEN 'Chq.Bens.Din.Cart.'
                                    WHEN 'CBET' THEN 'Chq.Bens.Elet.Cart.'
                                    WHEN 'CDET' THEN 'Chq.Din.Elet.Cart.'
                                    WHEN 'BDET' THEN 'Bens.Din.Elet.Cart.'
                                    WHEN 'CBDET' THEN 'Chq.Bens.Din.Elet.Cart.'
                                    ELSE 'Unknown'
                                END AS 'ParcType_Rec',
                                   datavenci_rec,
                                   case when status_rec = 0 then 'nao Confirmado' else 'Confirmado' end as 'status_rec',
                                   convert(VARCHAR, recebidas.empresa_rec) + '-' + recebidas.obra_rec + '/' + convert(VARCHAR, recebidas.numvend_rec) AS chavevenda,
                                   (((recebidas.valor_rec + recebidas.vljurosparc_rec + recebidas.vlcorrecao_rec + recebidas.vlacres_rec + recebidas.vltaxabol_rec + recebidas.vlmulta_rec + recebidas.vljuros_rec + recebidas.vlcorrecaoatr_rec) - (recebidas.vldesconto_rec + recebidas.valdescontocusta_rec + recebidas.valdescontoimposto_rec + recebidas.valdescontocondicional_rec)) + ((recebidas.valorconf_rec + recebidas.vljurosparcconf_rec + recebidas.vlcorrecaoconf_rec + recebidas.vlacresconf_rec + recebidas.vltaxabolconf_rec + recebidas.vlmultaconf_rec + recebidas.vljurosconf_rec + recebidas.vlcorrecaoatrconf_rec) - (recebidas.vldescontoconf_rec + recebidas.valdescontocustaconf_rec + recebidas.valdescontoimpostoconf_rec + recebidas.valdescontocondicionalconf_rec))) AS 'Valor_Total_Parcela',
                                   ((recebidas.valorconf_rec + recebidas.vljurosparcconf_rec + recebidas.vlcorrecaoconf_rec + recebidas.vlacresconf_rec + recebidas.vltaxabolconf_rec + recebidas.vlmultaconf_rec + recebidas.vljurosconf_rec + recebidas.vlcorrecaoatrconf_rec) - (recebidas.vldescontoconf_rec + recebidas.valdescontocustaconf_rec + recebidas.valdescontoimpostoconf_rec + recebidas.valdescontocondicionalconf_rec)) AS 'Total_Confirmado',
                                   ((recebidas.valor_rec + recebidas.vljurosparc_rec + recebidas.vlcorrecao_rec + recebidas.vlacres_rec + recebidas.vltaxabol_rec + recebidas.vlmulta_rec + recebidas.vljuros_rec + recebidas.vlcorrecaoatr_rec) - (recebidas.vldesconto_rec + recebidas.valdescontocusta_rec + recebidas.valdescontoimposto_rec + recebidas.valdescontocondicional_rec)) AS 'Total_N_Confirmado',
                                   ((recebidas.vldesconto_rec + recebidas.vldescontoconf_rec) + (recebidas.valdescontocondicional_rec + recebidas.valdescontocondicionalconf_rec)) AS 'Total_Descontos',
                                   (recebidas.valdescontocusta_rec + recebidas.valdescontocustaconf_rec) AS 'Total_Custas',
                                   (recebidas.valdescontoimposto_rec + recebidas.valdescontoimpostoconf_rec) AS 'Total_Desconto_Impostos' ,
                                    CASE
                                                  WHEN recebidas.tipo_rec IN ('R',
                                                                              'A') THEN 0
                                                  ELSE (CASE vendasrecebidas.aniversariocontr_vrec
                                                            WHEN 0 THEN (recebidas.valor_rec + recebidas.valorconf_rec)
                                                            ELSE ((recebidas.valor_rec + recebidas.valorconf_rec) + (recebidas.vljurosparcemb_rec + recebidas.vljurosparcembconf_rec) + (recebidas.vlcorrecaoemb_rec + recebidas.vlcorrecaoembconf_rec))
                                                        END)
                                              END as 'Total_Principal',
                                              (CASE vendasrecebidas.aniversariocontr_vrec
                                                   WHEN 0 THEN (recebidas.vljurosparc_rec + recebidas.vljurosparcconf_rec)
                                                   ELSE (recebidas.vljurosparc_rec + recebidas.vljurosparcconf_rec) - (recebidas.vljurosparcemb_rec + recebidas.vljurosparcembconf_rec)
                                               END) AS 'Valor_Total_Juros_Real' ,
                                               CASE
                                                                WHEN recebidas.tipo_rec IN ('R',
                                                                                            'A') THEN (CASE vendasrecebidas.aniversariocontr_vrec
                                                                                                           WHEN 0 THEN (recebidas.vlcorrecao_rec + recebidas.vlcorrecaoconf_rec)
                                                                                                           ELSE (recebidas.vlcorrecao_rec + recebidas.vlcorrecaoconf_rec) - (recebidas.vlcorrecaoemb_rec + recebidas.vlcorrecaoembconf_rec)
                                                                                                       END) + (CASE vendasrecebidas.aniversariocontr_vrec
                                                                                                                   WHEN 0 THEN (recebidas.valor_rec + recebidas.valorconf_rec)
                                                                                                                   ELSE ((recebidas.valor_rec + recebidas.valorconf_rec) + (recebidas.vljurosparcemb_rec + recebidas.vljurosparcembconf_rec) + (recebidas.vlcorrecaoemb_rec + recebidas.vlcorrecaoembconf_rec))
                                                                                                               END)
                                                                ELSE (CASE vendasrecebidas.aniversariocontr_vrec
                                                                          WHEN 0 THEN (recebidas.vlcorrecao_rec + recebidas.vlcorrecaoconf_rec)
                                                                          ELSE (recebidas.vlcorrecao_rec + recebidas.vlcorrecaoconf_rec) - (recebidas.vlcorrecaoemb_rec + recebidas.vlcorrecaoembconf_rec)
                                                                      END)
                                                            END as 'Valor_Total_Correcao',
                                                            (recebidas.vlmulta_rec + recebidas.vlmultaconf_rec) AS 'Valor_Total_Multa',
                                                            (recebidas.vljuros_rec + recebidas.vljurosconf_rec) AS 'Valor_Total_Juros',
                                                            (recebidas.vlacres_rec + recebidas.vlacresconf_rec) AS 'Valor_Total_Acrescimos',
                                                            (recebidas.vlcorrecaoatr_rec + recebidas.vlcorrecaoatrconf_rec) AS 'Valor_Total_Correcao_Atraso',
                                                            (recebidas.vltaxabol_rec + recebidas.vltaxabolconf_rec) AS 'Valor_Total_Taxa_Boleto',
                                                            vlrdescadiant_rec as 'Valor_Desconto_Adiantamento',
                                                            CASE
                                                                            WHEN recebidas.tipo_rec IN ('R',
                                                                                                        'A') THEN 0
                                                                            ELSE (CASE vendasrecebidas.aniversariocontr_vrec
                                                                                      WHEN 0 THEN recebidas.valor_rec
                                                                                      ELSE recebidas.valor_rec + recebidas.vljurosparcemb_rec + recebidas.vlcorrecaoemb_rec
                                                                                  END)
                                                                        END as 'Valor_Recebido',
                                    idxreaj_rec,
                                    grupoidx_rec,
                                    dtidxparc_rec,
                                    dtcalreaj_rec,
                                    case amortparc_rec when 0 then 'Gradiente' when 1 then 'Price' when 2 then 'SAC' when 3 then 'Simples' end as 'amortparc_rec',
                                    dtjurparc_rec,
                                    case begendparc_rec when 0 then 'Begin' when 1 then 'End' end as 'begendparc_rec',
                                    descr_ctp,
                                    case tiposeguro_rec when 0 then 'MIP' when 1 then 'DFI' end as 'tiposeguro_rec',
                                    (recebidas.valdescontocondicional_rec + recebidas.valdescontocondicionalconf_rec) AS 'Total_Desconto_Condicional' ,
                                    tipovenc.descr_tv ,
                                    indices.tipo_idx,
		                            indices.Descr_idx                                                                                                
                            FROM vendasrecebidas with(nolock)
                            INNER JOIN recebidas with(nolock) ON vendasrecebidas.empresa_vrec = recebidas.empresa_rec
                            AND vendasrecebidas.obra_vrec = recebidas.obra_rec
                            AND vendasrecebidas.num_vrec = recebidas.numvend_rec
                            INNER JOIN " + RetornaInnerJoinVendasTemp() + " on VendasTemp.Empresa_ven = Recebidas.Empresa_rec and VendasTemp.Obra_Ven = Recebidas.Obra_Rec and VendasTemp.Num_Ven = Recebidas.NumVend_Rec\r\n" +
                            @"INNER JOIN obras with(nolock) ON vendasrecebidas.empresa_vrec = obras.empresa_obr
                            AND vendasrecebidas.obra_vrec = obras.cod_obr
                            INNER JOIN Parcelas on Parcelas.Tipo_par = Recebidas.Tipo_Rec
                            INNER JOIN tipovenc with(nolock) ON recebidas.comoparc_rec = tipovenc.cod_tv
                            INNER JOIN indices with(nolock) ON recebidas.idxreaj_rec = indices.cod_idx
                            LEFT JOIN custastipo with(nolock) ON custastipo.num_ctp = recebidas.numctp_rec
                            LEFT JOIN descontocondicionalvinculado with(nolock) ON recebidas.empresa_rec = empresa_dcv
                            AND recebidas.obra_rec = obra_dcv
                            AND recebidas.numvend_rec = numvend_dcv
                            AND recebidas.numparc_rec = numparc_dcv
                            AND recebidas.numparcger_rec = numparcger_dcv
                            AND recebidas.tipo_rec = tipo_dcv
                            LEFT JOIN parametrocobranca AS paramcobboletoavulso with(nolock) ON paramcobboletoavulso.empresa_pcb = obras.empresa_obr
                            AND paramcobboletoavulso.num_pcb = obras.numpcbavulso_obr
                            where Recebidas.Empresa_rec  in @Empresas;";
            // Total_Principal is 0 for Tipo_Rec 'R' and 'A'. Otherwise it is valor_rec plus
            // valorconf_rec, and when aniversariocontr_vrec is not 0 it also adds the emb interest
            // and emb correction columns. Example: valor 100, valorconf 0, emb interest 3, emb
            // correction 2 and aniversariocontr_vrec 1 give 105. For 'R' and 'A',
            // Valor_Total_Correcao adds that principal formula to the correction. Any NULL operand
            // makes its total NULL.
            return base.UAUConnection.Query<RecebidasEmpresaObraDto>(sql, new { Empresas = ListaEmpresas(empresas) }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Returns the items of type-0 sales of the listed companies, taken from ItensVenda and
        /// ItensRecebidas. Each row carries the product description, the unit identifier,
        /// DataEntregaChaves and the unit's status as text.
        /// </summary>
        public IEnumerable<IUnidadesAnaliseCarteiraDTO> ConsultarUnidadesAnaliseCarteira(string empresas)
        {
            // SELECT * on both item tables makes the UNION pair columns by position, so ItensVenda
            // and ItensRecebidas need identical layouts. DataEntregaChaves is NULL when a sale
            // with Status_ven 1 was cancelled before DataEntregaChaves_unid. Descr_status maps
            // Vendido_unid 0 to 10; value 1 reads 'Locada' when TipoContrato_udt is 1, 2 or 5 and
            // 'Vendida' otherwise. A unit without a UnidadePer row, or with a value outside 0 to
            // 10, gets NULL.
            var sql = @" SELECT CONVERT(VARCHAR, Vendas.Empresa_ven) + '-' + Vendas.Obra_Ven + '/' + CONVERT(VARCHAR, Vendas.Num_Ven) AS ChaveVenda,
                                    ItensVenda.CodPerson_Itv,
	                                ItensVenda.Contrato_Itv,
	                                ItensVenda.PorcentComissao_itv,
	                                ItensVenda.PrecoProc_Itv,
	                                ItensVenda.Produto_Itv,
	                                PrdSrv.Descricao_psc,
	                                ItensVenda.Qtde_Itv,
	                                ItensVenda.ValComissaoDir_Itv,
	                                Identificador_unid,
	                                CASE WHEN Status_ven = 1 AND DataCancel_ven < DataEntregaChaves_unid THEN NULL ELSE DataEntregaChaves_unid END AS 'DataEntregaChaves',  
	                                CASE WHEN UnidadePer.Vendido_unid = 0 THEN 'Disponivel'      
	                                     WHEN UnidadePer.Vendido_unid = 1 THEN CASE WHEN UnidadeDetalhe.TipoContrato_udt IN(1, 2, 5) THEN 'Locada' ELSE 'Vendida' END      
			                             WHEN UnidadePer.Vendido_unid = 2 THEN 'Reservado'       
			                             WHEN UnidadePer.Vendido_unid = 3  THEN 'Proposta'
			                             WHEN UnidadePer.Vendido_unid = 4  THEN 'Quitado'
			                             WHEN UnidadePer.Vendido_unid = 5  THEN 'Escriturado'
			                             WHEN UnidadePer.Vendido_unid = 6  THEN 'Em venda'
			                             WHEN UnidadePer.Vendido_unid = 7  THEN 'Suspenso'
			                             WHEN UnidadePer.Vendido_unid = 8  THEN 'Fora de venda'
			                             WHEN UnidadePer.Vendido_unid = 9  THEN 'Em acerto'
			                             WHEN UnidadePer.Vendido_unid = 10 THEN 'Dacao'   END AS Descr_status ,  
	                              CASE   WHEN UnidadePer.UnidadeVendidaDacao_unid = 1 THEN 1 ELSE 0 END AS UnidadeVendidaDacao_unid , 
	                              UnidadePer.FracaoIdeal_unid,
	                              UnidadePer.FracaoIdealDecimal_unid
                            FROM (
                               SELECT * FROM ItensVenda WITH(NOLOCK) 

                               UNION
                               SELECT * FROM ItensRecebidas WITH(NOLOCK) 
                            ) AS ItensVenda
                            INNER JOIN " + RetornaInnerJoinVendasTemp() + @"
                                   ON VendasTemp.Empresa_ven = ItensVenda.Empresa_itv
                                  AND VendasTemp.Obra_Ven = ItensVenda.Obra_Itv 
                                  AND VendasTemp.Num_Ven = ItensVenda.NumVend_Itv
                            INNER JOIN PrdSrv WITH(NOLOCK) 
                               ON ItensVenda.Produto_Itv = PrdSrv.NumProd_psc 
                            INNER JOIN (
                               SELECT Empresa_ven, Obra_ven, Num_ven, Data_Ven, ValorTot_ven, Cliente_ven, TipoVenda_Ven, Status_Ven, DataCancel_Ven
                               FROM Vendas WITH(NOLOCK) 
                               UNION
                               SELECT Empresa_vrec, Obra_vrec, Num_vrec, Data_vrec, ValorTot_vrec, Cliente_vrec, TipoVenda_vrec, Status_VRec, DataCancel_Vrec
                               FROM VendasRecebidas WITH(NOLOCK) 
                            ) AS Vendas
                               ON ItensVenda.Empresa_itv = Vendas.Empresa_ven
                               AND ItensVenda.Obra_Itv = Vendas.Obra_Ven
                               AND ItensVenda.NumVend_Itv = Vendas.Num_Ven 
                             INNER JOIN Pessoas WITH(NOLOCK) 
                               ON Vendas.Cliente_Ven = Pessoas.cod_pes 
                             LEFT JOIN UnidadePer WITH(NOLOCK) 
                                    ON ItensVenda.Empresa_itv   = UnidadePer.Empresa_unid
                                   AND ItensVenda.Produto_Itv   = UnidadePer.Prod_unid     
                                   AND ItensVenda.CodPerson_Itv = UnidadePer.NumPer_unid  
                             LEFT JOIN UnidadeDetalhe WITH(NOLOCK)     
                                    ON UnidadePer.Empresa_unid = UnidadeDetalhe.Empresa_udt     
                                   AND UnidadePer.Prod_unid    = UnidadeDetalhe.Prod_udt        
                                   AND UnidadePer.NumPer_unid  = UnidadeDetalhe.NumPer_udt   
                             LEFT JOIN CategoriaStatusUnidadePer WITH(NOLOCK)     
                                    ON UnidadePer.NumCategStatus_unid = CategoriaStatusUnidadePer.Num_csup 
                             WHERE ItensVenda.Empresa_itv  in @Empresas";
            // The items are filtered by company twice, through VendasTemp and through the WHERE on
            // Empresa_itv, and both filters bind the same @Empresas array.
            // UnidadeVendidaDacao_unid becomes 1 only for a stored 1, and 0 for anything else,
            // including NULL.
            return base.UAUConnection.Query<UnidadesAnaliseCarteiraDTO>(sql, new { Empresas = ListaEmpresas(empresas) }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Returns the clients of each type-0 sale of the listed companies, from VendaClientes and
        /// VendaRecClientes. Each row carries ChaveVenda, the person type both raw and as 'PF' or
        /// 'PJ', name, CPF and PorcTitular_Cven.
        /// </summary>
        public IEnumerable<IMutuariosAnaliseCarteiraDTO> ConsultarMutuariosAnaliseCarteira(string empresas)
        {
            // The company filter comes only from the VendasTemp join, which holds @Empresas; the
            // query has no WHERE of its own. UNION of two SELECT * lists pairs columns by position
            // and removes identical rows. A tipo_pes other than 0 or 1 leaves Tipo_Pessoa NULL,
            // and a client without a Pessoas row is dropped by the inner join.
            var sql = @"SELECT CONVERT(VARCHAR, VendaClientes.Empresa_cven) + '-' + VendaClientes.Obra_CVen + '/' + CONVERT(VARCHAR, VendaClientes.Num_CVen) AS ChaveVenda,
                                   Pessoas.tipo_pes,
	                               Pessoas.nome_pes,
	                               case Pessoas.tipo_pes when 0 then 'PF' when 1 then 'PJ' end as 'Tipo_Pessoa',
	                               Pessoas.cpf_pes,
	                               VendaClientes.PorcTitular_Cven
                            FROM
                              (SELECT *
                               FROM VendaClientes WITH(NOLOCK)
                               UNION SELECT *
                               FROM VendaRecClientes WITH(NOLOCK))AS VendaClientes
                            INNER JOIN Pessoas WITH(NOLOCK) ON VendaClientes.Cliente_CVen = Pessoas.cod_pes
                            INNER JOIN " + RetornaInnerJoinVendasTemp() + @"
                                    ON VendasTemp.Empresa_ven = VendaClientes.Empresa_cven 
                                   AND VendasTemp.Obra_Ven = VendaClientes.Obra_CVen
                                   AND VendasTemp.Num_Ven = VendaClientes.Num_CVen";
            // Binds the ListaEmpresas array, which reaches the SQL only through the spliced
            // VendasTemp text.
            return base.UAUConnection.Query<MutuariosAnaliseCarteiraDTO>(sql, new { Empresas = ListaEmpresas(empresas) }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Returns the PlanoIndexador entries of type-0 sales of the listed companies: group, date
        /// and index code with the Indices description. Each entry is keyed by a ChaveVenda built
        /// from the PlanoIndexador columns.
        /// </summary>
        public IEnumerable<IPlanoIndexadorAnaliseCarteiraDTO> ConsultarPlanoIndexadorAnaliseCarteira(string empresas)
        {
            // Indices is an inner join, so an entry whose IdxReaj_pidx has no Indices row is
            // dropped. The VendasTemp join supplies the only company filter.
            var sql = @"SELECT CONVERT(VARCHAR, PlanoIndexador.Empresa_pidx) + '-' + PlanoIndexador.ObraVen_pidx + '/' + CONVERT(VARCHAR, PlanoIndexador.NumVen_pidx) AS ChaveVenda,
                                    GrupoIdx_pidx, 
                                    Data_pidx, 
                                    IdxReaj_pidx, 
                                    Descr_idx
                             FROM PlanoIndexador WITH(NOLOCK) 
                             INNER JOIN Indices WITH(NOLOCK) 
                               ON Indices.Cod_idx = PlanoIndexador.IdxReaj_pidx
                             INNER JOIN " + RetornaInnerJoinVendasTemp() + @"
                                     ON VendasTemp.Empresa_ven = PlanoIndexador.Empresa_pidx 
                                    AND VendasTemp.Obra_Ven = PlanoIndexador.ObraVen_pidx 
                                    AND VendasTemp.Num_Ven = PlanoIndexador.NumVen_pidx";
            // The company array is bound once and serves the @Empresas placeholder inside
            // VendasTemp.
            return base.UAUConnection.Query<PlanoIndexadorAnaliseCarteiraDTO>(sql, new { Empresas = ListaEmpresas(empresas) }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Returns registration data of the listed companies straight from Empresas. A code with no
        /// Empresas row simply produces no row.
        /// </summary>
        public IEnumerable<ISPEGeralAnaliseCarteiraDTO> ConsultarSPEGeralAnaliseCarteira(string empresas)
        {
            // The column names are returned as they are, for mapping onto
            // SPEGeralAnaliseCarteiraDTO.
            var sql = @"SELECT Empresas.CGC_emp,
                        	   Empresas.Desc_emp,
                        	   Empresas.NomeFantasia_emp,
                        	   Empresas.IE_emp,
                        	   Empresas.CEP_emp,
                        	   Empresas.Endereco_emp,
                        	   Empresas.Cidade_emp,
                        	   Empresas.UF_emp
                                FROM Empresas
                                WHERE Empresas.Codigo_emp  IN @Empresas";
            // Pieces of empresas that ListaEmpresas could not parse never reach this IN filter, so
            // they produce no rows and no error.
            return base.UAUConnection.Query<SPEGeralAnaliseCarteiraDTO>(sql, new { Empresas = ListaEmpresas(empresas) }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Returns the EmpResponsavel rows of the listed companies, with company, person and Cargos
        /// data. Six 0/1 flags are translated to 'Nao' or 'Sim'.
        /// </summary>
        public IEnumerable<ISPEPessoaAnaliseCarteiraDTO> ConsultarSPEPessoaAnaliseCarteira(string empresas)
        {
            // Each flag CASE lacks an ELSE, so a value other than 0 or 1 becomes NULL. Pessoas,
            // Empresas and Cargos are inner joins, so a responsible whose person, company or cargo
            // is absent from those tables is left out.
            var sql = @"SELECT EmpResponsavel.Empresa_epr,
                               Empresas.CGC_emp ,
                        	   Empresas.Desc_emp,
                               Pessoas.cpf_pes,
                               Pessoas.nome_pes,
                        	   Cargos.Descr_cad,
                        	   CASE EmpResponsavel.CodQualifAssinante_epr WHEN 0 THEN 'Nao' WHEN 1 THEN 'Sim' END AS 'CodQualifAssinante_epr',
                        	   CASE EmpResponsavel.RespPrincipal_epr WHEN 0 THEN 'Nao' WHEN 1 THEN 'Sim' END AS 'RespPrincipal_epr',
                        	   CASE EmpResponsavel.EncarregadoLgpd_epr WHEN 0 THEN 'Nao' WHEN 1 THEN 'Sim' END AS 'EncarregadoLgpd_epr',
                        	   CASE EmpResponsavel.RespContatoESocial_epr WHEN 0 THEN 'Nao' WHEN 1 THEN 'Sim' END AS 'RespContatoESocial_epr',
                        	   CASE EmpResponsavel.SignatarioSped_epr WHEN 0 THEN 'Nao' WHEN 1 THEN 'Sim' END AS 'SignatarioSped_epr',
                        	   CASE EmpResponsavel.RespInformacoesESocial_epr WHEN 0 THEN 'Nao' WHEN 1 THEN 'Sim' END AS 'RespInformacoesESocial_epr'
                            FROM EmpResponsavel 
                            INNER JOIN Pessoas ON Pessoas.cod_pes = EmpResponsavel.CodPes_epr
                            INNER JOIN Empresas ON Empresas.Codigo_emp = EmpResponsavel.Empresa_epr
                            INNER JOIN Cargos ON Cargos.Cod_cad = EmpResponsavel.CodCargo_epr
                              WHERE EmpResponsavel.Empresa_epr  IN @Empresas";
            // Uses the same @Empresas binding as the other SPE export.
            return base.UAUConnection.Query<SPEPessoaAnaliseCarteiraDTO>(sql, new { Empresas = ListaEmpresas(empresas) }, transaction: this.UAUTransaction);
        }

        /// <summary>
        /// Hands out the concrete EnviosIntegracoes behind the interface; this is the type
        /// InserirEnviosIntegracoes can insert.
        /// </summary>
        public IEnviosIntegracoes CreateNewEnviosIntegracoes()
        {
            return new EnviosIntegracoes();
        }

        /// <summary>
        /// Inserts through the base class's Insert and returns its long result. The as cast turns
        /// any IEnviosIntegracoes that is not an EnviosIntegracoes into null before Insert sees it,
        /// so callers should build the object with CreateNewEnviosIntegracoes.
        /// </summary>
        public long InserirEnviosIntegracoes(IEnviosIntegracoes dados)
        {
            return base.Insert<EnviosIntegracoes>(dados as EnviosIntegracoes);
        }

        private string RetornaInnerJoinVendasTemp()
        {
            // UNION merges Vendas with VendasRecebidas and removes duplicates. After the TipoVenda
            // filter every row carries type 0, so each sale key appears at most once and the join
            // does not multiply outer rows. The WHERE uses the Vendas column names, which the
            // union takes from its first SELECT.
            return @"(SELECT Empresa_ven, Obra_Ven, Num_ven 
                                FROM
                                     (SELECT Empresa_Ven,
                                             Obra_Ven,
                                             Num_Ven,
                                             TipoVenda_Ven
                                      FROM Vendas WITH(NOLOCK)
                                      UNION SELECT Empresa_VRec,
                                                   Obra_VRec,
                                                   Num_VRec,
                                                   TipoVenda_VRec
                                      FROM VendasRecebidas WITH(NOLOCK)) AS Vendas
                                   WHERE Vendas.Empresa_ven  in @Empresas
                                     and Vendas.TipoVenda_ven IN (0)) AS VendasTemp";
        }

        private static int[] ListaEmpresas(string empresas)
        {
            // The list grows only with parsed values, so its order follows the input order.
            var codigos = new List<int>();
            // The null coalescing stops Split from being called on null; a null list is handled
            // like one with nothing to parse.
            foreach (var item in (empresas ?? string.Empty).Split(','))
            {
                // Receives the parsed value only when TryParse succeeds.
                int codigo;
                // int.TryParse rejects text that is not a whole number or that exceeds the int
                // range, such as '99999999999', so such pieces are skipped instead of throwing. A
                // leading sign is accepted, so '-1' is kept.
                if (int.TryParse(item.Trim(), out codigo))
                {
                    // Duplicates are not removed; the IN list tolerates them.
                    codigos.Add(codigo);
                }
            }
            // An empty array is returned when nothing parsed, never null.
            return codigos.ToArray();
        }

        /// <summary>
        /// Returns the keys of ContasReceber parcels listed in VendaCarteiraImportExcel that meet
        /// all of these conditions: the usuario can reach their empresa/obra through ObrUsr, they
        /// are not linked to any VendaCarteira, they have no SecuritizacaoParcelaVenda row, and
        /// their DataPror_Prc lies in the period. VcpfStatus is computed as in the other period
        /// queries.
        /// </summary>
        public IEnumerable<IContasReceberFiltro> ConsultarContasReceberImportacaoVendaCarteiraPorPeriodo(DateTime dtInicial, DateTime dtFinal, string usuario)
        {
            // Unlike the id_vc variants, the WHERE accepts only parcels with no
            // VendaCarteiraReceberRecebida row at all, so a parcel linked to any VendaCarteira is
            // skipped. The VendaCarteiraImportExcel inner join needs the full six-part key, and a
            // parcel present in several import rows comes back once per row. ObrUsr is joined on
            // the import row's empresa and obra and on @Usuario.
            string sql = @"
                    SELECT ContasReceber.Empresa_prc, ContasReceber.Obra_prc, ContasReceber.NumVend_prc, ContasReceber.NumParc_prc, ContasReceber.NumParcGer_prc, ContasReceber.Tipo_prc
                            , CASE WHEN VendaCarteiraParcelaFiltro.Num_vcpf IS NOT NULL 
                                THEN 'Sim' 
                                ELSE 'Não' 
                            END AS VcpfStatus 
                    FROM ContasReceber 
                    INNER JOIN VendaCarteiraImportExcel 
	                    ON VendaCarteiraImportExcel.Empresa_vcie = ContasReceber.Empresa_prc 
	                    AND VendaCarteiraImportExcel.Obra_vcie = ContasReceber.Obra_Prc 
	                    AND VendaCarteiraImportExcel.NumVend_vcie = ContasReceber.NumVend_prc
	                    AND VendaCarteiraImportExcel.NumParc_vcie = ContasReceber.NumParc_Prc 
	                    AND VendaCarteiraImportExcel.NumParcGer_vcie = ContasReceber.NumParcGer_Prc 
	                    AND VendaCarteiraImportExcel.Tipo_vcie = ContasReceber.Tipo_Prc
                    INNER JOIN ObrUsr 
	                    ON ObrUsr.Emp_uo = VendaCarteiraImportExcel.Empresa_vcie
	                    AND ObrUsr.Obr_uo = VendaCarteiraImportExcel.Obra_vcie
	                    AND ObrUsr.Usr_uo = @Usuario
                    LEFT JOIN VendaCarteiraReceberRecebida 
                        ON  VendaCarteiraReceberRecebida.Empresa_vcr    = ContasReceber.Empresa_prc 
                        AND VendaCarteiraReceberRecebida.Obra_vcr       = ContasReceber.Obra_Prc 
                        AND VendaCarteiraReceberRecebida.NumVend_vcr    = ContasReceber.NumVend_prc 
                        AND VendaCarteiraReceberRecebida.NumParc_vcr    = ContasReceber.NumParc_Prc 
                        AND VendaCarteiraReceberRecebida.NumParcGer_vcr = ContasReceber.NumParcGer_Prc 
                        AND VendaCarteiraReceberRecebida.Tipo_vcr       = ContasReceber.Tipo_Prc 
                    LEFT JOIN SecuritizacaoParcelaVenda 
                        ON  SecuritizacaoParcelaVenda.Empresa_parven    = ContasReceber.Empresa_prc 
                        AND SecuritizacaoParcelaVenda.Obra_parven       = ContasReceber.Obra_prc 
                        AND SecuritizacaoParcelaVenda.NumVend_parven    = ContasReceber.NumVend_prc 
                        AND SecuritizacaoParcelaVenda.NumParc_parven    = ContasReceber.NumParc_prc 
                        AND SecuritizacaoParcelaVenda.NumParcGer_parven = ContasReceber.NumParcGer_prc 
                        AND SecuritizacaoParcelaVenda.TipoParc_parven   = ContasReceber.Tipo_prc 
                    LEFT JOIN VendaCarteiraParcelaFiltro 
                        ON  VendaCarteiraParcelaFiltro.CodEmp_vcpf     = ContasReceber.Empresa_prc 
                        AND VendaCarteiraParcelaFiltro.CodObra_vcpf    = ContasReceber.Obra_Prc 
                        AND VendaCarteiraParcelaFiltro.NumVen_vcpf     = ContasReceber.NumVend_prc 
                        AND VendaCarteiraParcelaFiltro.NumParc_vcpf    = ContasReceber.NumParc_Prc 
                        AND VendaCarteiraParcelaFiltro.NumParcGer_vcpf = ContasReceber.NumParcGer_Prc 
                        AND VendaCarteiraParcelaFiltro.TipoParc_vcpf   = ContasReceber.Tipo_Prc 
                    WHERE  VendaCarteiraReceberRecebida.Idvc_vcr IS NULL
                        AND ContasReceber.DataPror_Prc BETWEEN @DtInicial AND @DtFinal
                        AND SecuritizacaoParcelaVenda.Empresa_parven IS NULL 
                    ORDER BY ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc, ContasReceber.NumParc_Prc, ContasReceber.NumParcGer_Prc, ContasReceber.Tipo_Prc";

            // Only the period bounds and the user are bound. The SQL has no optional clauses, so
            // its ORDER BY is part of the fixed text.
            return base.UAUConnection.Query<ContasReceberFiltro>(sql, new { DtInicial = dtInicial, DtFinal = dtFinal, Usuario = usuario }
            , transaction: this.UAUTransaction);
        }
    }
}
