/*
 * Builds the SQL text and parameter list for the pay receipt report. The constructor stores the
 * connection and payroll type and fills Parameters from its arguments and from fixed values. Only
 * after that does it call RetornaReciboPeloTipoCalculo, which picks one of four builders by
 * payroll type. Each builder wraps one or two per-table SELECTs in a derived table named
 * TabCalculo and surrounds it with the same column list, join block and WHERE clause, storing the
 * text in SqlRecibo. The WHERE builder reads Parameters to decide whether the optional salary type
 * and NumCap filters appear, so callers read SqlRecibo and Parameters once construction ends.
 */
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Talledex.UAU.Reports.Core.Contracts;
using Talledex.UAU.Reports.Folha.Enum;
using Talledex.UAU.Helpers.Extensoes;

namespace Talledex.UAU.Reports.Folha.Query
{
    /// <summary>
    /// One instance yields one query. Nothing in this class rebuilds SqlRecibo after the
    /// constructor, so a different period, filter or payroll type needs a new instance.
    /// </summary>
    public class FactoryQueryRecibo
    {
        #region Atributes
        /// <summary>
        /// Read only by RetornaReciboPeloTipoCalculo to choose the builder.
        /// </summary>
        private EnumeradoresGerais.EnTipoDeFolhaReport tipoDeFolha;
        /// <summary>
        /// Set by whichever builder the payroll type selects. It holds the whole statement, with
        /// its sections separated by CRLF.
        /// </summary>
        internal string SqlRecibo { get; set; }
        internal List<IUAUReportsParameter> Parameters { get; set; }
        /// <summary>
        /// Used only in the constructor, to create each parameter through SQLAddParameter.
        /// </summary>
        IUAUReportsConnection Connection;
        #endregion

        #region Construtor
        /// <summary>
        /// pEmpObra is split on commas by Fn_ListEmpObr and pNumCap by dbo.fnSplit, both inside the
        /// SQL. pDataInicio and pDataFim bound both ends of an inclusive BETWEEN on DataFolha.
        /// </summary>
        internal FactoryQueryRecibo(IUAUReportsConnection connection,
                                    EnumeradoresGerais.EnTipoDeFolhaReport ptipoDeFolha,
                                    EnumeradoresGerais.EnTipoSalarioReport pTipoSalario,
                                    string pEmpObra, string pNumCap,
                                    System.DateTime pDataInicio,
                                    System.DateTime pDataFim)
        {
            this.Connection = connection;
            this.tipoDeFolha = ptipoDeFolha;

            this.Parameters = new List<IUAUReportsParameter>();
            this.Parameters.Add(Connection.SQLAddParameter("@empObra", typeof(string), pEmpObra));
            // These two parameters carry configuration key names, not values. The join block
            // matches them against ConfigEmpresas.Configuracao_cfg to read each company's setting
            // for that key.
            this.Parameters.Add(Connection.SQLAddParameter("@enderecoObraEmpresa", typeof(string), "WEndObraEmpContraCheque"));
            // @bancoPadrao and @funcionario are always bound to 1. The first selects the PesBanco
            // account whose Padrao_pcb is 1, and the second keeps only capacitations whose
            // Funcionario_CapRH is 1.
            this.Parameters.Add(Connection.SQLAddParameter("@bancoPadrao", typeof(int), 1));
            this.Parameters.Add(Connection.SQLAddParameter("@imprimeCargoFuncao", typeof(string), "WCargoFuncaoContraCheque"));
            this.Parameters.Add(Connection.SQLAddParameter("@dataInicio", typeof(System.DateTime), pDataInicio));
            this.Parameters.Add(Connection.SQLAddParameter("@dataFim", typeof(System.DateTime), pDataFim));
            this.Parameters.Add(Connection.SQLAddParameter("@funcionario", typeof(int), 1));

            if (!pTipoSalario.Equals(EnumeradoresGerais.EnTipoSalarioReport.Todos))
            {
                this.Parameters.Add(Connection.SQLAddParameter("@tipoSalario", typeof(int), (int)pTipoSalario));
            }

            // A null or empty pNumCap leaves out the NumCap filter, so every capacitation of the
            // chosen companies and period is listed.
            if (!string.IsNullOrEmpty(pNumCap))
            {
                this.Parameters.Add(Connection.SQLAddParameter("@numCap", typeof(string), pNumCap));
            }

            // Must run after every parameter is added, because RetornaWhereRelatorio looks up
            // @tipoSalario and @numCap in Parameters; building earlier would silently drop those
            // filters.
            RetornaReciboPeloTipoCalculo();
        }

