/*
 * Builds, at construction time, the SQL text and parameter list that fetch payroll sheet keys
 * (company, sheet date, NumCapRH) for one sheet kind. The constructor fills Parameters first, then
 * dispatches on the sheet kind to one of four builders. Each builder inspects Parameters to decide
 * whether to add the @numCap filter and stores its text in SqlPrincipal. Every query limits rows
 * to the inclusive date range and to the Empresa/obra rows returned by Fn_ListEmpObr for the
 * @empObra text.
 */
using Talledex.UAU.Reports.Core.Contracts;
using Talledex.UAU.Reports.Folha.Enum;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Reports.Folha.Rubricas.Query
{
    internal class FactoryQueryCalculos
    {
        private EnumeradoresGerais.EnTipoDeFolhaReport tipoDeFolha;
        private IUAUReportsConnection Connection;

        /// <summary>
        /// Holds the finished query. It stays null if the sheet kind matches none of the four
        /// switch cases.
        /// </summary>
        internal string SqlPrincipal { get; set; }
        internal List<IUAUReportsParameter> Parameters { get; set; }

        internal FactoryQueryCalculos(IUAUReportsConnection connection,
                                      EnumeradoresGerais.EnTipoDeFolhaReport ptipoDeFolha,
                                      string pEmprObra,
                                      string pNumCap,
                                      DateTime pDataInicio,
                                      DateTime pDataFim) {


            Connection = connection;
            tipoDeFolha = ptipoDeFolha;

            Parameters = new List<IUAUReportsParameter>();
            Parameters.Add(Connection.SQLAddParameter("@empObra", typeof(string), pEmprObra));
            Parameters.Add(Connection.SQLAddParameter("@dataInicio", typeof(DateTime), pDataInicio));
            Parameters.Add(Connection.SQLAddParameter("@dataFim", typeof(DateTime), pDataFim));

            // A null or empty pNumCap adds no @numCap parameter, and the builders detect this and
            // drop the NumCap filter, so all NumCaps in the date range come back. Otherwise the
            // text is given to dbo.fnSplit with ',' and NumCap must be IN its value column.
            if (!string.IsNullOrEmpty(pNumCap))
            {
                Parameters.Add(Connection.SQLAddParameter("@numCap", typeof(string), pNumCap));
            }

            // Must run after Parameters is complete, since each builder looks up @numCap in
            // Parameters while composing the text. Calling it earlier would leave the NumCap
            // filter out.
            RetornaSqlPeloTipoCalculo();

        }


        /// <summary>
        /// AdiantamentoSalarial reads AdiantamentoQuinz, DecimoTerceiro reads DecimoTerceiro, and
        /// Mensal and MensalPLR read Calculo plus CalculoMes. There is no default branch, so any
        /// other value leaves SqlPrincipal unset.
        /// </summary>
        private void RetornaSqlPeloTipoCalculo() {
            switch (tipoDeFolha)
            {
                case EnumeradoresGerais.EnTipoDeFolhaReport.AdiantamentoSalarial:
                    Adiantamento();
                    break;

                case EnumeradoresGerais.EnTipoDeFolhaReport.DecimoTerceiro:
                    DecimoTerceiro();
                    break;

                case EnumeradoresGerais.EnTipoDeFolhaReport.Mensal:
                    Calculo();
                    break;

                case EnumeradoresGerais.EnTipoDeFolhaReport.MensalPLR:
                    CalculoPLR();
                    break;
            }
        }

        private void Adiantamento() {
            StringBuilder sql = new StringBuilder()
                            .AppendLine("SELECT AdiantamentoQuinz.Empresa_AdQ AS Empresa")
                            .AppendLine("      ,AdiantamentoQuinz.DataFolha_AdQ AS DataFolha")
                            .AppendLine("      ,AdiantamentoQuinz.NumCapRH_AdQ AS NumCap")
                            .AppendLine("  FROM AdiantamentoQuinz")
                            .AppendLine("INNER JOIN (SELECT * FROM Fn_ListEmpObr(@empObra, ',')) AS EmpObr")
                            .AppendLine("         ON EmpObr.Empresa = AdiantamentoQuinz.Empresa_AdQ")
                            .AppendLine("        AND EmpObr.obra    = AdiantamentoQuinz.Obra_AdQ")
                            .AppendLine("WHERE AdiantamentoQuinz.DataFolha_AdQ BETWEEN @dataInicio AND @dataFim")
                            .AppendLine($@"       {(Parameters.FindIndex(x => x.Name == "@numCap") > -1 ? "AND AdiantamentoQuinz.NumCapRH_AdQ IN (SELECT value from dbo.fnSplit(@numCap, ',', 0, NULL))" : "")}");
            SqlPrincipal = sql.ToString();
        }

        /// <summary>
        /// Same shape as Adiantamento, over the DecimoTerceiro table and its _DTer columns.
        /// </summary>
        private void DecimoTerceiro() {
            StringBuilder sql = new StringBuilder()
                         .AppendLine("SELECT DecimoTerceiro.Empresa_DTer AS Empresa")
                         .AppendLine("      ,DecimoTerceiro.DataFolha_DTer AS DataFolha")
                         .AppendLine("      ,DecimoTerceiro.NumCapRH_DTer AS NumCap")
                         .AppendLine("  FROM DecimoTerceiro")
                         .AppendLine("INNER JOIN (SELECT * FROM Fn_ListEmpObr(@empObra, ',')) AS EmpObr")
                         .AppendLine("         ON EmpObr.Empresa = DecimoTerceiro.Empresa_DTer")
                         .AppendLine("        AND EmpObr.obra    = DecimoTerceiro.Obra_DTer")
                         .AppendLine("WHERE DecimoTerceiro.DataFolha_DTer BETWEEN @dataInicio AND @dataFim")
                         .AppendLine($@"       {(Parameters.FindIndex(x => x.Name == "@numCap") > -1 ? "AND DecimoTerceiro.NumCapRH_DTer IN (SELECT value from dbo.fnSplit(@numCap, ',', 0, NULL))" : "")}");
            SqlPrincipal = sql.ToString();
        }

        /// <summary>
        /// The date and NumCap filters are applied inside each branch of the UNION ALL, before the
        /// company/obra join. The CalculoMes rows come out under the Calculo branch's column names
        /// because a UNION takes its names from the first SELECT, which the outer Calculo.*
        /// references rely on. UNION ALL keeps duplicates, so a key present in both tables appears
        /// twice.
        /// </summary>
        private void Calculo() {
            StringBuilder sql = new StringBuilder()
                            .AppendLine("SELECT Calculo.Empresa_Cal AS Empresa")
                            .AppendLine("      ,Calculo.DataFolha_Cal AS DataFolha")
                            .AppendLine("      ,Calculo.NumCapRH_Cal AS NumCap")
                            .AppendLine("  FROM ( SELECT Empresa_Cal, Obra_Cal, DataFolha_Cal, NumCapRH_Cal")
                            .AppendLine("           FROM Calculo")
                            .AppendLine("         WHERE DataFolha_Cal BETWEEN @dataInicio AND @dataFim")
                            .AppendLine($@"         {(Parameters.FindIndex(x => x.Name == "@numCap") > -1 ? "AND NumCapRH_Cal IN (SELECT value from dbo.fnSplit(@numCap, ',', 0, NULL))" : "")}")
                            .AppendLine("       UNION ALL")
                            .AppendLine("         SELECT Empresa_CalM, Obra_CalM, DataFolha_CalM, NumCapRH_CalM")
                            .AppendLine("           FROM CalculoMes")
                            .AppendLine("         WHERE DataFolha_CalM BETWEEN @dataInicio AND @dataFim")
                            .AppendLine($@"         {(Parameters.FindIndex(x => x.Name == "@numCap") > -1 ? "AND NumCapRH_CalM IN (SELECT value from dbo.fnSplit(@numCap, ',', 0, NULL))" : "")}")
                            .AppendLine("       )AS Calculo ")
                            .AppendLine("INNER JOIN (SELECT * FROM Fn_ListEmpObr(@empObra, ',')) AS EmpObr")
                            .AppendLine("         ON EmpObr.Empresa = Calculo.Empresa_Cal")
                            .AppendLine("        AND EmpObr.obra    = Calculo.Obra_Cal");
            SqlPrincipal = sql.ToString();
        }

        /// <summary>
        /// Produces text identical to Calculo, so Mensal and MensalPLR fetch the same keys. Within
        /// the shown code, the PLR distinction is made only by the rubric queries in
        /// FactoryQueryRubricas.
        /// </summary>
        private void CalculoPLR() {
            StringBuilder sql = new StringBuilder()
                            .AppendLine("SELECT Calculo.Empresa_Cal AS Empresa")
                            .AppendLine("      ,Calculo.DataFolha_Cal AS DataFolha")
                            .AppendLine("      ,Calculo.NumCapRH_Cal AS NumCap")
                            .AppendLine("  FROM ( SELECT Empresa_Cal, Obra_Cal, DataFolha_Cal, NumCapRH_Cal")
                            .AppendLine("           FROM Calculo")
                            .AppendLine("         WHERE DataFolha_Cal BETWEEN @dataInicio AND @dataFim")
                            .AppendLine($@"         {(Parameters.FindIndex(x => x.Name == "@numCap") > -1 ? "AND NumCapRH_Cal IN (SELECT value from dbo.fnSplit(@numCap, ',', 0, NULL))" : "")}")
                            .AppendLine("       UNION ALL")
                            .AppendLine("         SELECT Empresa_CalM, Obra_CalM, DataFolha_CalM, NumCapRH_CalM")
                            .AppendLine("           FROM CalculoMes")
                            .AppendLine("         WHERE DataFolha_CalM BETWEEN @dataInicio AND @dataFim")
                            .AppendLine($@"         {(Parameters.FindIndex(x => x.Name == "@numCap") > -1 ? "AND NumCapRH_CalM IN (SELECT value from dbo.fnSplit(@numCap, ',', 0, NULL))" : "")}")
                            .AppendLine("       )AS Calculo ")
                            .AppendLine("INNER JOIN (SELECT * FROM Fn_ListEmpObr(@empObra, ',')) AS EmpObr")
                            .AppendLine("         ON EmpObr.Empresa = Calculo.Empresa_Cal")
                            .AppendLine("        AND EmpObr.obra    = Calculo.Obra_Cal");

            SqlPrincipal = sql.ToString();
        }

    }
}
