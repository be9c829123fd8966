/*
 * Builds, at construction time, a pair of SQL queries listing payroll rubric lines (quantity,
 * value, code, company and employee descriptions) for one sheet kind: one for credits and one for
 * debits. It also builds the parameter list they share. The constructor fills Parameters, then
 * dispatches on the sheet kind. Each builder writes a common body and derives SqlCredito and
 * SqlDebito from it by appending a CredDeb condition. For Mensal, a ConfigGerais setting decides
 * whether PLR-marked rows are filtered out, while MensalPLR keeps only such rows. Rubric codes 700
 * through 799 are excluded in every kind.
 */
using Talledex.UAU.Repositorio;
using Talledex.UAU.Reports.Core.Contracts;
using Talledex.UAU.Reports.Folha.Enum;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Reports.Folha.Rubricas.Query
{
    internal class FactoryQueryRubricas
    {
        private EnumeradoresGerais.EnTipoDeFolhaReport tipoDeFolha;
        private IUAUReportsConnection Connection;
        /// <summary>
        /// Compared with ConfigGerais.Valor_cfg; only the exact text "1" turns the individual PLR
        /// setting on.
        /// </summary>
        private const string SIM = "1";

        /// <summary>
        /// SqlCredito and SqlDebito share the same body and differ only in the appended CredDeb
        /// condition and, for the monthly kinds, the PLR condition. Both stay null for a sheet kind
        /// outside the switch.
        /// </summary>
        internal string SqlCredito { get; set; }
        internal string SqlDebito { get; set; }
        internal List<IUAUReportsParameter> Parameters { get; set; }


        internal FactoryQueryRubricas(IUAUReportsConnection connection,
                                      EnumeradoresGerais.EnTipoDeFolhaReport ptipoDeFolha,
                                      string pEmpObra,
                                      string pNumCap,
                                      DateTime pDataInicio,
                                      DateTime pDataFim)
        {


            Connection = connection;
            tipoDeFolha = ptipoDeFolha;

            Parameters = new List<IUAUReportsParameter>();
            Parameters.Add(Connection.SQLAddParameter("@empObra", typeof(string), pEmpObra));
            Parameters.Add(Connection.SQLAddParameter("@dataInicio", typeof(DateTime), pDataInicio));
            Parameters.Add(Connection.SQLAddParameter("@dataFim", typeof(DateTime), pDataFim));
            // @credito ("C") and @debito ("D") are matched against the CredDeb columns.
            // @creditoAdiantamento ("P") replaces @credito only in the Adiantamento credit query.
            Parameters.Add(Connection.SQLAddParameter("@credito", typeof(string), "C"));
            Parameters.Add(Connection.SQLAddParameter("@debito", typeof(string), "D"));
            Parameters.Add(Connection.SQLAddParameter("@creditoAdiantamento", typeof(string), "P"));
            // With @ativo at 0, ProvDescFunc rows join only when AtInat_PDFunc equals 0. Because
            // that join is LEFT, rubric lines without such a row still appear, just with a null
            // employee description.
            Parameters.Add(Connection.SQLAddParameter("@ativo", typeof(int), 0));

            // A null or empty pNumCap adds no @numCap parameter. Each builder checks for it and
            // then leaves the NumCap IN filter out, returning every NumCap in the date range.
            if (!string.IsNullOrEmpty(pNumCap))
            {
                Parameters.Add(Connection.SQLAddParameter("@numCap", typeof(string), pNumCap));
            }

            // Must come after all parameters are added, because the builders look up @numCap in
            // Parameters. For Mensal this call also performs the ConfigGerais load during
            // construction.
            RetornaSqlPeloTipoCalculo();
        }

        /// <summary>
        /// Loads ConfigGerais rows with Configuracao_cfg = "WPLRIndividual" and Item_cfg =
        /// "ConfFolha", the two conditions joined by "AND". It returns true only when a row was
        /// found and Valor_cfg equals "1"; no row, or any other value, gives false. The using block
        /// disposes the repository object once the result is read.
        /// </summary>
        private bool BuscaParametrizacaoDePLR()
        {
            using (Talledex.UAU.Repositorio.ConfigGerais configGerais = new ConfigGerais())
            {
                configGerais.Where.Configuracao_cfg.Value = "WPLRIndividual";
                configGerais.Where.Item_cfg.Value = "ConfFolha";

                configGerais.Query.Load("AND");

                return (configGerais.RowCount > 0 && configGerais.Valor_cfg == SIM);
            }
        }

        /// <summary>
        /// Only the Mensal branch consults the PLR setting. MensalPLR applies its PLR filter
        /// whatever that setting holds.
        /// </summary>
        private void RetornaSqlPeloTipoCalculo()
        {
            switch (tipoDeFolha)
            {
                case EnumeradoresGerais.EnTipoDeFolhaReport.AdiantamentoSalarial:
                    Adiantamento();
                    break;

                case EnumeradoresGerais.EnTipoDeFolhaReport.DecimoTerceiro:
                    DecimoTerceiro();
                    break;

                case EnumeradoresGerais.EnTipoDeFolhaReport.Mensal:
                    Calculo(BuscaParametrizacaoDePLR());
                    break;

                case EnumeradoresGerais.EnTipoDeFolhaReport.MensalPLR:
                    CalculoPLR();
                    break;
            }
        }

        /// <summary>
        /// The NumCap condition is concatenated onto the last line before its line break, so it
        /// continues the WHERE. The CredDeb condition is then appended after that line break, so
        /// both queries end with one more AND on the same WHERE.
        /// </summary>
        private void Adiantamento() {

            StringBuilder sql = new StringBuilder()
                            .AppendLine("SELECT ProvDescAdiantQuinz.Qtde_PdAdQ AS QuantidadeRubrica")
                            .AppendLine("      ,ProvDescAdiantQuinz.Valor_PdAdQ AS ValorRubrica")
                            .AppendLine("      ,ProvDescAdiantQuinz.CodProvDesc_PdAdQ AS CodigoRubrica")
                            .AppendLine("      ,ProvDescEmp.Descricao_PDEmp AS DescricaoRubricaEmpresa")
                            .AppendLine("      ,ProvDescFunc.Descricao_PDFunc AS DescricaoRubricaFuncionario")
                            .AppendLine("      ,ProvDescAdiantQuinz.NumCapRH_PdAdQ AS NumCap")
                            .AppendLine("      ,AdiantamentoQuinz.Empresa_AdQ AS Empresa")
                            .AppendLine("      ,AdiantamentoQuinz.DataFolha_AdQ AS DataFolha")
                            .AppendLine("  FROM ProvDescAdiantQuinz")
                            .AppendLine("INNER JOIN AdiantamentoQuinz")
                            .AppendLine("        ON AdiantamentoQuinz.NumCapRH_AdQ  = ProvDescAdiantQuinz.NumCapRH_PdAdQ")
                            .AppendLine("       AND AdiantamentoQuinz.DataFolha_AdQ = ProvDescAdiantQuinz.DataFolha_PdAdQ")
                            .AppendLine("INNER JOIN (SELECT * FROM Fn_ListEmpObr(@empObra, ',')) AS EmpObr")
                            .AppendLine("         ON EmpObr.Empresa = AdiantamentoQuinz.Empresa_AdQ")
                            .AppendLine("        AND EmpObr.obra    = AdiantamentoQuinz.Obra_AdQ")
                            .AppendLine(" LEFT JOIN ProvDescEmp")
                            .AppendLine("        ON ProvDescEmp.CodProvDesc_PDEmp   = ProvDescAdiantQuinz.CodProvDesc_PdAdQ")
                            .AppendLine("       AND ProvDescEmp.CodEmp_PDEmp\t    = AdiantamentoQuinz.Empresa_AdQ")
                            .AppendLine(" LEFT JOIN ProvDescFunc")
                            .AppendLine("        ON ProvDescFunc.NumCapRH_PDFunc    = ProvDescAdiantQuinz.NumCapRH_PdAdQ")
                            .AppendLine("       AND ProvDescFunc.CodProvDesc_PDFunc = ProvDescAdiantQuinz.CodProvDesc_PdAdQ")
                            .AppendLine("       AND ProvDescFunc.CodEmp_PDFunc  \t= AdiantamentoQuinz.Empresa_AdQ")
                            .AppendLine("      AND ProvDescFunc.AtInat_PDFunc\t    = @ativo")
                            .AppendLine("    WHERE AdiantamentoQuinz.DataFolha_AdQ BETWEEN @dataInicio AND @dataFim")
                            .AppendLine("      AND NOT ProvDescAdiantQuinz.CodProvDesc_PdAdQ BETWEEN 700 AND 799 " +
                            ((Parameters.FindIndex(x => x.Name == "@numCap") > -1 ? "\r\n AND AdiantamentoQuinz.NumCapRH_AdQ IN (SELECT value from dbo.fnSplit(@numCap, ',', 0, NULL))" : "")));
            // Credits here match "P" through @creditoAdiantamento, not "C". A row whose
            // CredDeb_PdAdQ is "C" therefore appears in neither query.
            SqlCredito = sql.ToString() + " AND ProvDescAdiantQuinz.CredDeb_PdAdQ = @creditoAdiantamento";
            SqlDebito = sql.ToString() + "  AND ProvDescAdiantQuinz.CredDeb_PdAdQ = @debito";
        }

        private void DecimoTerceiro() {

            StringBuilder sql = new StringBuilder()
                            .AppendLine("SELECT ProvDescDTer.Qtde_PDDTer AS QuantidadeRubrica")
                            .AppendLine("       ,ProvDescDTer.Valor_PDDTer AS ValorRubrica")
                            .AppendLine("       ,ProvDescDTer.CodProvDesc_PDDTer AS CodigoRubrica")
                            .AppendLine("       ,ProvDescEmp.Descricao_PDEmp AS DescricaoRubricaEmpresa")
                            .AppendLine("       ,ProvDescFunc.Descricao_PDFunc AS DescricaoRubricaFuncionario")
                            .AppendLine("       ,ProvDescDTer.NumCapRH_PDDTer AS NumCap")
                            .AppendLine("       ,DecimoTerceiro.Empresa_DTer AS Empresa")
                            .AppendLine("       ,ProvDescDTer.DataFolha_PDDTer AS DataFolha")
                            .AppendLine("   FROM ProvDescDTer")
                            .AppendLine("INNER JOIN DecimoTerceiro")
                            .AppendLine("        ON DecimoTerceiro.NumCapRH_DTer  = ProvDescDTer.NumCapRH_PDDTer ")
                            .AppendLine("       AND DecimoTerceiro.DataFolha_DTer = ProvDescDTer.DataFolha_PDDTer")
                            .AppendLine("INNER JOIN (SELECT * FROM Fn_ListEmpObr(@empObra, ',')) AS EmpObr")
                            .AppendLine("         ON EmpObr.Empresa = DecimoTerceiro.Empresa_DTer")
                            .AppendLine("        AND EmpObr.obra    = DecimoTerceiro.Obra_DTer")
                            .AppendLine(" LEFT JOIN ProvDescEmp")
                            .AppendLine("        ON ProvDescEmp.CodProvDesc_PDEmp = ProvDescDTer.CodProvDesc_PDDTer")
                            .AppendLine("       AND ProvDescEmp.CodEmp_PDEmp\t  = DecimoTerceiro.Empresa_DTer")
                            .AppendLine(" LEFT JOIN ProvDescFunc")
                            .AppendLine("        ON ProvDescFunc.NumCapRH_PDFunc  = ProvDescDTer.NumCapRH_PDDTer")
                            .AppendLine("       AND ProvDescFunc.CodProvDesc_PDFunc = ProvDescDTer.CodProvDesc_PDDTer")
                            .AppendLine("       AND ProvDescFunc.CodEmp_PDFunc  \t= DecimoTerceiro.Empresa_DTer")
                            .AppendLine("      AND ProvDescFunc.AtInat_PDFunc\t    = @ativo")
                            .AppendLine("    WHERE DecimoTerceiro.DataFolha_DTer BETWEEN @dataInicio AND @dataFim")
                            .AppendLine("      AND NOT ProvDescDTer.CodProvDesc_PDDTer BETWEEN 700 AND 799 " +
                             ((Parameters.FindIndex(x => x.Name == "@numCap") > -1 ? "\r\n AND DecimoTerceiro.NumCapRH_DTer IN (SELECT value from dbo.fnSplit(@numCap, ',', 0, NULL))" : "")));
            SqlCredito = sql.ToString() + " AND ProvDescDTer.CredDeb_PDDTer = @credito";
            SqlDebito = sql.ToString() + "  AND ProvDescDTer.CredDeb_PDDTer = @debito";
        }

        /// <summary>
        /// plrIndividual comes from BuscaParametrizacaoDePLR. When false, every credit and debit
        /// row is returned. When true, two kinds of row are removed, leaving them to the MensalPLR
        /// queries: credits whose BaseCalculo is 6 in ProvDescEmp or ProvDescFunc, and debits whose
        /// VerbaIrrfPlr is 0 in either.
        /// </summary>
        private void Calculo(bool plrIndividual) {

            string sql = ScriptSqlCalculo();

            // This WHERE is the outer query's first, since ScriptSqlCalculo ends at its last join.
            // The CASE form keeps rows with null columns: with no matching ProvDescEmp or
            // ProvDescFunc row, both comparisons are unknown, the CASE yields 0, and the row
            // stays. For example, BaseCalculo_PDEmp = 6 with BaseCalculo_PDFunc null gives 1, so
            // that credit is dropped.
            SqlCredito = sql + " WHERE CalculoRubrica.CredDeb_PDC = @credito" + "\r\n" 
                        + (plrIndividual ? "AND CASE WHEN BaseCalculo_PDEmp = 6 OR BaseCalculo_PDFunc = 6 THEN 1 ELSE 0 END = 0" : "");
            // Debits are filtered on VerbaIrrfPlr, not BaseCalculo. With VerbaIrrfPlr_PDFunc = 0,
            // a debit is dropped here even when VerbaIrrfPlr_PDEmp is 1.
            SqlDebito = sql + "  WHERE CalculoRubrica.CredDeb_PDC = @debito" + "\r\n" 
                        + (plrIndividual ? "AND CASE WHEN VerbaIrrfPlr_PDEmp = 0 OR VerbaIrrfPlr_PDFunc = 0 THEN 1 ELSE 0 END = 0" : "");
        }

        /// <summary>
        /// Shared body of the Mensal and MensalPLR queries. The union from CalculoComCalculoMes
        /// already applies the date, 700–799 and NumCap filters, so this outer part only restricts
        /// rows to the Fn_ListEmpObr Empresa/obra rows and LEFT JOINs the company and employee
        /// rubric data. It ends without a WHERE, which each caller appends.
        /// </summary>
        private string ScriptSqlCalculo() {
            StringBuilder sql = new StringBuilder()
                            .AppendLine($"SELECT CalculoRubrica.Qtde_PDC AS QuantidadeRubrica")
                            .AppendLine("      ,CalculoRubrica.Valor_PDC AS ValorRubrica")
                            .AppendLine("      ,CalculoRubrica.CodProvDesc_PDC AS CodigoRubrica")
                            .AppendLine("      ,ProvDescEmp.Descricao_PDEmp AS DescricaoRubricaEmpresa")
                            .AppendLine("      ,ProvDescFunc.Descricao_PDFunc AS DescricaoRubricaFuncionario")
                            .AppendLine("      ,CalculoRubrica.NumCapRH_PDC AS NumCap")
                            .AppendLine("      ,CalculoRubrica.Empresa_Cal AS Empresa")
                            .AppendLine("      ,CalculoRubrica.DataFolha_PDC AS DataFolha")
                            .AppendLine("      ,ProvDescEmp.BaseCalculo_PDEmp AS BaseCalculoEmpresa")
                            .AppendLine("      ,ProvDescFunc.BaseCalculo_PDFunc AS BaseCalculoFuncionario")
                            .AppendLine("      ,ProvDescEmp.VerbaIrrfPlr_PDEmp AS VerbaIrrfPlrEmpresa")
                            .AppendLine("      ,ProvDescFunc.VerbaIrrfPlr_PDFunc AS VerbaIrrfPlrFuncionario")
                            .AppendLine(" FROM (" + CalculoComCalculoMes() + ") AS CalculoRubrica")
                            .AppendLine("INNER JOIN (SELECT * FROM Fn_ListEmpObr(@empObra, ',')) AS EmpObr")
                            .AppendLine("         ON EmpObr.Empresa = CalculoRubrica.Empresa_Cal")
                            .AppendLine("        AND EmpObr.obra    = CalculoRubrica.Obra_Cal")
                            .AppendLine(" LEFT JOIN ProvDescEmp")
                            .AppendLine("        ON ProvDescEmp.CodProvDesc_PDEmp   = CalculoRubrica.CodProvDesc_PDC")
                            .AppendLine("       AND ProvDescEmp.CodEmp_PDEmp\t    = CalculoRubrica.Empresa_Cal")
                            .AppendLine(" LEFT JOIN ProvDescFunc")
                            .AppendLine("        ON ProvDescFunc.NumCapRH_PDFunc    = CalculoRubrica.NumCapRH_PDC")
                            .AppendLine("       AND ProvDescFunc.CodProvDesc_PDFunc = CalculoRubrica.CodProvDesc_PDC")
                            .AppendLine("       AND ProvDescFunc.CodEmp_PDFunc  \t= CalculoRubrica.Empresa_Cal")
                            .AppendLine("      AND ProvDescFunc.AtInat_PDFunc\t    = @ativo");
            return sql.ToString();
        }

        /// <summary>
        /// Unions ProvDescCalc rows of Calculo sheets with ProvDescCalcMes rows of CalculoMes
        /// sheets. The second SELECT's columns take the first SELECT's names (Qtde_PDC, Empresa_Cal
        /// and so on), which the outer query relies on. Each branch filters by date, code range and
        /// NumCap before the union, and UNION ALL keeps duplicates.
        /// </summary>
        private string CalculoComCalculoMes() {
            StringBuilder sql = new StringBuilder()
                            .AppendLine("       SELECT Qtde_PDC, Valor_PDC, CodProvDesc_PDC, NumCapRH_PDC, DataFolha_PDC, CredDeb_PDC, Empresa_Cal, Obra_Cal")
                            .AppendLine("        FROM ProvDescCalc")
                            .AppendLine("   INNER JOIN Calculo")
                            .AppendLine("           ON Calculo.NumCapRH_Cal  = ProvDescCalc.NumCapRH_PDC")
                            .AppendLine("          AND Calculo.DataFolha_Cal = ProvDescCalc.DataFolha_PDC")
                            .AppendLine("       WHERE Calculo.DataFolha_Cal BETWEEN @dataInicio AND @dataFim")
                            .AppendLine("          AND NOT ProvDescCalc.CodProvDesc_PDC BETWEEN 700 AND 799")
                            .AppendLine($@"         {(Parameters.FindIndex(x => x.Name == "@numCap") > -1 ? "AND ProvDescCalc.NumCapRH_PDC IN (SELECT value from dbo.fnSplit(@numCap, ',', 0, NULL))" : "")}")
                            .AppendLine("     UNION ALL")
                            .AppendLine("        SELECT Qtde_PDCM, Valor_PDCM, CodProvDesc_PDCM, NumCapRH_PDCM, DataFolha_PDCM, CredDeb_PDCM, Empresa_CalM, Obra_CalM")
                            .AppendLine("        FROM ProvDescCalcMes")
                            .AppendLine("   INNER JOIN CalculoMes")
                            .AppendLine("           ON CalculoMes.NumCapRH_CalM  = ProvDescCalcMes.NumCapRH_PDCM")
                            .AppendLine("          AND CalculoMes.DataFolha_CalM = ProvDescCalcMes.DataFolha_PDCM")
                            .AppendLine("       WHERE CalculoMes.DataFolha_CalM BETWEEN @dataInicio AND @dataFim")
                            .AppendLine("          AND NOT ProvDescCalcMes.CodProvDesc_PDCM BETWEEN 700 AND 799")
                            .AppendLine($@"       {(Parameters.FindIndex(x => x.Name == "@numCap") > -1 ? "AND ProvDescCalcMes.NumCapRH_PDCM IN (SELECT value from dbo.fnSplit(@numCap, ',', 0, NULL))" : "")}");
           
            return sql.ToString();
        }

        /// <summary>
        /// The complement of Calculo(true): credits are kept only when either BaseCalculo is 6, and
        /// debits only when either VerbaIrrfPlr is 0. Unlike the CASE form, a row with both columns
        /// null evaluates to unknown here and is excluded, so it appears in Mensal but not in
        /// MensalPLR.
        /// </summary>
        private void CalculoPLR() {

            string sql = ScriptSqlCalculo();

            SqlCredito = sql + " WHERE CalculoRubrica.CredDeb_PDC = @credito" + "\r\n" 
                        + "AND (BaseCalculo_PDEmp = 6 OR BaseCalculo_PDFunc = 6)";
            SqlDebito = sql + "  WHERE CalculoRubrica.CredDeb_PDC = @debito" + "\r\n" 
                        + "AND (VerbaIrrfPlr_PDEmp = 0 OR VerbaIrrfPlr_PDFunc = 0)";
        }
    }
}