        #endregion

        #region Metodos Privados
        /// <summary>
        /// A value outside the four cases matches no branch and leaves SqlRecibo null.
        /// </summary>
        private void RetornaReciboPeloTipoCalculo()
        {
            switch (tipoDeFolha)
            {
                case EnumeradoresGerais.EnTipoDeFolhaReport.Mensal:
                    Calculo();
                    break;
                case EnumeradoresGerais.EnTipoDeFolhaReport.MensalPLR:
                    CalculoPLR();
                    break;
                case EnumeradoresGerais.EnTipoDeFolhaReport.AdiantamentoSalarial:
                    Adiantamento();
                    break;
                case EnumeradoresGerais.EnTipoDeFolhaReport.DecimoTerceiro:
                    DecimoTerceiro();
                    break;
            }
        }

        /// <summary>
        /// Monthly receipts read both CalculoMes and Calculo. UNION ALL keeps every row from each,
        /// so a payroll present in both tables yields two receipt rows. Both SELECTs must keep the
        /// same thirteen columns in the same order and with compatible types.
        /// </summary>
        private void Calculo()
        {
            this.SqlRecibo = RetornaFieldRelatorio() + "\r\n"
                                              + "FROM (" +  ScriptSqlCalculoMes() + "\r\n"
                                              +  "UNION ALL" + "\r\n"
                                              + ScriptSqlCalculo() + "\r\n"
                                              + ") AS TabCalculo" + "\r\n"
                                              +  RetornaJoinRelatorio() + "\r\n"
                                              + RetornaWhereRelatorio();
        }

        /// <summary>
        /// Same shape as Calculo, but each side is a grouped PLR SELECT whose FGTS and INSS columns
        /// are zero.
        /// </summary>
        private void CalculoPLR()
        {
            this.SqlRecibo = RetornaFieldRelatorio() + "\r\n"
                                            + "FROM (" + ScriptSqlCalculoMesPLR() + "\r\n"
                                            + "UNION ALL" + "\r\n"
                                            + ScriptSqlCalculoPLR() + "\r\n"
                                            + ") AS TabCalculo" + "\r\n"
                                            + RetornaJoinRelatorio() + "\r\n"
                                            + RetornaWhereRelatorio();
        }

        /// <summary>
        /// Advance receipts come from AdiantamentoQuinz alone, so no UNION is needed.
        /// </summary>
        private void Adiantamento()
        {
            this.SqlRecibo = RetornaFieldRelatorio() + "\r\n"
                                                + "FROM (" +  ScriptSqlAdiantamento() + "\r\n"
                                                + ") AS TabCalculo" + "\r\n"
                                                + RetornaJoinRelatorio() + "\r\n"
                                                + RetornaWhereRelatorio();
        }

        /// <summary>
        /// Thirteenth salary receipts come from DecimoTerceiro alone, with the same surrounding
        /// columns, joins and filters.
        /// </summary>
        private void DecimoTerceiro()
        {
            this.SqlRecibo = RetornaFieldRelatorio() + "\r\n"
                                                +  "FROM (" + ScriptSqlDecimoTerceiro() + "\r\n"
                                                +  ") AS TabCalculo" + "\r\n"
                                                + RetornaJoinRelatorio() + "\r\n"
                                                + RetornaWhereRelatorio();
        }

        /// <summary>
        /// FGTS, BaseFGTS and BaseINSS are literal zeros; only the IRRF base, salary and lookup
        /// codes come from the table. The aliases must match the TabCalculo columns that the field
        /// list and the join block use.
        /// </summary>
        private string ScriptSqlAdiantamento()
        {
            return new StringBuilder().AppendLine("SELECT 'QUINZENAL' AS TipoDeRecibo")
                                      .AppendLine("       ,NumCapRH_AdQ AS NumCapRH")
                                      .AppendLine("       ,DataFolha_AdQ AS DataFolha")
                                      .AppendLine("       ,Empresa_AdQ AS Empresa")
                                      .AppendLine("       ,Obra_AdQ AS Obra")
                                      .AppendLine("       ,0 AS FGTS")
                                      .AppendLine("       ,0 AS BaseFGTS")
                                      .AppendLine("       ,0 AS BaseINSS")
                                      .AppendLine("       ,ValTribIrrf_AdQ AS BaseIRRF")
                                      .AppendLine("       ,ValSalBase_AdQ AS ValSalBase")
                                      .AppendLine("       ,CodCargo_AdQ AS CodCargo")
                                      .AppendLine("       ,NumFunc_AdQ AS NumFunc")
                                      .AppendLine("       ,CodDep_AdQ AS CodDep")
                                      .AppendLine(" FROM AdiantamentoQuinz")
                                      .ToString();
        }

        /// <summary>
        /// Every base comes from a DecimoTerceiro column, and the literal 'DECIMO' tags the receipt
        /// type.
        /// </summary>
        private string ScriptSqlDecimoTerceiro()
        {
            return new StringBuilder().AppendLine("SELECT 'DECIMO' AS TipoDeRecibo")
                                      .AppendLine("       ,NumCapRH_DTer AS NumCapRH")
                                      .AppendLine("       ,DataFolha_DTer AS DataFolha")
                                      .AppendLine("       ,Empresa_DTer AS Empresa")
                                      .AppendLine("       ,Obra_DTer AS Obra")
                                      .AppendLine("       ,ValFgts_DTer AS FGTS")
                                      .AppendLine("       ,ValTribFgts_DTer AS BaseFGTS")
                                      .AppendLine("       ,ValTribInss_DTer AS BaseINSS")
                                      .AppendLine("       ,ValTribIrrf_DTer AS BaseIRRF")
                                      .AppendLine("       ,ValSalBase_DTer AS ValSalBase")
                                      .AppendLine("       ,CodCargo_DTer AS CodCargo")
                                      .AppendLine("       ,NumFunc_DTer AS NumFunc")
                                      .AppendLine("       ,CodDep_DTer AS CodDep")
                                      .AppendLine("  FROM DecimoTerceiro")
                                      .ToString();
        }

        /// <summary>
        /// FGTS and the FGTS and INSS bases add each regular column to its D-suffixed counterpart.
        /// BaseIRRF adds ValTribIrrf_Cal, ValTribIrrfD_Cal and BaseBrutaIRRFDifFerias_Cal. It then
        /// subtracts VlrDedIRRFPensaoDifFerias_Cal and the Valor_PDC of the same employee and date
        /// with code 393, with ISNULL turning a missing value into 0. Example: 3000 + 200 + null
        /// minus 100 minus no matching row gives 3100. The scalar subquery makes the database raise
        /// an error if more than one code 393 row matches.
        /// </summary>
        private string ScriptSqlCalculo()
        {
            return new StringBuilder().AppendLine("SELECT 'MENSAL' AS TipoDeRecibo")
                                        .AppendLine("      ,NumCapRH_Cal AS NumCapRH")
                                        .AppendLine("      ,DataFolha_Cal AS DataFolha")
                                        .AppendLine("      ,Empresa_Cal AS Empresa")
                                        .AppendLine("      ,Obra_Cal AS Obra")
                                        .AppendLine("      ,ValFgts_Cal + ValFgtsD_Cal AS FGTS")
                                        .AppendLine("      ,ValTribFgts_Cal + ValTribFgtsD_Cal AS BaseFGTS")
                                        .AppendLine("      ,ValTribInss_Cal + ValTribInssD_Cal AS BaseINSS")
                                        .AppendLine("      ,ValTribIrrf_Cal + ValTribIrrfD_Cal + ISNULL(BaseBrutaIRRFDifFerias_Cal, 0) - ISNULL(VlrDedIRRFPensaoDifFerias_Cal, 0) - ISNULL((SELECT Valor_PDC FROM ProvDescCalc WHERE CodProvDesc_PDC = 393 AND NumCapRH_PDC = NumCapRH_Cal AND DataFolha_PDC = DataFolha_Cal), 0) AS BaseIRRF")
                                        .AppendLine("      ,ValSalBase_Cal AS ValSalBase")
                                        .AppendLine("      ,CodCargo_Cal AS CodCargo")
                                        .AppendLine("      ,NumFunc_Cal AS NumFunc")
                                        .AppendLine("      ,CodDep_Cal AS CodDep")
                                        .AppendLine("  FROM Calculo")
                                        .ToString();

        }

        /// <summary>
        /// Mirrors ScriptSqlCalculo column for column against CalculoMes and ProvDescCalcMes, so
        /// both halves of the UNION ALL in Calculo line up. A column added to one must be added to
        /// the other.
        /// </summary>
        private string ScriptSqlCalculoMes()
        {
            return new StringBuilder().AppendLine("SELECT 'MENSAL' AS TipoDeRecibo")
                                        .AppendLine("      ,NumCapRH_CalM AS NumCapRH")
                                        .AppendLine("      ,DataFolha_CalM AS DataFolha")
                                        .AppendLine("      ,Empresa_CalM AS Empresa")
                                        .AppendLine("      ,Obra_CalM AS Obra")
                                        .AppendLine("      ,ValorFgts_CalM + ValorFgtsD_CalM AS FGTS")
                                        .AppendLine("      ,ValorTribFgts_CalM + ValorTribFgtsD_CalM AS BaseFGTS")
                                        .AppendLine("      ,ValorTribInss_CalM + ValorTribInssD_CalM AS BaseINSS")
                                        .AppendLine("      ,ValorTribIrrf_CalM + ValorTribIrrfD_CalM + ISNULL(BaseBrutaIRRFDifFerias_CalM, 0) - ISNULL(VlrDedIRRFPensaoDifFerias_CalM, 0) - ISNULL((SELECT Valor_PDCM FROM ProvDescCalcMes WHERE CodProvDesc_PDCM = 393 AND NumCapRH_PDCM = NumCapRH_CalM AND DataFolha_PDCM = DataFolha_CalM), 0) AS BaseIRRF")
                                        .AppendLine("      ,ValSalBase_CalM AS ValSalBase")
                                        .AppendLine("      ,CodCargo_CalM AS CodCargo")
                                        .AppendLine("      ,NumFunc_CalM AS NumFunc")
                                        .AppendLine("      ,CodDep_CalM AS CodDep")
                                        .AppendLine("  FROM CalculoMes")
                                        .ToString();
        }

        /// <summary>
        /// Builds one row per Calculo record by joining its VwProvDescCalc lines and grouping on
        /// the Calculo columns. Only credit lines with BaseCalculo_PD 6 and debit lines with
        /// VerbaIrrfPlr_PD 0 pass the WHERE. The SUM adds Valor_PDC except where VerbaIrrfPlr_PD is
        /// 0. Example: with credits of 1000 (flag 1) and 400 (flag 0), both with BaseCalculo_PD 6,
        /// plus a 200 debit with flag 0, the result is BaseIRRF 1000. Because the join is inner, a
        /// record with no passing line produces no row.
        /// </summary>
        private string ScriptSqlCalculoPLR()
        {
            return new StringBuilder().AppendLine("SELECT 'MENSAL' AS TipoDeRecibo")
                                        .AppendLine("      ,NumCapRH_Cal AS NumCapRH")
                                        .AppendLine("      ,DataFolha_Cal AS DataFolha")
                                        .AppendLine("      ,Empresa_Cal AS Empresa")
                                        .AppendLine("      ,Obra_Cal AS Obra")
                                        .AppendLine("      ,0 AS FGTS")
                                        .AppendLine("      ,0 AS BaseFGTS")
                                        .AppendLine("      ,0 AS BaseINSS")
                                        .AppendLine("      ,sum(case when VerbaIrrfPlr_PD = 0 then 0 else Valor_PDC end) BaseIRRF")
                                        .AppendLine("      ,ValSalBase_Cal AS ValSalBase")
                                        .AppendLine("      ,CodCargo_Cal AS CodCargo")
                                        .AppendLine("      ,NumFunc_Cal AS NumFunc")
                                        .AppendLine("      ,CodDep_Cal AS CodDep")
                                        .AppendLine("  FROM Calculo")
                                        .AppendLine("   INNER JOIN VwProvDescCalc")
                                        .AppendLine("       ON VwProvDescCalc.NumCapRH_PDC  = Calculo.NumCapRH_Cal")
                                        .AppendLine("       AND VwProvDescCalc.DataFolha_PDC = Calculo.DataFolha_Cal")
                                        .AppendLine("  WHERE ((BaseCalculo_PD = 6 AND CredDeb_PDC = 'C') OR (VerbaIrrfPlr_PD = 0 AND CredDeb_PDC = 'D'))")
                                        .AppendLine("  GROUP BY")
                                        .AppendLine("    NumCapRH_Cal, DataFolha_Cal, Empresa_Cal, Obra_Cal, ValSalBase_Cal,")
                                        .AppendLine("    CodCargo_Cal, NumFunc_Cal, CodDep_Cal")
                                        .ToString();
        }

        /// <summary>
        /// Mirrors ScriptSqlCalculoPLR against CalculoMes and VwProvDescCalcMes. Keep both in step,
        /// because CalculoPLR unions them.
        /// </summary>
        private string ScriptSqlCalculoMesPLR()
        {
            return new StringBuilder().AppendLine("SELECT 'MENSAL' AS TipoDeRecibo")
                                        .AppendLine("      ,NumCapRH_CalM AS NumCapRH")
                                        .AppendLine("      ,DataFolha_CalM AS DataFolha")
                                        .AppendLine("      ,Empresa_CalM AS Empresa")
                                        .AppendLine("      ,Obra_CalM AS Obra")
                                        .AppendLine("      ,0 AS FGTS")
                                        .AppendLine("      ,0 AS BaseFGTS")
                                        .AppendLine("      ,0 AS BaseINSS")
                                        .AppendLine("      ,sum(case when VerbaIrrfPlr_PD = 0 then 0 else Valor_PDCM end) BaseIRRF")
                                        .AppendLine("      ,ValSalBase_CalM AS ValSalBase")
                                        .AppendLine("      ,CodCargo_CalM AS CodCargo")
                                        .AppendLine("      ,NumFunc_CalM AS NumFunc")
                                        .AppendLine("      ,CodDep_CalM AS CodDep")
                                        .AppendLine("  FROM CalculoMes")
                                        .AppendLine("   INNER JOIN VwProvDescCalcMes")
                                        .AppendLine("       ON VwProvDescCalcMes.NumCapRH_PDCM  = CalculoMes.NumCapRH_CalM")
                                        .AppendLine("       AND VwProvDescCalcMes.DataFolha_PDCM = CalculoMes.DataFolha_CalM")
                                        .AppendLine("  WHERE ((BaseCalculo_PD = 6 AND CredDeb_PDCM = 'C') OR (VerbaIrrfPlr_PD = 0 AND CredDeb_PDCM = 'D'))")
                                        .AppendLine("  GROUP BY")
                                        .AppendLine("    NumCapRH_CalM, DataFolha_CalM, Empresa_CalM, Obra_CalM, ValSalBase_CalM,")
                                        .AppendLine("    CodCargo_CalM, NumFunc_CalM, CodDep_CalM")
                                        .ToString();
        }

        /// <summary>
        /// Selects the report columns from TabCalculo and from the tables joined in
        /// RetornaJoinRelatorio. A column added here needs its source either in every TabCalculo
        /// builder or in the join block. via is always the constant 1.
        /// </summary>
        private string RetornaFieldRelatorio()
        {
            return new StringBuilder().AppendLine("SELECT 1 AS via")
                                        .AppendLine("      ,TabCalculo.TipoDeRecibo AS TipoDeRecibo")
                                        .AppendLine("      ,TabCalculo.Empresa AS CodigoEmpresa")
                                        .AppendLine("      ,TabCalculo.Obra	AS CodigoObra")
                                        .AppendLine("      ,TabCalculo.DataFolha")
                                        .AppendLine("      ,TabCalculo.NumCapRH AS NumCap")
                                        .AppendLine("      ,TabCalculo.FGTS")
                                        .AppendLine("      ,TabCalculo.BaseFGTS")
                                        .AppendLine("      ,TabCalculo.BaseINSS")
                                        .AppendLine("      ,TabCalculo.BaseIRRF")
                                        .AppendLine("      ,TabCalculo.ValSalBase")
                                        .AppendLine("      ,CapacitacaoRH.MatFunc_CapRh AS Matricula")
                                        .AppendLine("      ,CapacitacaoRH.dtAdimissao_CapRH AS DataAdmissao")
                                        .AppendLine("      ,CapacitacaoRH.TipoSal_CapRh AS TipoSalario")
                                        .AppendLine("      ,Pessoas.nome_pes AS NomePessoa")
                                        .AppendLine("      ,Pessoas.cpf_pes  AS CPFPessoa")
                                        .AppendLine("      ,Departamentos.Descr_cad AS DescricaoDptoCapacitacao")
                                        .AppendLine("      ,DepartamentoDoCalculo.Descr_cad AS DescricaoDptoDoCalculo")
                                        .AppendLine("      ,Cargos.Descr_cad AS DescricaoCargoCapacitacao")
                                        .AppendLine("      ,CargoDoCalculo.Descr_cad AS DescricaoCargoDoCalculo")
                                        .AppendLine("      ,Funcao.Descricao_Func AS DescricaoFuncaoCapacitacao")
                                        .AppendLine("      ,Funcao.CodCbo_Func AS CboCapacitacao")
                                        .AppendLine("      ,FuncaoDoCalculo.Descricao_Func AS DescricaoFuncaoDoCalculo")
                                        .AppendLine("      ,FuncaoDoCalculo.CodCbo_Func AS CboDoCalculo")
                                        .AppendLine("      ,Empresas.Desc_emp AS DescricaoEmpresa")
                                        .AppendLine("      ,Empresas.CGC_emp AS CGCEmpresa")
                                        .AppendLine("      ,Empresas.Endereco_emp AS EnderecoEmpresa")
                                        .AppendLine("      ,Empresas.Setor_emp AS SetorEmpresa")
                                        .AppendLine("      ,Empresas.Cidade_emp AS CidadeEmpresa")
                                        .AppendLine("      ,Empresas.UF_emp AS UFEmpresa")
                                        .AppendLine("      ,Empresas.CEP_emp AS CEPEmpresa")
                                        .AppendLine("      ,Obras.descr_obr AS DescricaoObra")
                                        .AppendLine("      ,Obras.ender_obr AS EnderecoObra")
                                        .AppendLine("      ,Obras.setor_obr AS SetorObra")
                                        .AppendLine("      ,Obras.cid_obr AS CidadeObra")
                                        .AppendLine("      ,Obras.uf_obr AS UFObra")
                                        .AppendLine("      ,Obras.cep_obr AS CEPObra")
                                        .AppendLine("      ,Obras.CEI_obr AS CNOObra")
                                        .AppendLine("      ,PesBanco.Agencia_pcb AS Agencia")
                                        .AppendLine("      ,PesBanco.NomeAg_pcb AS NomeAgencia")
                                        .AppendLine("      ,PesBanco.TipoConta_pcb AS TipoDeConta")
                                        .AppendLine("      ,PesBanco.Conta_pcb AS Conta")
                                        .AppendLine("      ,PesBanco.Banco_pcb AS CodigoBanco")
                                        .AppendLine("      ,Bancos.Nome_banco AS NomeDoBanco")
                                        .AppendLine("      ,EnderecoEmpresaObra.Valor_cfg AS EnderecoEmpresaObra")
                                        .AppendLine("      ,FuncaoOuCargo.Valor_cfg AS FuncaoOuCargo")
                                        .AppendLine("      ,Vale.Qtde_PDC AS Vale")
                                        .AppendLine("      ,EmprestimoEConsignado.MostraAvisoEConsignado")
                                        .ToString();
        }

        private string RetornaJoinRelatorio()
        {
            // EmprestimoEConsignado groups loan movements with Tipo_timo 2 by employee and month,
            // so at most one row joins each receipt. MAX over the CASE yields the warning text
            // when any movement value differs from its installment value and an empty string when
            // none differ. The column is null when no loan movement exists that month. The inner
            // joins with Pessoas, Empresas and Obras drop rows lacking those records. The left
            // joins for cargo, department, function, bank and the two ConfigEmpresas keys leave
            // their columns null when nothing matches.
            return new StringBuilder().AppendLine("INNER JOIN (SELECT *")
                                        .AppendLine("             FROM Fn_ListEmpObr(@empObra, ',')")
                                        .AppendLine("           ) AS EmpObr")
                                        .AppendLine("        ON TabCalculo.Empresa = EmpObr.Empresa")
                                        .AppendLine("       AND TabCalculo.Obra    = EmpObr.Obra")
                                        .AppendLine("INNER JOIN CapacitacaoRH")
                                        .AppendLine("        ON CapacitacaoRH.Num_CapRH = TabCalculo.NumCapRH")
                                        .AppendLine("LEFT JOIN (SELECT")
                                        .AppendLine("			  valePDC.Qtde_PDC,")
                                        .AppendLine("			  valePDC.NumCapRH_PDC,")
                                        .AppendLine("			  valePDC.DataFolha_PDC")
                                        .AppendLine("			FROM (")
                                        .AppendLine("				SELECT")
                                        .AppendLine("				  NumCapRH_PDCM AS NumCapRH_PDC,")
                                        .AppendLine("				  DataFolha_PDCM AS DataFolha_PDC,")
                                        .AppendLine("				  CodProvDesc_PDCM AS CodProvDesc_PDC,")
                                        .AppendLine("				  Qtde_PDCM AS Qtde_PDC")
                                        .AppendLine("				FROM ProvDescCalcMes")
                                        .AppendLine("			UNION ALL")
                                        .AppendLine("				SELECT")
                                        .AppendLine("				  NumCapRH_PDC,")
                                        .AppendLine("				  DataFolha_PDC,")
                                        .AppendLine("				  CodProvDesc_PDC,")
                                        .AppendLine("				  Qtde_PDC")
                                        .AppendLine("				FROM ProvDescCalc")
                                        .AppendLine("			) AS valePDC")
                                        .AppendLine("	WHERE valePDC.CodProvDesc_PDC = '282'")
                                        .AppendLine(") AS Vale")
                                        .AppendLine("ON Vale.NumCapRH_PDC = TabCalculo.NumCapRH")
                                        .AppendLine("AND Vale.DataFolha_PDC = TabCalculo.DataFolha")
                                        .AppendLine("LEFT JOIN (SELECT")
                                        .AppendLine("			  MAX(CASE WHEN MovFunc.Valor_MovF <>  EmprestimoMovFunc.ValorParc_EmpFunc THEN 'ATENÇÃO TRABALHADOR: O desconto do seu empréstimo consignado foi limitado a 35% da sua remuneração disponível, conforme a Lei nº 10.820/2003 e Portaria MTE nº 435/2025. Procure sua instituição financeira para regularizar o valor não quitado.' ELSE '' END) AS MostraAvisoEConsignado, ")
                                        .AppendLine("             EmprestimoFunc.NumCapRH_timo, ")
                                        .AppendLine("             MovFunc.MesMov_MovF ")
                                        .AppendLine("			FROM EmprestimoFunc")
                                        .AppendLine("				INNER JOIN EmprestimoMovFunc")
                                        .AppendLine("				  ON EmprestimoMovFunc.NumCapRH_EmpFunc = EmprestimoFunc.NumCapRH_timo")
                                        .AppendLine("				  AND EmprestimoMovFunc.NumEmprestimo_EmpFunc = EmprestimoFunc.Num_timo")
                                        .AppendLine("				INNER JOIN MovFunc")
                                        .AppendLine("				  ON EmprestimoMovFunc.NumMovF_EmpFunc = MovFunc.Num_MovF")
                                        .AppendLine("				  AND EmprestimoMovFunc.CodProvDesc_EmpFunc = MovFunc.CodProvDesc_MovF")
                                        .AppendLine("			WHERE Tipo_timo = 2")
                                        .AppendLine("           AND MovFunc.NumCapRH_MovF = EmprestimoFunc.NumCapRH_timo")
                                        .AppendLine("			GROUP BY EmprestimoFunc.NumCapRH_timo, MovFunc.MesMov_MovF")
                                        .AppendLine(") AS EmprestimoEConsignado")
                                        .AppendLine("ON EmprestimoEConsignado.NumCapRH_timo = TabCalculo.NumCapRH")
                                        .AppendLine("AND EmprestimoEConsignado.MesMov_MovF = TabCalculo.DataFolha")                                        
                                        .AppendLine("LEFT JOIN Cargos")
                                        .AppendLine("        ON Cargos.Cod_cad = TabCalculo.CodCargo")
                                        .AppendLine(" LEFT JOIN Departamentos")
                                        .AppendLine("        ON Departamentos.Cod_cad = TabCalculo.CodDep")
                                        .AppendLine(" LEFT JOIN Funcao")
                                        .AppendLine("        ON Funcao.Num_Func = TabCalculo.NumFunc")
                                        .AppendLine("INNER JOIN Pessoas")
                                        .AppendLine("        ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH")
                                        .AppendLine(" LEFT JOIN PesBanco")
                                        .AppendLine("        ON Pes_Pcb    = Cod_pes")
                                        .AppendLine("      AND Padrao_pcb = @bancoPadrao")
                                        .AppendLine(" LEFT JOIN Bancos")
                                        .AppendLine("        ON Numero_banco = Banco_pcb")
                                        .AppendLine("INNER JOIN Empresas")
                                        .AppendLine("        ON Empresas.Codigo_emp = TabCalculo.Empresa")
                                        .AppendLine(" LEFT JOIN ConfigEmpresas EnderecoEmpresaObra")
                                        .AppendLine("        ON EnderecoEmpresaObra.CodEmp_cfg = Empresas.Codigo_emp")
                                        .AppendLine("      AND EnderecoEmpresaObra.Configuracao_cfg = @enderecoObraEmpresa")
                                        .AppendLine(" LEFT JOIN ConfigEmpresas FuncaoOuCargo")
                                        .AppendLine("        ON FuncaoOuCargo.CodEmp_cfg = Empresas.Codigo_emp")
                                        .AppendLine("      AND FuncaoOuCargo.Configuracao_cfg = @imprimeCargoFuncao")
                                        .AppendLine("INNER JOIN Obras")
                                        .AppendLine("        ON Obras.Empresa_obr = TabCalculo.Empresa")
                                        .AppendLine("       AND Obras.cod_obr = TabCalculo.Obra")
                                        .AppendLine(" LEFT JOIN Funcao FuncaoDoCalculo")
                                        .AppendLine("        ON FuncaoDoCalculo.Num_Func = TabCalculo.NumFunc")
                                        .AppendLine(" LEFT JOIN Cargos CargoDoCalculo")
                                        .AppendLine("        ON CargoDoCalculo.Cod_cad  = TabCalculo.CodCargo")
                                        .AppendLine(" LEFT JOIN Departamentos DepartamentoDoCalculo")
                                        .AppendLine("        ON DepartamentoDoCalculo.Cod_cad = TabCalculo.CodDep")
                                        .ToString();
        }

        private string RetornaWhereRelatorio()
        {
            // The optional filters are added by searching Parameters for @tipoSalario and @numCap
            // by name. When a name is absent, its line holds only spaces, which SQL ignores. The
            // salary filter tests the capacitation's TipoSal_CapRH. @numCap goes to dbo.fnSplit
            // with a comma, and its value column feeds the IN list on TabCalculo.NumCapRH.
            return new StringBuilder().AppendLine("WHERE TabCalculo.DataFolha BETWEEN @dataInicio and @dataFim")
                                        .AppendLine("  AND CapacitacaoRH.Funcionario_CapRH = @funcionario")
                                        .AppendLine("  AND (" + "CapacitacaoRH.DtDemissao_CapRH".RetornaSQLparaPrimeiroDiaMes(false)  +" >= @dataInicio")
                                        .AppendLine("   OR (CapacitacaoRH.DtDemissao_CapRH IS NULL))")
                                        .AppendLine("       " + (Parameters.FindIndex(x => x.Name == "@tipoSalario") > -1 ? " AND CapacitacaoRH.TipoSal_CapRH = @tipoSalario" : ""))
                                        .AppendLine("       " + (Parameters.FindIndex(x => x.Name == "@numCap") > -1 ? " AND TabCalculo.NumCapRH IN (SELECT value from dbo.fnSplit(@numCap, ',', 0, NULL))" : "")).ToString();
        }


        #endregion
    }
}
