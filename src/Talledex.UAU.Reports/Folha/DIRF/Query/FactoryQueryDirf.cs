/*
 * Builds the SQL text and the parameter list for one section of a yearly withholding report, and
 * leaves both for the caller to run. The constructor records the arguments as parameters and two
 * flags, then calls RetornaConsulta, which hands off to exactly one private builder chosen by the
 * section type. Most builders follow the same steps. They UNION ALL several payroll sources
 * (monthly payroll, fortnightly advance, vacations, terminations, 13th salary) into a derived
 * table of payment date, hiring record and company. They join CapacitacaoRH and Pessoas to reach
 * the person, then filter by year and company, optionally by person, and group. Some builders also
 * add paid service invoices. Nothing here opens a connection or runs SQL, and the caller only
 * reads SqlRelatorioDirf and Parameters afterwards.
 */
using Talledex.UAU.Reports.Core.Contracts;
using Talledex.UAU.Reports.Folha.Enum;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Reports.Folha.DIRF.Query
{
    /// <summary>
    /// Builds one SQL statement per section of the yearly withholding statement and keeps it, with
    /// its parameters, for the caller to run. The statement depends entirely on the constructor
    /// arguments. Rows come out one per company (numEmp) and person (codPes), except for the
    /// company section and the health-plan and alimony beneficiary sections.
    /// </summary>
    public class FactoryQueryDirf
    {
        /// <summary>
        /// The section type chooses which query is built. empresa must not be null, because
        /// string.Join throws on a null list. codPes may be null or empty, and then no person
        /// filter is applied. rubricasSelecionadas is needed by the sections that filter on chosen
        /// payroll items (Quadro4 lines 3, 7 and 9, and Quadro5 line 3 with and without PLR).
        /// configuracao above 0 switches the fiscal sections to group invoice companies through the
        /// given configuration.
        /// </summary>
        internal FactoryQueryDirf(IUAUReportsConnection connection,
            EnumeradoresGerais.EnTipoConsultaDirf ptipoConsulta, int ano, List<int> empresa, List<int> codPes, string rubricasSelecionadas, int configuracao = 0)
        {
            // The connection is used only as a factory for parameter objects through
            // SQLAddParameter. The class never executes anything on it, so it must be usable for
            // creating parameters by the time the constructor runs.
            this.Connection = connection;
            // Kept in a field because RetornaConsulta reads it after the constructor returns from
            // the parameter setup, rather than receiving it as an argument.
            tipoConsulta = ptipoConsulta;

            // The person filter is on only for a non-empty list. A null list and an empty list
            // both mean every person.
            filtroFunc = (codPes != null && codPes.Any());

            // A fresh list per instance. @ano and @empresa are always present, and the optional
            // parameters follow in a fixed order: @codPes, @rubricasSelecionadas, then
            // @configuracao. Whatever runs the SQL must pass the whole list, because each builder
            // may reference any of the first two unconditionally.
            Parameters = new List<IUAUReportsParameter>();
            // Typed as int because every query compares it with YEAR(...) of a payment or emission
            // date, which returns an int. The company section is the one place where it is
            // declared but never referenced.
            Parameters.Add(Connection.SQLAddParameter("@ano", typeof(int), ano));
            // Company codes are sent as one comma-joined string, for example {1, 5, 9} becomes
            // "1,5,9". Every query splits it back with Fn_SplitForTable(@empresa, ','), so the
            // separator here and in the SQL must stay the same.
            Parameters.Add(Connection.SQLAddParameter("@empresa", typeof(string), string.Join(",", empresa)));

            // @codPes is declared only when filtroFunc is true, and the queries reference it only
            // under the same flag. The two conditions must change together, or the SQL will refer
            // to an undeclared variable.
            if (filtroFunc)
            {
                // Joined the same way as the company list. For example, {10, 20} becomes "10,20",
                // and each query unpacks it with Fn_SplitForTable(@codPes,','), so the separator
                // must stay a comma on both sides.
                Parameters.Add(Connection.SQLAddParameter("@codPes", typeof(string), string.Join(",", codPes)));
            }
            // @rubricasSelecionadas is declared only when the caller passes it. The item-filtered
            // sections refer to it unconditionally, so building them with null leaves the variable
            // undeclared when the query runs.
            if (rubricasSelecionadas != null)
            {
                // The string is passed through untouched, with no splitting or checking in C#. The
                // SQL splits it on commas against CodProvDesc_PD, so the caller must already
                // supply a comma-separated code list such as "101,205".
                Parameters.Add(Connection.SQLAddParameter("@rubricasSelecionadas", typeof(string), rubricasSelecionadas));
            }

            // @configuracao and filtroConfig share the same test (> 0). Zero or negative means no
            // configuration, and then the invoice's own bookkeeping company is used.
            if (configuracao > 0)
            {
                // An int compared with Num_cspc and NumCspc_spcg inside the LEFT JOIN that the
                // fiscal builders add when filtroConfig is true.
                Parameters.Add(Connection.SQLAddParameter("@configuracao", typeof(int), configuracao));
            }
            // Set after the parameter is added but, more importantly, before RetornaConsulta. The
            // fiscal builders read this flag to choose both the Empresa column and whether to emit
            // the configuration join.
            filtroConfig = configuracao > 0;
            // The query is built here, so it reads filtroFunc and filtroConfig. Both flags must be
            // set before this call. If line 41 moved below it, the SQL would be built without the
            // configuration join even when @configuracao is declared.
            RetornaConsulta();
        }

        /// <summary>
        /// The finished statement text, written once by the chosen builder. It stays null when the
        /// section type has no case in RetornaConsulta, so a caller should check it before running
        /// anything.
        /// </summary>
        internal string SqlRelatorioDirf { get; set; }
        /// <summary>
        /// Filled entirely in the constructor. Builders only read the flags and never add to this
        /// list, so any parameter a builder's SQL references must be declared above under a
        /// matching condition.
        /// </summary>
        internal List<IUAUReportsParameter> Parameters { get; set; }

        /// <summary>
        /// Decides which single builder RetornaConsulta calls. It is not consulted anywhere else.
        /// </summary>
        EnumeradoresGerais.EnTipoConsultaDirf tipoConsulta;
        /// <summary>
        /// Held only for the parameter calls in the constructor. No builder touches it.
        /// </summary>
        IUAUReportsConnection Connection;

        bool filtroFunc;
        /// <summary>
        /// True only when configuracao &gt; 0. Three builders read it: RendimentosTributaveis,
        /// ImpostoRendaRetidoFonte and LucrosEDividendos. It swaps the output company to
        /// Configuracao.EmpresaEscr and adds the LEFT JOIN that declares that alias.
        /// </summary>
        bool filtroConfig;

        /// <summary>
        /// Dispatches on tipoConsulta to one builder per section. Each builder overwrites
        /// SqlRelatorioDirf completely rather than appending, so calling it twice would just
        /// rebuild the same text.
        /// </summary>
        private void RetornaConsulta()
        {
            // Any section type not listed here leaves SqlRelatorioDirf unset and Parameters still
            // filled.
            switch (tipoConsulta)
            {
                // The header section returns company rows, not per-person totals, so its columns
                // differ from every other section.
                case EnumeradoresGerais.EnTipoConsultaDirf.QuadroEmpresa:
                    InformacoesEmpresa();
                    break;

                // Taxable income and withheld tax (Quadro3Linha5) are the two sections that
                // combine payroll with rent invoices. They share the same fiscal filters and the
                // same configuration mapping.
                case EnumeradoresGerais.EnTipoConsultaDirf.Quadro3Linha1:
                    RendimentosTributaveis();
                    break;

                case EnumeradoresGerais.EnTipoConsultaDirf.Quadro3Linha2:
                    ContribuicaoPrevidenciaria();
                    break;

                case EnumeradoresGerais.EnTipoConsultaDirf.Quadro3Linha4:
                    PensaoAlimenticia();
                    break;

                case EnumeradoresGerais.EnTipoConsultaDirf.Quadro3Linha5:
                    ImpostoRendaRetidoFonte();
                    break;

                case EnumeradoresGerais.EnTipoConsultaDirf.Quadro4Linha3:
                    DiariasEAjudasDeCusto();
                    break;

                case EnumeradoresGerais.EnTipoConsultaDirf.Quadro4Linha5:
                    LucrosEDividendos();
                    break;

                case EnumeradoresGerais.EnTipoConsultaDirf.Quadro4Linha7:
                    IndenizacoesRescisaoPdvAcidente();
                    break;

                case EnumeradoresGerais.EnTipoConsultaDirf.Quadro4Linha9:
                    OutrosEspecificar();
                    break;

                case EnumeradoresGerais.EnTipoConsultaDirf.Quadro5Linha1:
                    DecimoTerceiroSalario();
                    break;

                case EnumeradoresGerais.EnTipoConsultaDirf.Quadro5Linha2:
                    IrrfSobreDecimoTerceiro();
                    break;

                // Both line-3 variants build the same SQL body, apart from the derived-table
                // alias. What separates the two results is only the item list the caller passes in
                // rubricasSelecionadas.
                case EnumeradoresGerais.EnTipoConsultaDirf.Quadro5Linha3:
                    OutrosTributacaoExclusivaExcetoPlr();
                    break;

                case EnumeradoresGerais.EnTipoConsultaDirf.Quadro5Linha3Plr:
                    PlrTributacaoExclusiva();
                    break;

                // The two Quadro7 sections return one row per beneficiary, with names and CPF
                // columns, instead of the company and person totals the other sections return.
                case EnumeradoresGerais.EnTipoConsultaDirf.Quadro7PlanoSaude:
                    PlanoSaude();
                    break;

                case EnumeradoresGerais.EnTipoConsultaDirf.Quadro7PensaoAlim:
                    PensaoAlimenticiaQuadro7();
                    break;
            }
        }
        /// <summary>
        /// The IN subquery works because Fn_SplitForTable is used as a one-column table. The same
        /// pattern is used for every list filter in this class, so any change to that function's
        /// shape affects all sections at once.
        /// </summary>
        private void InformacoesEmpresa()
        {
            // This is the only query with no year filter. It lists the selected companies and
            // their registration numbers for the statement header.
            SqlRelatorioDirf = "select Codigo_emp, Desc_emp, CGC_emp from Empresas where Codigo_emp in (SELECT * FROM Fn_SplitForTable(@empresa, ','))";
        }

        /// <summary>
        /// Taxable income per company and person for the year. It adds the gross IRRF base from the
        /// monthly payroll (plus the vacation-difference base), fortnightly advances, vacations and
        /// terminations to the base of paid rent invoices from individuals.
        /// </summary>
        private void RendimentosTributaveis()
        {
            // The payroll half adds the stored IRRF gross base of monthly payroll, including the
            // vacation-difference base, to fortnightly advances, vacations and terminations.
            // Terminations have no company column of their own, so they take Empresa and Obra from
            // the hiring record (CapacitacaoRH). The inner union carries NumCapRH only so the
            // outer joins can turn a hiring record into Pessoas.cod_pes. In the fiscal half the
            // person comes directly from the invoice. Both halves expose the same four columns,
            // BaseBrutaIRRF, Empresa, Pessoa and DataPgto, in the same order, which the outer
            // UNION ALL requires.
            StringBuilder sb = new StringBuilder()
            .AppendLine("SELECT")
            .AppendLine("    SUM(BaseBruta.BaseBrutaIRRF) AS TotalRendimentos,")
            .AppendLine("    BaseBruta.Empresa AS numEmp,")
            .AppendLine("    BaseBruta.Pessoa AS codPes")
            .AppendLine("FROM (")
            .AppendLine("")
            .AppendLine("        -- FOLHA")
            .AppendLine("")
            .AppendLine("        SELECT")
            .AppendLine("            BaseBrutaIRRF,")
            .AppendLine("            Empresa,")
            .AppendLine("            Pessoas.cod_pes AS Pessoa,")
            .AppendLine("            DataPgto")
            .AppendLine("        FROM (")
            .AppendLine("                SELECT")
            .AppendLine("                    (Calculo.BaseBrutaIRRF_Cal + Calculo.BaseBrutaIRRFDifFerias_Cal) AS BaseBrutaIRRF,")
            .AppendLine("                    Calculo.DataPgto_Cal AS DataPgto,")
            .AppendLine("                    Calculo.NumCapRH_Cal AS NumCapRH,")
            .AppendLine("                    Calculo.Empresa_Cal AS Empresa,")
            .AppendLine("                    Calculo.Obra_Cal AS Obra")
            .AppendLine("                FROM Calculo")
            .AppendLine("")
            .AppendLine("                UNION ALL")
            .AppendLine("")
            .AppendLine("                SELECT")
            .AppendLine("                    AdiantamentoQuinz.BaseBrutaIRRF_AdQ AS BaseBrutaIRRF,")
            .AppendLine("                    AdiantamentoQuinz.DataPgto_AdQ      AS DataPgto,")
            .AppendLine("                    AdiantamentoQuinz.NumCapRH_AdQ      AS NumCapRH,")
            .AppendLine("                    AdiantamentoQuinz.Empresa_AdQ       AS Empresa,")
            .AppendLine("                    AdiantamentoQuinz.Obra_AdQ          AS Obra")
            .AppendLine("                FROM AdiantamentoQuinz")
            .AppendLine("")
            .AppendLine("                UNION ALL")
            .AppendLine("")
            .AppendLine("                SELECT")
            .AppendLine("                    Ferias.BaseBrutaIRRF_Fer AS BaseBrutaIRRF,")
            .AppendLine("                    Ferias.DataPgto_Fer      AS DataPgto,")
            .AppendLine("                    Ferias.NumCapRH_Fer      AS NumCapRH,")
            .AppendLine("                    Ferias.Empresa_Fer       AS Empresa,")
            .AppendLine("                    Ferias.Obra_Fer          AS Obra")
            .AppendLine("                FROM Ferias")
            .AppendLine("")
            .AppendLine("                UNION ALL")
            .AppendLine("")
            .AppendLine("                SELECT")
            .AppendLine("                    Rescisao.BaseBrutaIRRF_Res       AS BaseBrutaIRRF,")
            .AppendLine("                    Rescisao.DataPgto_Res            AS DataPgto,")
            .AppendLine("                    Rescisao.NumCapRH_Res            AS NumCapRH,")
            .AppendLine("                    CapacitacaoRH.Empresa_CapRH      AS Empresa,")
            .AppendLine("                    CapacitacaoRH.Obra_CapRH         AS Obra")
            .AppendLine("                FROM Rescisao")
            .AppendLine("                INNER JOIN CapacitacaoRH")
            .AppendLine("                    ON CapacitacaoRH.Num_CapRH = Rescisao.NumCapRH_Res")
            .AppendLine("")
            .AppendLine("        ) AS BaseBrutaFolha")
            .AppendLine("")
            .AppendLine("        INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = BaseBrutaFolha.NumCapRH")
            .AppendLine("        INNER JOIN Pessoas ON Pessoas.Cod_pes = CapacitacaoRH.CodPes_CapRH")
            .AppendLine("")
            .AppendLine("        UNION ALL")
            .AppendLine("")
            .AppendLine("        -- FISCAL")
            .AppendLine("")
            .AppendLine("        SELECT")
            .AppendLine("            BaseBrutaIRRF,")
            .AppendLine("            Empresa,")
            .AppendLine("            Pessoa,")
            .AppendLine("            DataPgto")
            .AppendLine("        FROM (")
            .AppendLine("                SELECT")
            .AppendLine("                    ROUND(ValBaseCalculoIRRF_nfets * PorcentParcela_proc, 2) AS BaseBrutaIRRF,")
            .AppendLine($"{(filtroConfig ? " Configuracao.EmpresaEscr" : " NotasFiscaisEnt.EmpresaEscr_nfe")} AS Empresa,")
            .AppendLine("                    NotasFiscaisEnt.CodPes_nfe AS Pessoa,")
            .AppendLine("                    ContasPagas.DataEmissao_Pag AS DataPgto")
            .AppendLine("                FROM (")
            .AppendLine("                    SELECT Empresa_pag, ObraProc_Pag, NumProc_Pag, NumParc_Pag, DataEmissao_Pag")
            .AppendLine("                    FROM ContasPagas")
            .AppendLine("                    WHERE TipoProc_Pag <> 3")
            .AppendLine("                    GROUP BY Empresa_pag, ObraProc_Pag, NumProc_Pag, NumParc_Pag, DataEmissao_Pag")
            .AppendLine("                ) AS ContasPagas")
            .AppendLine("                INNER JOIN Notfisc_Proc")
            .AppendLine("                    ON Notfisc_Proc.Empresa_proc = ContasPagas.Empresa_pag")
            .AppendLine("                    AND Notfisc_Proc.Obra_Proc = ContasPagas.ObraProc_Pag")
            .AppendLine("                    AND Notfisc_Proc.Num_Proc = ContasPagas.NumProc_Pag")
            .AppendLine("                    AND Notfisc_Proc.NumParc_Proc = ContasPagas.NumParc_Pag")
            .AppendLine("                INNER JOIN NotasFiscaisEnt")
            .AppendLine("                    ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe")
            .AppendLine("                    AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe")
            .AppendLine("                INNER JOIN NotaFiscalEntTotalServico")
            .AppendLine("                    ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets")
            .AppendLine("                    AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets")
            .AppendLine("                INNER JOIN Pessoas")
            .AppendLine("                    ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes");
            // The configuration join must sit after the inner joins and before the WHERE appended
            // next. It keys on the paying company, and the UNION maps both the configuration's own
            // bookkeeping company and every company in its group to that bookkeeping company.
            if (filtroConfig)
            {
                // Because this is a LEFT JOIN, a payment whose company is neither the
                // configuration's bookkeeping company nor in its group gets a null
                // Configuracao.EmpresaEscr. The outer IN filter on @empresa then drops that row,
                // so with a configuration only invoices paid by companies covered by it are
                // counted. The inner UNION, not UNION ALL, removes duplicate mappings when the
                // bookkeeping company is also listed in its own group.
                sb.AppendLine("LEFT JOIN(")
                        .AppendLine("               SELECT Num_cspc, EmpresaEscr_cspc AS Empresa, EmpresaEscr_cspc AS EmpresaEscr")
                        .AppendLine("               FROM ConfigSPEDPisCofins")
                        .AppendLine("               WHERE Num_cspc = @configuracao")
                        .AppendLine("               UNION")
                        .AppendLine("               SELECT Num_cspc, Empresa_spcg AS Empresa, EmpresaEscr_cspc AS EmpresaEscr")
                        .AppendLine("               FROM SPEDPisCofinsGrupo")
                        .AppendLine("               INNER JOIN ConfigSPEDPisCofins")
                        .AppendLine("                   ON ConfigSPEDPisCofins.Num_cspc = SPEDPisCofinsGrupo.NumCspc_spcg")
                        .AppendLine("               WHERE NumCspc_spcg = @configuracao")
                        .AppendLine(") AS Configuracao")
                        .AppendLine("   ON ContasPagas.Empresa_pag = Configuracao.Empresa");
            }
            // Only invoices with status 1, type 1 or 2, IRRF code '3208' (marked as rent in the
            // SQL comment), a positive parcel share and a person of type 0 are kept. The parcel
            // share scales the invoice base before rounding. For example, a base of 1000 with
            // PorcentParcela_proc holding 0.25 gives ROUND(250, 2) = 250.00. The ContasPagas
            // subquery groups by all five of its columns, which makes it a DISTINCT over payments.
            // An installment paid in several identical rows is therefore counted once per emission
            // date.
            sb.AppendLine("                WHERE NotasFiscaisEnt.Status_nfe = 1")
                        .AppendLine("                    AND NotasFiscaisEnt.Tipo_nfe IN (1, 2)")
                        .AppendLine("                    AND NotaFiscalEntTotalServico.CodImpostoIRRF_nfets = '3208' -- ALUGUEL")
                        .AppendLine("                    AND Notfisc_Proc.PorcentParcela_proc > 0 -- PORCENTAGEM DA PARCELA SOBRE O PROCESSO (VALIDO A PARTIR DE 01/2024)")
                        .AppendLine("                    AND Pessoas.tipo_pes = 0 -- PESSOA FÍSICA");

            // Closes the fiscal derived table. Its alias must be present because SQL Server
            // requires every derived table to be named.
            sb.AppendLine("        ) AS BaseBrutaFiscal");
            sb.AppendLine("");
            // Closes the outer union. The outer WHERE below filters on BaseBruta, so each branch
            // must keep the DataPgto, Empresa and Pessoa column names.
            sb.AppendLine(") AS BaseBruta");
            // The year and company filters are applied once, at the outer level, so the payroll
            // and the fiscal branches are cut by the same payment-date year and company list.
            sb.AppendLine("WHERE YEAR(BaseBruta.DataPgto) = @ano");
            // Fiscal rows carry the bookkeeping company, either from the invoice or from the
            // configuration. Payroll rows carry the payroll or hiring-record company. Both are
            // checked against the same @empresa list.
            sb.AppendLine("   AND BaseBruta.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            if (filtroFunc)
            {
                // BaseBruta.Pessoa is the hiring record's person for payroll rows and the
                // invoice's person for fiscal rows. Filtering here covers both with one condition.
                sb.AppendLine("  AND BaseBruta.Pessoa IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // One row per company and person. A person paid by two selected companies gets two
            // rows.
            sb.AppendLine("GROUP BY BaseBruta.Empresa, BaseBruta.Pessoa;");

            // ToString captures the whole builder. The SQL lines end with the environment newline
            // from AppendLine, which SQL Server treats as whitespace.
            SqlRelatorioDirf = sb.ToString();
        }

        /// <summary>
        /// Official social-security contributions per company and person, taken from payroll items
        /// of the monthly payroll, final vacations and terminations.
        /// </summary>
        private void ContribuicaoPrevidenciaria()
        {
            // Each branch nets the items per payment date, hiring record, company and Obra as
            // debits minus credits, and floors the net at 0. For example, debits 300 and a credit
            // 50 give 250, while debits 20 and a credit 50 give -30, which becomes 0. The floor is
            // applied per group, before the outer SUM, so one negative run cannot reduce another
            // run's contribution. Monthly payroll requires VerbaInss_PD = 0 and Ferias_PD = 1.
            // Vacations are taken only when FeriasDefinit_Fer = 1. Terminations also require
            // DecTerceiro_PD = 1. There is no fortnightly-advance branch in this section.
            StringBuilder sb = new StringBuilder()
            .AppendLine("SELECT")
            .AppendLine("    SUM(Previdencia.Valor) AS ContribPrevOficial,")
            .AppendLine("    Previdencia.Empresa AS numEmp,")
            .AppendLine("    Pessoas.Cod_pes AS codPes")
            .AppendLine("FROM (")
            .AppendLine("    SELECT")
            .AppendLine("        Calculo.DataPgto_Cal  AS DataPgto,")
            .AppendLine("        VwProvDescCalc.NumCapRH_PDC AS NumCapRH,")
            .AppendLine("        Calculo.Empresa_Cal   AS Empresa,")
            .AppendLine("        Calculo.Obra_Cal      AS Obra,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescCalc.CredDeb_PDC = 'D' THEN VwProvDescCalc.Valor_PDC ELSE -VwProvDescCalc.Valor_PDC END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescCalc.CredDeb_PDC = 'D' THEN VwProvDescCalc.Valor_PDC ELSE -VwProvDescCalc.Valor_PDC END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescCalc")
            .AppendLine("    INNER JOIN Calculo")
            .AppendLine("        ON Calculo.NumCapRH_Cal = VwProvDescCalc.NumCapRH_PDC")
            .AppendLine("       AND Calculo.DataFolha_Cal = VwProvDescCalc.DataFolha_PDC")
            .AppendLine("    WHERE VwProvDescCalc.VerbaInss_PD = 0")
            .AppendLine("      AND VwProvDescCalc.Ferias_PD = 1")
            .AppendLine("    GROUP BY Calculo.DataPgto_Cal, VwProvDescCalc.NumCapRH_PDC, Calculo.Empresa_Cal, Calculo.Obra_Cal")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    SELECT")
            .AppendLine("        Ferias.DataPgto_Fer   AS DataPgto,")
            .AppendLine("        VwProvDescFerias.NumCapRH_PDFer AS NumCapRH,")
            .AppendLine("        Ferias.Empresa_Fer    AS Empresa,")
            .AppendLine("        Ferias.Obra_Fer       AS Obra,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescFerias.CredDeb_PDFer = 'D' THEN VwProvDescFerias.Valor_PDFer ELSE -VwProvDescFerias.Valor_PDFer END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescFerias.CredDeb_PDFer = 'D' THEN VwProvDescFerias.Valor_PDFer ELSE -VwProvDescFerias.Valor_PDFer END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescFerias")
            .AppendLine("    INNER JOIN Ferias")
            .AppendLine("        ON VwProvDescFerias.NumCapRH_PDFer = Ferias.NumCapRH_Fer")
            .AppendLine("       AND VwProvDescFerias.NumFer_PDFer   = Ferias.NumFer_Fer")
            .AppendLine("       AND VwProvDescFerias.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer")
            .AppendLine("    WHERE Ferias.FeriasDefinit_Fer = 1")
            .AppendLine("      AND VwProvDescFerias.VerbaInss_PD = 0")
            .AppendLine("    GROUP BY Ferias.DataPgto_Fer, VwProvDescFerias.NumCapRH_PDFer, Ferias.Empresa_Fer, Ferias.Obra_Fer ")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    SELECT")
            .AppendLine("        Rescisao.DataPgto_Res  AS DataPgto,")
            .AppendLine("        VwProvDescRescisao.NumCapRH_PdRes AS NumCapRH,")
            .AppendLine("        CapacitacaoRH.Empresa_CapRH AS Empresa,")
            .AppendLine("        CapacitacaoRH.Obra_CapRH    AS Obra,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescRescisao")
            .AppendLine("    INNER JOIN Rescisao")
            .AppendLine("        ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("       AND Rescisao.Num_Res      = VwProvDescRescisao.NumRes_PdRes")
            .AppendLine("    INNER JOIN CapacitacaoRH")
            .AppendLine("        ON CapacitacaoRH.Num_CapRH = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("    WHERE VwProvDescRescisao.DecTerceiro_PD = 1")
            .AppendLine("      AND VwProvDescRescisao.Ferias_PD      = 1")
            .AppendLine("      AND VwProvDescRescisao.VerbaInss_PD   = 0")
            .AppendLine("    GROUP BY Rescisao.DataPgto_Res, VwProvDescRescisao.NumCapRH_PdRes, CapacitacaoRH.Empresa_CapRH, CapacitacaoRH.Obra_CapRH ")
            .AppendLine(") AS Previdencia")
            .AppendLine("INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = Previdencia.NumCapRH")
            .AppendLine("INNER JOIN Pessoas ON Pessoas.Cod_pes = CapacitacaoRH.CodPes_CapRH");
            // The year is taken from the payment date of each source, not the payroll month. A
            // December payroll paid in January therefore falls in the next year.
            sb.AppendLine("WHERE YEAR(Previdencia.DataPgto) = @ano");
            // The company compared is the payroll or vacation company, or the hiring-record
            // company for terminations, exactly as each branch aliased it.
            sb.AppendLine("   AND Previdencia.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            if (filtroFunc)
            {
                // The person filter is on Pessoas.Cod_pes, reached through CapacitacaoRH. A person
                // with several hiring records is matched through each of them.
                sb.AppendLine("  AND Pessoas.Cod_pes IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // Grouping by company and person merges all hiring records of one person within one
            // company into a single total.
            sb.AppendLine("GROUP BY Previdencia.Empresa, Pessoas.Cod_pes;");

            // The query ends with a semicolon after GROUP BY, so nothing can be appended after
            // this point without restructuring the string.
            SqlRelatorioDirf = sb.ToString();
        }

        /// <summary>
        /// Alimony deducted from the IRRF base, taken from stored totals on the monthly payroll
        /// (including the vacation-difference part), vacations and terminations. It is not taken
        /// from payroll items.
        /// </summary>
        private void PensaoAlimenticia()
        {
            // Values are read from stored totals, with no debit or credit netting and no floor. In
            // the monthly branch the two pension columns are added without ISNULL, so a NULL in
            // either makes that row's value NULL, and SUM then skips the row. Terminations again
            // take company and Obra from the hiring record. No fortnightly-advance or 13th-salary
            // source is included here. The 13th-salary pension appears only in
            // PensaoAlimenticiaQuadro7 and DecimoTerceiroSalario.
            StringBuilder sb = new StringBuilder()
            .AppendLine("SELECT")
            .AppendLine("    SUM(BasePensao.Valor) AS PensaoAlimenticia,")
            .AppendLine("    BasePensao.Empresa AS numEmp,")
            .AppendLine("    Pessoas.Cod_pes AS codPes")
            .AppendLine("FROM (")
            .AppendLine("    SELECT")
            .AppendLine("        (Calculo.VlrDedIRRFPensao_Cal + Calculo.VlrDedIRRFPensaoDifFerias_Cal) AS Valor,")
            .AppendLine("        Calculo.DataPgto_Cal  AS DataPgto,")
            .AppendLine("        Calculo.NumCapRH_Cal  AS NumCapRH,")
            .AppendLine("        Calculo.Empresa_Cal   AS Empresa,")
            .AppendLine("        Calculo.Obra_Cal      AS Obra")
            .AppendLine("    FROM Calculo")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    SELECT")
            .AppendLine("        Ferias.VlrDedIRRFPensao_Fer AS Valor,")
            .AppendLine("        Ferias.DataPgto_Fer         AS DataPgto,")
            .AppendLine("        Ferias.NumCapRH_Fer         AS NumCapRH,")
            .AppendLine("        Ferias.Empresa_Fer          AS Empresa,")
            .AppendLine("        Ferias.Obra_Fer             AS Obra")
            .AppendLine("    FROM Ferias")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    SELECT")
            .AppendLine("        Rescisao.VlrDedIRRFPensao_Res AS Valor,")
            .AppendLine("        Rescisao.DataPgto_Res         AS DataPgto,")
            .AppendLine("        Rescisao.NumCapRH_Res         AS NumCapRH,")
            .AppendLine("        CapacitacaoRH.Empresa_CapRH   AS Empresa,")
            .AppendLine("        CapacitacaoRH.Obra_CapRH      AS Obra")
            .AppendLine("    FROM Rescisao")
            .AppendLine("    INNER JOIN CapacitacaoRH")
            .AppendLine("        ON CapacitacaoRH.Num_CapRH = Rescisao.NumCapRH_Res")
            .AppendLine(") AS BasePensao")
            .AppendLine("INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = BasePensao.NumCapRH")
            .AppendLine("INNER JOIN Pessoas ON Pessoas.Cod_pes = CapacitacaoRH.CodPes_CapRH");
            // The same payment-date year rule as the other payroll sections. Each source's own
            // DataPgto column decides the year.
            sb.AppendLine("WHERE YEAR(BasePensao.DataPgto) = @ano");
            sb.AppendLine("   AND BasePensao.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            if (filtroFunc)
            {
                sb.AppendLine("  AND Pessoas.Cod_pes IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // One row per company and person, summing all stored pension deductions across the
            // three sources.
            sb.AppendLine("GROUP BY BasePensao.Empresa, Pessoas.Cod_pes;");

            SqlRelatorioDirf = sb.ToString();
        }

        /// <summary>
        /// Income tax withheld per company and person. Payroll items (debits minus credits, floored
        /// at 0 per run) are added to the withheld tax on paid rent invoices from individuals.
        /// </summary>
        private void ImpostoRendaRetidoFonte()
        {
            // Payroll withholding comes from four item sources: monthly payroll, fortnightly
            // advance, vacations and terminations. Each is netted as debits minus credits per run
            // and floored at 0. The monthly, advance and termination branches require Ferias_PD =
            // 1. The vacation branch requires Ferias_PD = 0 and FeriasDefinit_Fer = 1.
            // Terminations also require DecTerceiro_PD = 1. All four require VerbaIrrf_PD = 0. The
            // payroll half is shaped as Valor, Empresa, Pessoa and DataPgto to line up column by
            // column with the fiscal half below.
            StringBuilder sb = new StringBuilder()
            .AppendLine("SELECT")
            .AppendLine("    SUM(BaseIrrf.Valor) AS IRRFQuadro3,")
            .AppendLine("    BaseIrrf.Empresa AS numEmp,")
            .AppendLine("    BaseIrrf.Pessoa AS codPes")
            .AppendLine("FROM (")
            .AppendLine("")
            .AppendLine("        SELECT")
            .AppendLine("            Valor,")
            .AppendLine("            Empresa,")
            .AppendLine("            Pessoas.cod_pes AS Pessoa,")
            .AppendLine("            DataPgto")
            .AppendLine("        FROM (")
            .AppendLine("               SELECT")
            .AppendLine("                   Calculo.DataPgto_Cal              AS DataPgto,")
            .AppendLine("                   VwProvDescCalc.NumCapRH_PDC       AS NumCapRH,")
            .AppendLine("                   Calculo.Empresa_Cal               AS Empresa,")
            .AppendLine("                   Calculo.Obra_Cal                  AS Obra,")
            .AppendLine("                   CASE")
            .AppendLine("                       WHEN SUM(CASE WHEN VwProvDescCalc.CredDeb_PDC = 'D' THEN VwProvDescCalc.Valor_PDC ELSE -VwProvDescCalc.Valor_PDC END) < 0")
            .AppendLine("                           THEN 0")
            .AppendLine("                       ELSE SUM(CASE WHEN VwProvDescCalc.CredDeb_PDC = 'D' THEN VwProvDescCalc.Valor_PDC ELSE -VwProvDescCalc.Valor_PDC END)")
            .AppendLine("                   END AS Valor")
            .AppendLine("               FROM VwProvDescCalc")
            .AppendLine("               INNER JOIN Calculo")
            .AppendLine("                   ON Calculo.NumCapRH_Cal   = VwProvDescCalc.NumCapRH_PDC")
            .AppendLine("                   AND Calculo.DataFolha_Cal  = VwProvDescCalc.DataFolha_PDC")
            .AppendLine("               WHERE VwProvDescCalc.VerbaIrrf_PD = 0")
            .AppendLine("                 AND VwProvDescCalc.Ferias_PD    = 1")
            .AppendLine("               GROUP BY Calculo.DataPgto_Cal, VwProvDescCalc.NumCapRH_PDC, Calculo.Empresa_Cal, Calculo.Obra_Cal ")
            .AppendLine("")
            .AppendLine("               UNION ALL")
            .AppendLine("")
            .AppendLine("               SELECT")
            .AppendLine("                   AdiantamentoQuinz.DataPgto_AdQ        AS DataPgto,")
            .AppendLine("                   VwProvDescAdiantQuinz.NumCapRH_PdAdQ  AS NumCapRH,")
            .AppendLine("                   AdiantamentoQuinz.Empresa_AdQ         AS Empresa,")
            .AppendLine("                   AdiantamentoQuinz.Obra_AdQ            AS Obra,")
            .AppendLine("                   CASE")
            .AppendLine("                       WHEN SUM(CASE WHEN VwProvDescAdiantQuinz.CredDeb_PdAdQ = 'D' THEN VwProvDescAdiantQuinz.Valor_PdAdQ ELSE -VwProvDescAdiantQuinz.Valor_PdAdQ END) < 0")
            .AppendLine("                           THEN 0")
            .AppendLine("                       ELSE SUM(CASE WHEN VwProvDescAdiantQuinz.CredDeb_PdAdQ = 'D' THEN VwProvDescAdiantQuinz.Valor_PdAdQ ELSE -VwProvDescAdiantQuinz.Valor_PdAdQ END)")
            .AppendLine("                   END AS Valor")
            .AppendLine("               FROM VwProvDescAdiantQuinz")
            .AppendLine("               INNER JOIN AdiantamentoQuinz")
            .AppendLine("                   ON AdiantamentoQuinz.NumCapRH_AdQ    = VwProvDescAdiantQuinz.NumCapRH_PdAdQ")
            .AppendLine("                   AND AdiantamentoQuinz.DataFolha_AdQ   = VwProvDescAdiantQuinz.DataFolha_PdAdQ")
            .AppendLine("               WHERE VwProvDescAdiantQuinz.VerbaIrrf_PD = 0")
            .AppendLine("                 AND VwProvDescAdiantQuinz.Ferias_PD    = 1")
            .AppendLine("               GROUP BY AdiantamentoQuinz.DataPgto_AdQ, VwProvDescAdiantQuinz.NumCapRH_PdAdQ, AdiantamentoQuinz.Empresa_AdQ, AdiantamentoQuinz.Obra_AdQ ")
            .AppendLine("")
            .AppendLine("               UNION ALL")
            .AppendLine("")
            .AppendLine("               SELECT")
            .AppendLine("                   Ferias.DataPgto_Fer              AS DataPgto,")
            .AppendLine("                   VwProvDescFerias.NumCapRH_PDFer  AS NumCapRH,")
            .AppendLine("                   Ferias.Empresa_Fer               AS Empresa,")
            .AppendLine("                   Ferias.Obra_Fer                  AS Obra,")
            .AppendLine("                   CASE")
            .AppendLine("                   WHEN SUM(CASE WHEN VwProvDescFerias.CredDeb_PDFer = 'D' THEN VwProvDescFerias.Valor_PDFer ELSE -VwProvDescFerias.Valor_PDFer END) < 0")
            .AppendLine("                       THEN 0")
            .AppendLine("                   ELSE SUM(CASE WHEN VwProvDescFerias.CredDeb_PDFer = 'D' THEN VwProvDescFerias.Valor_PDFer ELSE -VwProvDescFerias.Valor_PDFer END)")
            .AppendLine("                   END AS Valor")
            .AppendLine("               FROM VwProvDescFerias")
            .AppendLine("               INNER JOIN Ferias")
            .AppendLine("                  ON VwProvDescFerias.NumCapRH_PDFer   = Ferias.NumCapRH_Fer")
            .AppendLine("                  AND VwProvDescFerias.NumFer_PDFer     = Ferias.NumFer_Fer")
            .AppendLine("                  AND VwProvDescFerias.DataAnoAq_PDFer  = Ferias.DataAnoAq_Fer")
            .AppendLine("               WHERE Ferias.FeriasDefinit_Fer       = 1")
            .AppendLine("                 AND VwProvDescFerias.VerbaIrrf_PD  = 0")
            .AppendLine("                 AND VwProvDescFerias.Ferias_PD     = 0")
            .AppendLine("               GROUP BY Ferias.DataPgto_Fer, VwProvDescFerias.NumCapRH_PDFer, Ferias.Empresa_Fer, Ferias.Obra_Fer ")
            .AppendLine("")
            .AppendLine("               UNION ALL")
            .AppendLine("")
            .AppendLine("               SELECT")
            .AppendLine("                   Rescisao.DataPgto_Res                  AS DataPgto,")
            .AppendLine("                   VwProvDescRescisao.NumCapRH_PdRes      AS NumCapRH,")
            .AppendLine("                   CapacitacaoRH.Empresa_CapRH            AS Empresa,")
            .AppendLine("                   CapacitacaoRH.Obra_CapRH               AS Obra,")
            .AppendLine("                   CASE")
            .AppendLine("                       WHEN SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END) < 0")
            .AppendLine("                       THEN 0")
            .AppendLine("                       ELSE SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END)")
            .AppendLine("                   END AS Valor")
            .AppendLine("               FROM VwProvDescRescisao")
            .AppendLine("               INNER JOIN Rescisao")
            .AppendLine("                   ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("                   AND Rescisao.Num_Res      = VwProvDescRescisao.NumRes_PdRes")
            .AppendLine("               INNER JOIN CapacitacaoRH")
            .AppendLine("                   ON CapacitacaoRH.Num_CapRH = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("               WHERE VwProvDescRescisao.DecTerceiro_PD = 1")
            .AppendLine("                   AND VwProvDescRescisao.Ferias_PD      = 1")
            .AppendLine("                   AND VwProvDescRescisao.VerbaIrrf_PD   = 0")
            .AppendLine("               GROUP BY Rescisao.DataPgto_Res, VwProvDescRescisao.NumCapRH_PdRes, CapacitacaoRH.Empresa_CapRH, CapacitacaoRH.Obra_CapRH")
            .AppendLine("")
            .AppendLine("        ) AS BaseFolha")
            .AppendLine("")
            .AppendLine("        INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = BaseFolha.NumCapRH")
            .AppendLine("        INNER JOIN Pessoas ON Pessoas.Cod_pes = CapacitacaoRH.CodPes_CapRH")
            .AppendLine("")
            .AppendLine("        UNION ALL")
            .AppendLine("")
            .AppendLine("        -- FISCAL")
            .AppendLine("")
            .AppendLine("        SELECT")
            .AppendLine("            Valor,")
            .AppendLine("            Empresa,")
            .AppendLine("            Pessoa,")
            .AppendLine("            DataPgto")
            .AppendLine("        FROM (")
            .AppendLine("                SELECT")
            .AppendLine("                    ROUND(ValIRRF_nfets * PorcentParcela_proc, 2) AS Valor,")
            .AppendLine($"{(filtroConfig ? " Configuracao.EmpresaEscr" : " NotasFiscaisEnt.EmpresaEscr_nfe")} AS Empresa,")
            .AppendLine("                    NotasFiscaisEnt.CodPes_nfe AS Pessoa,")
            .AppendLine("                    ContasPagas.DataEmissao_Pag AS DataPgto")
            .AppendLine("                FROM (")
            .AppendLine("                    SELECT Empresa_pag, ObraProc_Pag, NumProc_Pag, NumParc_Pag, DataEmissao_Pag")
            .AppendLine("                    FROM ContasPagas")
            .AppendLine("                    WHERE TipoProc_Pag <> 3")
            .AppendLine("                    GROUP BY Empresa_pag, ObraProc_Pag, NumProc_Pag, NumParc_Pag, DataEmissao_Pag")
            .AppendLine("                ) AS ContasPagas")
            .AppendLine("                INNER JOIN Notfisc_Proc")
            .AppendLine("                    ON Notfisc_Proc.Empresa_proc = ContasPagas.Empresa_pag")
            .AppendLine("                    AND Notfisc_Proc.Obra_Proc = ContasPagas.ObraProc_Pag")
            .AppendLine("                    AND Notfisc_Proc.Num_Proc = ContasPagas.NumProc_Pag")
            .AppendLine("                    AND Notfisc_Proc.NumParc_Proc = ContasPagas.NumParc_Pag")
            .AppendLine("                INNER JOIN NotasFiscaisEnt")
            .AppendLine("                    ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe")
            .AppendLine("                    AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe")
            .AppendLine("                INNER JOIN NotaFiscalEntTotalServico")
            .AppendLine("                    ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets")
            .AppendLine("                    AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets")
            .AppendLine("                INNER JOIN Pessoas")
            .AppendLine("                    ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes");
            // The same configuration mapping as in RendimentosTributaveis. It must stay identical
            // in both places so the income and the tax fall under the same company.
            if (filtroConfig)
            {
                // If this block and the one in RendimentosTributaveis diverge, one company could
                // show income with no tax, or the reverse, because each section maps invoice
                // companies independently.
                sb.AppendLine("LEFT JOIN(")
                        .AppendLine("               SELECT Num_cspc, EmpresaEscr_cspc AS Empresa, EmpresaEscr_cspc AS EmpresaEscr")
                        .AppendLine("               FROM ConfigSPEDPisCofins")
                        .AppendLine("               WHERE Num_cspc = @configuracao")
                        .AppendLine("               UNION")
                        .AppendLine("               SELECT Num_cspc, Empresa_spcg AS Empresa, EmpresaEscr_cspc AS EmpresaEscr")
                        .AppendLine("               FROM SPEDPisCofinsGrupo")
                        .AppendLine("               INNER JOIN ConfigSPEDPisCofins")
                        .AppendLine("                   ON ConfigSPEDPisCofins.Num_cspc = SPEDPisCofinsGrupo.NumCspc_spcg")
                        .AppendLine("               WHERE NumCspc_spcg = @configuracao")
                        .AppendLine(") AS Configuracao")
                        .AppendLine("   ON ContasPagas.Empresa_pag = Configuracao.Empresa");
            }
            // These filters are kept identical to those in RendimentosTributaveis, so the withheld
            // tax (ValIRRF_nfets) is read from exactly the invoices whose base
            // (ValBaseCalculoIRRF_nfets) was reported as income. Both values are scaled by the
            // same PorcentParcela_proc and rounded to 2 places.
            sb.AppendLine("                WHERE NotasFiscaisEnt.Status_nfe = 1")
                .AppendLine("                    AND NotasFiscaisEnt.Tipo_nfe IN (1, 2)")
                .AppendLine("                    AND NotaFiscalEntTotalServico.CodImpostoIRRF_nfets = '3208' -- ALUGUEL")
                .AppendLine("                    AND Notfisc_Proc.PorcentParcela_proc > 0 -- PORCENTAGEM DA PARCELA SOBRE O PROCESSO (VALIDO A PARTIR DE 01/2024)")
                .AppendLine("                    AND Pessoas.tipo_pes = 0 -- PESSOA FÍSICA");

            // Closes the fiscal derived table, whose alias is required even though nothing refers
            // to it by name.
            sb.AppendLine("        ) AS BaseFiscal");
            sb.AppendLine("");
            // Closes the union of payroll and fiscal rows. From here on, only the BaseIrrf column
            // names matter.
            sb.AppendLine(") AS BaseIrrf");
            // The year, company and person filters cover both the payroll and the fiscal branches.
            sb.AppendLine("WHERE YEAR(BaseIrrf.DataPgto) = @ano");
            // With a configuration, fiscal rows are checked by the configuration's bookkeeping
            // company. Rows left null by the LEFT JOIN do not match IN and are dropped.
            sb.AppendLine("   AND BaseIrrf.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            if (filtroFunc)
            {
                // The same column serves both halves: the hiring-record person for payroll rows
                // and the invoice person for fiscal rows.
                sb.AppendLine("  AND BaseIrrf.Pessoa IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // Payroll and fiscal withholding for the same company and person are summed into one
            // IRRFQuadro3 value.
            sb.AppendLine("GROUP BY BaseIrrf.Empresa, BaseIrrf.Pessoa;");

            SqlRelatorioDirf = sb.ToString();
        }

        private void DiariasEAjudasDeCusto()
        {
            StringBuilder sb = new StringBuilder()
            .AppendLine("SELECT")
            .AppendLine("    SUM(RendimentosIsentos.Valor) AS DiariaEAjudaCusto,")
            .AppendLine("    RendimentosIsentos.Empresa AS numEmp,")
            .AppendLine("    Pessoas.Cod_pes AS codPes")
            .AppendLine("FROM (")
            .AppendLine("    SELECT")
            .AppendLine("        VwProvDescCalc.NumCapRH_PDC AS NumCapRH,")
            .AppendLine("        Calculo.Empresa_Cal         AS Empresa,")
            .AppendLine("        Calculo.Obra_Cal            AS Obra,")
            .AppendLine("        Calculo.DataPgto_Cal        AS DataPgto,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescCalc.CredDeb_PDC = 'C' THEN VwProvDescCalc.Valor_PDC ELSE -VwProvDescCalc.Valor_PDC END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescCalc.CredDeb_PDC = 'C' THEN VwProvDescCalc.Valor_PDC ELSE -VwProvDescCalc.Valor_PDC END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescCalc")
            .AppendLine("    INNER JOIN Calculo")
            .AppendLine("        ON Calculo.NumCapRH_Cal  = VwProvDescCalc.NumCapRH_PDC")
            .AppendLine("       AND Calculo.DataFolha_Cal = VwProvDescCalc.DataFolha_PDC")
            .AppendLine("    WHERE VwProvDescCalc.CodProvDesc_PD IN (SELECT * FROM Fn_SplitForTable(@rubricasSelecionadas,','))")
            .AppendLine("    GROUP BY VwProvDescCalc.NumCapRH_PDC, Calculo.Empresa_Cal, Calculo.Obra_Cal, Calculo.DataPgto_Cal")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    SELECT")
            .AppendLine("        VwProvDescRescisao.NumCapRH_PdRes AS NumCapRH,")
            .AppendLine("        CapacitacaoRH.Empresa_CapRH       AS Empresa,")
            .AppendLine("        CapacitacaoRH.Obra_CapRH          AS Obra,")
            .AppendLine("        Rescisao.DataPgto_Res             AS DataPgto,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'C' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'C' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescRescisao")
            .AppendLine("    INNER JOIN Rescisao")
            .AppendLine("        ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("       AND Rescisao.Num_Res      = VwProvDescRescisao.NumRes_PdRes")
            .AppendLine("    INNER JOIN CapacitacaoRH")
            .AppendLine("        ON CapacitacaoRH.Num_CapRH = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("    WHERE VwProvDescRescisao.CodProvDesc_PD IN (SELECT * FROM Fn_SplitForTable(@rubricasSelecionadas,','))")
            .AppendLine("    GROUP BY VwProvDescRescisao.NumCapRH_PdRes, CapacitacaoRH.Empresa_CapRH, CapacitacaoRH.Obra_CapRH, Rescisao.DataPgto_Res")
            .AppendLine(") AS RendimentosIsentos")
            .AppendLine("INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = RendimentosIsentos.NumCapRH")
            .AppendLine("INNER JOIN Pessoas ON Pessoas.Cod_pes = CapacitacaoRH.CodPes_CapRH");
            // The year is applied after the per-run floor, so a run paid in another year is
            // excluded whole.
            sb.AppendLine("WHERE YEAR(RendimentosIsentos.DataPgto) = @ano");
            sb.AppendLine("   AND RendimentosIsentos.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            if (filtroFunc)
            {
                sb.AppendLine("  AND Pessoas.Cod_pes IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // One row per company and person. Hiring records of the same person within one company
            // are merged.
            sb.AppendLine("GROUP BY RendimentosIsentos.Empresa, Pessoas.Cod_pes;");

            SqlRelatorioDirf = sb.ToString();
        }

        /// <summary>
        /// Exempt profits and dividends, from paid invoices to individuals that carry the given
        /// income code. Only the fiscal side is read.
        /// </summary>
        private void LucrosEDividendos()
        {
            // Only the fiscal side is read. Here the year is filtered inside the payments subquery
            // on DataEmissao_Pag, and no date column is carried out, so the outer query cannot
            // filter on the year again. The amount is the invoice's IRRF base scaled by the parcel
            // share and rounded to 2 places. Invoices are selected by CodigoTnrr_nfe = '12001',
            // not by the IRRF service code used in the rent sections.
            StringBuilder sb = new StringBuilder()
            .AppendLine("SELECT")
            .AppendLine("   SUM(RendimentosIsentos.Valor) AS LucrosEDividendos,")
            .AppendLine("   RendimentosIsentos.Empresa AS numEmp,")
            .AppendLine("   RendimentosIsentos.Pessoa AS codPes")
            .AppendLine("FROM (")
            .AppendLine("       SELECT")
            .AppendLine("           ROUND(NotaFiscalEntTotalServico.ValBaseCalculoIRRF_nfets * Notfisc_Proc.PorcentParcela_proc, 2) AS Valor,")
            .AppendLine($"{(filtroConfig ? " Configuracao.EmpresaEscr" : " NotasFiscaisEnt.EmpresaEscr_nfe")} AS Empresa,")
            .AppendLine("           Pessoas.Cod_pes AS Pessoa")
            .AppendLine("       FROM (")
            .AppendLine("           SELECT Empresa_pag, ObraProc_Pag, NumProc_Pag, NumParc_Pag, DataEmissao_Pag")
            .AppendLine("           FROM ContasPagas")
            .AppendLine("           WHERE TipoProc_Pag <> 3")
            .AppendLine("               AND YEAR(DataEmissao_Pag) = @ano")
            .AppendLine("           GROUP BY Empresa_pag, ObraProc_Pag, NumProc_Pag, NumParc_Pag, DataEmissao_Pag")
            .AppendLine("       ) AS ContasPagas")
            .AppendLine("       INNER JOIN Notfisc_Proc")
            .AppendLine("           ON Notfisc_Proc.Empresa_proc = ContasPagas.Empresa_pag")
            .AppendLine("           AND Notfisc_Proc.Obra_Proc = ContasPagas.ObraProc_Pag")
            .AppendLine("           AND Notfisc_Proc.Num_Proc = ContasPagas.NumProc_Pag")
            .AppendLine("           AND Notfisc_Proc.NumParc_Proc = ContasPagas.NumParc_Pag")
            .AppendLine("       INNER JOIN NotasFiscaisEnt")
            .AppendLine("           ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe")
            .AppendLine("           AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe")
            .AppendLine("       INNER JOIN NotaFiscalEntTotalServico")
            .AppendLine("           ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets")
            .AppendLine("           AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets")
            .AppendLine("       INNER JOIN Pessoas")
            .AppendLine("           ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes");
            // The same configuration mapping as the other fiscal sections. With it, rows from
            // payments by companies outside the configuration come out with a null Empresa and are
            // removed by the outer company filter.
            if (filtroConfig)
            {
                sb.AppendLine("LEFT JOIN(")
                        .AppendLine("               SELECT Num_cspc, EmpresaEscr_cspc AS Empresa, EmpresaEscr_cspc AS EmpresaEscr")
                        .AppendLine("               FROM ConfigSPEDPisCofins")
                        .AppendLine("               WHERE Num_cspc = @configuracao")
                        .AppendLine("               UNION")
                        .AppendLine("               SELECT Num_cspc, Empresa_spcg AS Empresa, EmpresaEscr_cspc AS EmpresaEscr")
                        .AppendLine("               FROM SPEDPisCofinsGrupo")
                        .AppendLine("               INNER JOIN ConfigSPEDPisCofins")
                        .AppendLine("                   ON ConfigSPEDPisCofins.Num_cspc = SPEDPisCofinsGrupo.NumCspc_spcg")
                        .AppendLine("               WHERE NumCspc_spcg = @configuracao")
                        .AppendLine(") AS Configuracao")
                        .AppendLine("   ON ContasPagas.Empresa_pag = Configuracao.Empresa");
            }
            // Unlike the rent sections, this filter has no CodImpostoIRRF_nfets condition. The
            // joined NotaFiscalEntTotalServico row is used only for its base value.
            sb.AppendLine("       WHERE NotasFiscaisEnt.Status_nfe = 1")
            .AppendLine("           AND NotasFiscaisEnt.Tipo_nfe In(1, 2)")
            .AppendLine("           AND NotasFiscaisEnt.CodigoTnrr_nfe = '12001'")
            .AppendLine("           AND Notfisc_Proc.PorcentParcela_proc > 0 -- PORCENTAGEM DA PARCELA SOBRE O PROCESSO(VALIDO A PARTIR DE 01 / 2024)")
            .AppendLine("           AND Pessoas.tipo_pes = 0 -- Pessoa Física")
            .AppendLine(") AS RendimentosIsentos");
            // Only the company and person filters apply out here. The year was already restricted
            // on the payments above.
            sb.AppendLine("WHERE RendimentosIsentos.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            if (filtroFunc)
            {
                // RendimentosIsentos.Pessoa is Pessoas.Cod_pes, which equals the invoice's
                // CodPes_nfe through the join.
                sb.AppendLine("  AND RendimentosIsentos.Pessoa IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // One row per company and person, with the scaled amounts of all matching paid
            // installments in the year summed.
            sb.AppendLine("GROUP BY RendimentosIsentos.Empresa, RendimentosIsentos.Pessoa;");

            SqlRelatorioDirf = sb.ToString();
        }

        private void IndenizacoesRescisaoPdvAcidente()
        {
            StringBuilder sb = new StringBuilder()
            .AppendLine("SELECT")
            .AppendLine("    SUM(Indenizacoes.Valor) AS IndenizacaoRescisao,")
            .AppendLine("    Indenizacoes.Empresa AS numEmp,")
            .AppendLine("    Pessoas.Cod_pes AS codPes")
            .AppendLine("FROM (")
            .AppendLine("    SELECT")
            .AppendLine("        VwProvDescRescisao.NumCapRH_PdRes AS NumCapRH,")
            .AppendLine("        CapacitacaoRH.Empresa_CapRH       AS Empresa,")
            .AppendLine("        CapacitacaoRH.Obra_CapRH          AS Obra,")
            .AppendLine("        Rescisao.DataPgto_Res             AS DataPgto,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'C' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'C' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescRescisao")
            .AppendLine("    INNER JOIN Rescisao")
            .AppendLine("        ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("       AND Rescisao.Num_Res      = VwProvDescRescisao.NumRes_PdRes")
            .AppendLine("    INNER JOIN CapacitacaoRH")
            .AppendLine("        ON CapacitacaoRH.Num_CapRH = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("    WHERE VwProvDescRescisao.CodProvDesc_PD IN (SELECT * FROM Fn_SplitForTable(@rubricasSelecionadas,','))")
            .AppendLine("    GROUP BY VwProvDescRescisao.NumCapRH_PdRes, CapacitacaoRH.Empresa_CapRH, CapacitacaoRH.Obra_CapRH, Rescisao.DataPgto_Res")
            .AppendLine(") AS Indenizacoes")
            .AppendLine("INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = Indenizacoes.NumCapRH")
            .AppendLine("INNER JOIN Pessoas ON Pessoas.Cod_pes = CapacitacaoRH.CodPes_CapRH");
            // The year is the termination's payment date, so a termination dated in one year but
            // paid in the next is reported in the later year.
            sb.AppendLine("WHERE YEAR(Indenizacoes.DataPgto) = @ano");
            sb.AppendLine("   AND Indenizacoes.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            if (filtroFunc)
            {
                sb.AppendLine("  AND Pessoas.Cod_pes IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // A person with several terminations in the same company and year gets one summed row.
            sb.AppendLine("GROUP BY Indenizacoes.Empresa, Pessoas.Cod_pes;");

            SqlRelatorioDirf = sb.ToString();
        }

        private void OutrosEspecificar()
        {
            StringBuilder sb = new StringBuilder()
            .AppendLine("SELECT")
            .AppendLine("    SUM(RendimentosIsentos.Valor) AS OutrosValorQuadro4,")
            .AppendLine("    RendimentosIsentos.Empresa AS numEmp,")
            .AppendLine("    Pessoas.Cod_pes AS codPes")
            .AppendLine("FROM (")
            .AppendLine("    SELECT")
            .AppendLine("        VwProvDescCalc.NumCapRH_PDC AS NumCapRH,")
            .AppendLine("        Calculo.Empresa_Cal         AS Empresa,")
            .AppendLine("        Calculo.Obra_Cal            AS Obra,")
            .AppendLine("        Calculo.DataPgto_Cal        AS DataPgto,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescCalc.CredDeb_PDC = 'C' THEN VwProvDescCalc.Valor_PDC ELSE -VwProvDescCalc.Valor_PDC END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescCalc.CredDeb_PDC = 'C' THEN VwProvDescCalc.Valor_PDC ELSE -VwProvDescCalc.Valor_PDC END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescCalc")
            .AppendLine("    INNER JOIN Calculo")
            .AppendLine("        ON Calculo.NumCapRH_Cal  = VwProvDescCalc.NumCapRH_PDC")
            .AppendLine("       AND Calculo.DataFolha_Cal = VwProvDescCalc.DataFolha_PDC")
            .AppendLine("    WHERE VwProvDescCalc.CodProvDesc_PD IN (SELECT * FROM Fn_SplitForTable(@rubricasSelecionadas,','))")
            .AppendLine("    GROUP BY Calculo.DataPgto_Cal, VwProvDescCalc.NumCapRH_PDC, Calculo.Empresa_Cal, Calculo.Obra_Cal")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    SELECT")
            .AppendLine("        VwProvDescFerias.NumCapRH_PDFer AS NumCapRH,")
            .AppendLine("        Ferias.Empresa_Fer              AS Empresa,")
            .AppendLine("        Ferias.Obra_Fer                 AS Obra,")
            .AppendLine("        Ferias.DataPgto_Fer             AS DataPgto,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescFerias.CredDeb_PDFer = 'C' THEN VwProvDescFerias.Valor_PDFer ELSE -VwProvDescFerias.Valor_PDFer END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescFerias.CredDeb_PDFer = 'C' THEN VwProvDescFerias.Valor_PDFer ELSE -VwProvDescFerias.Valor_PDFer END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescFerias")
            .AppendLine("    INNER JOIN Ferias")
            .AppendLine("        ON VwProvDescFerias.NumCapRH_PDFer  = Ferias.NumCapRH_Fer")
            .AppendLine("       AND VwProvDescFerias.NumFer_PDFer    = Ferias.NumFer_Fer")
            .AppendLine("       AND VwProvDescFerias.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer")
            .AppendLine("    WHERE VwProvDescFerias.CodProvDesc_PD IN (SELECT * FROM Fn_SplitForTable(@rubricasSelecionadas,','))")
            .AppendLine("    GROUP BY Ferias.DataPgto_Fer, VwProvDescFerias.NumCapRH_PDFer, Ferias.Empresa_Fer, Ferias.Obra_Fer ")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    SELECT")
            .AppendLine("        VwProvDescRescisao.NumCapRH_PdRes AS NumCapRH,")
            .AppendLine("        CapacitacaoRH.Empresa_CapRH       AS Empresa,")
            .AppendLine("        CapacitacaoRH.Obra_CapRH          AS Obra,")
            .AppendLine("        Rescisao.DataPgto_Res             AS DataPgto,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'C' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'C' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescRescisao")
            .AppendLine("    INNER JOIN Rescisao")
            .AppendLine("        ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("       AND Rescisao.Num_Res      = VwProvDescRescisao.NumRes_PdRes")
            .AppendLine("    INNER JOIN CapacitacaoRH")
            .AppendLine("        ON CapacitacaoRH.Num_CapRH = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("    WHERE VwProvDescRescisao.CodProvDesc_PD IN (SELECT * FROM Fn_SplitForTable(@rubricasSelecionadas,','))")
            .AppendLine("    GROUP BY Rescisao.DataPgto_Res, VwProvDescRescisao.NumCapRH_PdRes, CapacitacaoRH.Empresa_CapRH, CapacitacaoRH.Obra_CapRH ")
            .AppendLine(") AS RendimentosIsentos")
            .AppendLine("INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = RendimentosIsentos.NumCapRH")
            .AppendLine("INNER JOIN Pessoas ON Pessoas.Cod_pes = CapacitacaoRH.CodPes_CapRH");
            // Filters on the payment date of each run after the per-run netting, like the other
            // item-based sections.
            sb.AppendLine("WHERE YEAR(RendimentosIsentos.DataPgto) = @ano");
            sb.AppendLine("   AND RendimentosIsentos.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            if (filtroFunc)
            {
                sb.AppendLine("  AND Pessoas.Cod_pes IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // One OutrosValorQuadro4 total per company and person.
            sb.AppendLine("GROUP BY RendimentosIsentos.Empresa, Pessoas.Cod_pes;");

            SqlRelatorioDirf = sb.ToString();
        }

        /// <summary>
        /// Six branches feed Base13, and each fills only its own column, with zero casts in the
        /// others so the UNION ALL columns line up. The 13th-salary records give BaseBruta,
        /// ValDepIrrf and pension. Termination records give the 13th base and pension. Two item
        /// branches each give the INSS or IRRF on the 13th, from 13th items and from termination
        /// items flagged DecTerceiro_PD = 0. Only the 13th-salary record branch carries DataFolha,
        /// and the others use NULL. MONTH(NULL) is not 12, so dependents are deducted only from
        /// 13th-salary records of a December payroll. For example, a November advance with
        /// dependents 100 and a December payment with dependents 100 deduct only 100.
        /// </summary>
        private void DecimoTerceiroSalario()
        {
            // The 13th-salary net is the summed gross base minus the summed deductions
            // (dependents, alimony, INSS, IRRF), floored at 0. For example, a base of 5000 minus
            // (200 dependents + 0 alimony + 400 INSS + 300 IRRF) gives 4100. If the deductions
            // exceed the base, the row shows 0, never a negative.
            StringBuilder sb = new StringBuilder()
            .AppendLine("SELECT")
            .AppendLine("    (")
            .AppendLine("     CASE WHEN ")
            .AppendLine("        SUM(Base13.BaseBruta)")
            .AppendLine("        - SUM(")
            .AppendLine("            (CASE WHEN MONTH(Base13.DataFolha) = 12 THEN Base13.ValDepIrrf ELSE 0 END)")
            .AppendLine("            + Base13.VlrDedIRRFPensao")
            .AppendLine("            + Base13.INSS")
            .AppendLine("            + Base13.IRRF")
            .AppendLine("          ) > 0 ")
            .AppendLine("     THEN")
            .AppendLine("        SUM(Base13.BaseBruta)")
            .AppendLine("        - SUM(")
            .AppendLine("            (CASE WHEN MONTH(Base13.DataFolha) = 12 THEN Base13.ValDepIrrf ELSE 0 END)")
            .AppendLine("            + Base13.VlrDedIRRFPensao")
            .AppendLine("            + Base13.INSS")
            .AppendLine("            + Base13.IRRF")
            .AppendLine("          )")
            .AppendLine("     ELSE 0 END")
            .AppendLine("    ) AS Salario13,")
            .AppendLine("    Base13.Empresa AS numEmp,")
            .AppendLine("    Pessoas.Cod_pes AS codPes")
            .AppendLine("FROM (")
            .AppendLine("    -- 13º (cálculo do décimo terceiro)")
            .AppendLine("    SELECT")
            .AppendLine("        DecimoTerceiro.BaseBrutaIRRF_Dter          AS BaseBruta,")
            .AppendLine("        DecimoTerceiro.ValDepIrrf_Dter             AS ValDepIrrf,")
            .AppendLine("        DecimoTerceiro.VlrDedIRRFPensao_Dter       AS VlrDedIRRFPensao,")
            .AppendLine("        DecimoTerceiro.DataPgto_Dter               AS DataPgto,")
            .AppendLine("        DecimoTerceiro.NumCapRH_DTer               AS NumCapRH,")
            .AppendLine("        DecimoTerceiro.Empresa_DTer                AS Empresa,")
            .AppendLine("        DecimoTerceiro.Obra_DTer                   AS Obra,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS INSS,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS IRRF,")
            .AppendLine("        DecimoTerceiro.DataFolha_DTer              AS DataFolha")
            .AppendLine("    FROM DecimoTerceiro")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    -- 13º na Rescisão")
            .AppendLine("    SELECT")
            .AppendLine("        Rescisao.BaseBrutaIRRFDecterc_Res          AS BaseBruta,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS ValDepIrrf,")
            .AppendLine("        Rescisao.VlrDedIRRFPensaoDecterc_Res       AS VlrDedIRRFPensao,")
            .AppendLine("        Rescisao.DataPgto_Res                      AS DataPgto,")
            .AppendLine("        Rescisao.NumCapRH_Res                      AS NumCapRH,")
            .AppendLine("        CapacitacaoRH.Empresa_CapRH                AS Empresa,")
            .AppendLine("        CapacitacaoRH.Obra_CapRH                   AS Obra,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS INSS,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS IRRF,")
            .AppendLine("        NULL                                       AS DataFolha")
            .AppendLine("    FROM Rescisao")
            .AppendLine("    INNER JOIN CapacitacaoRH")
            .AppendLine("        ON CapacitacaoRH.Num_CapRH = Rescisao.NumCapRH_Res")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    -- INSS do 13º (prov/desc do décimo terceiro)")
            .AppendLine("    SELECT")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS BaseBruta,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS ValDepIrrf,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS VlrDedIRRFPensao,")
            .AppendLine("        DecimoTerceiro.DataPgto_Dter               AS DataPgto,")
            .AppendLine("        VwProvDescDTer.NumCapRH_PDDTer             AS NumCapRH,")
            .AppendLine("        DecimoTerceiro.Empresa_DTer                AS Empresa,")
            .AppendLine("        DecimoTerceiro.Obra_DTer                   AS Obra,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescDTer.CredDeb_PDDTer = 'D' THEN VwProvDescDTer.Valor_PDDTer ELSE -VwProvDescDTer.Valor_PDDTer END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescDTer.CredDeb_PDDTer = 'D' THEN VwProvDescDTer.Valor_PDDTer ELSE -VwProvDescDTer.Valor_PDDTer END)")
            .AppendLine("        END                                         AS INSS,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                    AS IRRF,")
            .AppendLine("        NULL                                        AS DataFolha")
            .AppendLine("    FROM VwProvDescDTer")
            .AppendLine("    INNER JOIN DecimoTerceiro")
            .AppendLine("        ON DecimoTerceiro.NumCapRH_DTer   = VwProvDescDTer.NumCapRH_PDDTer")
            .AppendLine("       AND DecimoTerceiro.DataFolha_DTer  = VwProvDescDTer.DataFolha_PDDTer")
            .AppendLine("    WHERE VwProvDescDTer.VerbaInss_PD = 0")
            .AppendLine("    GROUP BY DecimoTerceiro.DataPgto_Dter, VwProvDescDTer.NumCapRH_PDDTer, DecimoTerceiro.Empresa_DTer, DecimoTerceiro.Obra_DTer")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    -- IRRF do 13º (prov/desc do décimo terceiro)")
            .AppendLine("    SELECT")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS BaseBruta,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS ValDepIrrf,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS VlrDedIRRFPensao,")
            .AppendLine("        DecimoTerceiro.DataPgto_Dter               AS DataPgto,")
            .AppendLine("        VwProvDescDTer.NumCapRH_PDDTer             AS NumCapRH,")
            .AppendLine("        DecimoTerceiro.Empresa_DTer                AS Empresa,")
            .AppendLine("        DecimoTerceiro.Obra_DTer                   AS Obra,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS INSS,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescDTer.CredDeb_PDDTer = 'D' THEN VwProvDescDTer.Valor_PDDTer ELSE -VwProvDescDTer.Valor_PDDTer END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescDTer.CredDeb_PDDTer = 'D' THEN VwProvDescDTer.Valor_PDDTer ELSE -VwProvDescDTer.Valor_PDDTer END)")
            .AppendLine("        END                                         AS IRRF,")
            .AppendLine("        NULL                                        AS DataFolha")
            .AppendLine("    FROM VwProvDescDTer")
            .AppendLine("    INNER JOIN DecimoTerceiro")
            .AppendLine("        ON DecimoTerceiro.NumCapRH_DTer   = VwProvDescDTer.NumCapRH_PDDTer")
            .AppendLine("       AND DecimoTerceiro.DataFolha_DTer  = VwProvDescDTer.DataFolha_PDDTer")
            .AppendLine("    WHERE VwProvDescDTer.VerbaIrrf_PD = 0")
            .AppendLine("    GROUP BY DecimoTerceiro.DataPgto_Dter, VwProvDescDTer.NumCapRH_PDDTer, DecimoTerceiro.Empresa_DTer, DecimoTerceiro.Obra_DTer")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    -- INSS do 13º na Rescisão")
            .AppendLine("    SELECT")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS BaseBruta,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS ValDepIrrf,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS VlrDedIRRFPensao,")
            .AppendLine("        Rescisao.DataPgto_Res                      AS DataPgto,")
            .AppendLine("        VwProvDescRescisao.NumCapRH_PdRes          AS NumCapRH,")
            .AppendLine("        CapacitacaoRH.Empresa_CapRH                AS Empresa,")
            .AppendLine("        CapacitacaoRH.Obra_CapRH                   AS Obra,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END)")
            .AppendLine("        END                                         AS INSS,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                    AS IRRF,")
            .AppendLine("        NULL                                        AS DataFolha")
            .AppendLine("    FROM VwProvDescRescisao")
            .AppendLine("    INNER JOIN Rescisao")
            .AppendLine("        ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("       AND Rescisao.Num_Res      = VwProvDescRescisao.NumRes_PdRes")
            .AppendLine("    INNER JOIN CapacitacaoRH")
            .AppendLine("        ON CapacitacaoRH.Num_CapRH = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("    WHERE VwProvDescRescisao.DecTerceiro_PD = 0")
            .AppendLine("      AND VwProvDescRescisao.Ferias_PD      = 1")
            .AppendLine("      AND VwProvDescRescisao.VerbaInss_PD   = 0")
            .AppendLine("    GROUP BY Rescisao.DataPgto_Res, VwProvDescRescisao.NumCapRH_PdRes, CapacitacaoRH.Empresa_CapRH, CapacitacaoRH.Obra_CapRH")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    -- IRRF do 13º na Rescisão")
            .AppendLine("    SELECT")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS BaseBruta,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS ValDepIrrf,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS VlrDedIRRFPensao,")
            .AppendLine("        Rescisao.DataPgto_Res                      AS DataPgto,")
            .AppendLine("        VwProvDescRescisao.NumCapRH_PdRes          AS NumCapRH,")
            .AppendLine("        CapacitacaoRH.Empresa_CapRH                AS Empresa,")
            .AppendLine("        CapacitacaoRH.Obra_CapRH                   AS Obra,")
            .AppendLine("        CAST(0 AS DECIMAL(18,2))                   AS INSS,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END)")
            .AppendLine("        END                                         AS IRRF,")
            .AppendLine("        NULL                                        AS DataFolha")
            .AppendLine("    FROM VwProvDescRescisao")
            .AppendLine("    INNER JOIN Rescisao")
            .AppendLine("        ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("       AND Rescisao.Num_Res      = VwProvDescRescisao.NumRes_PdRes")
            .AppendLine("    INNER JOIN CapacitacaoRH")
            .AppendLine("        ON CapacitacaoRH.Num_CapRH = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("    WHERE VwProvDescRescisao.DecTerceiro_PD = 0")
            .AppendLine("      AND VwProvDescRescisao.Ferias_PD      = 1")
            .AppendLine("      AND VwProvDescRescisao.VerbaIrrf_PD   = 0")
            .AppendLine("    GROUP BY Rescisao.DataPgto_Res, VwProvDescRescisao.NumCapRH_PdRes, CapacitacaoRH.Empresa_CapRH, CapacitacaoRH.Obra_CapRH")
            .AppendLine(") AS Base13")
            .AppendLine("INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = Base13.NumCapRH")
            .AppendLine("INNER JOIN Pessoas ON Pessoas.Cod_pes = CapacitacaoRH.CodPes_CapRH");
            // DataPgto is present in every branch, including the item branches that take it from
            // the 13th-salary or termination record, so each deduction falls in the same year as
            // the base it belongs to.
            sb.AppendLine("WHERE YEAR(Base13.DataPgto) = @ano");
            sb.AppendLine("   AND Base13.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            if (filtroFunc)
            {
                sb.AppendLine("  AND Pessoas.Cod_pes IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // Grouping by company and person is also where the subtraction happens, because the
            // CASE above compares the sums, not individual rows.
            sb.AppendLine("GROUP BY Base13.Empresa, Pessoas.Cod_pes;");

            // The resulting Salario13 is already net of deductions. The gross 13th base is not
            // returned separately.
            SqlRelatorioDirf = sb.ToString();
        }


        /// <summary>
        /// Tax withheld on the 13th salary, from 13th-salary payroll items and termination items.
        /// The termination flags match the IRRF-on-13th branch of DecimoTerceiroSalario, so both
        /// sections read the same termination items.
        /// </summary>
        private void IrrfSobreDecimoTerceiro()
        {
            // Sums the 13th-salary items whose VerbaIrrf_PD is 0, netted as debits minus credits
            // per 13th payment and floored at 0. It adds termination items with DecTerceiro_PD =
            // 0, Ferias_PD = 1 and VerbaIrrf_PD = 0, netted and floored the same way. The first
            // branch groups by the DecimoTerceiro columns while selecting them, so several payroll
            // months paid on the same date with the same hiring record, company and Obra are
            // netted together before the floor.
            StringBuilder sb = new StringBuilder()
            .AppendLine("SELECT")
            .AppendLine("    SUM(BaseIrrf13.Valor) AS IRRF13,")
            .AppendLine("    BaseIrrf13.Empresa AS numEmp,")
            .AppendLine("    Pessoas.Cod_pes AS codPes")
            .AppendLine("FROM (")
            .AppendLine("    SELECT")
            .AppendLine("        DecimoTerceiro.DataPgto_DTer           AS DataPgto,")
            .AppendLine("        DecimoTerceiro.NumCapRH_DTer           AS NumCapRH,")
            .AppendLine("        DecimoTerceiro.Empresa_DTer            AS Empresa,")
            .AppendLine("        DecimoTerceiro.Obra_DTer               AS Obra,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescDTer.CredDeb_PDDTer = 'D' THEN VwProvDescDTer.Valor_PDDTer ELSE -VwProvDescDTer.Valor_PDDTer END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescDTer.CredDeb_PDDTer = 'D' THEN VwProvDescDTer.Valor_PDDTer ELSE -VwProvDescDTer.Valor_PDDTer END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescDTer")
            .AppendLine("    INNER JOIN DecimoTerceiro")
            .AppendLine("        ON DecimoTerceiro.NumCapRH_DTer  = VwProvDescDTer.NumCapRH_PDDTer")
            .AppendLine("       AND DecimoTerceiro.DataFolha_DTer = VwProvDescDTer.DataFolha_PDDTer")
            .AppendLine("    WHERE VwProvDescDTer.VerbaIrrf_PD = 0")
            .AppendLine("    GROUP BY DecimoTerceiro.DataPgto_DTer, DecimoTerceiro.NumCapRH_DTer, DecimoTerceiro.Empresa_DTer, DecimoTerceiro.Obra_DTer")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    SELECT")
            .AppendLine("        Rescisao.DataPgto_Res                 AS DataPgto,")
            .AppendLine("        VwProvDescRescisao.NumCapRH_PdRes     AS NumCapRH,")
            .AppendLine("        CapacitacaoRH.Empresa_CapRH           AS Empresa,")
            .AppendLine("        CapacitacaoRH.Obra_CapRH              AS Obra,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescRescisao")
            .AppendLine("    INNER JOIN Rescisao")
            .AppendLine("        ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("       AND Rescisao.Num_Res      = VwProvDescRescisao.NumRes_PdRes")
            .AppendLine("    INNER JOIN CapacitacaoRH")
            .AppendLine("        ON CapacitacaoRH.Num_CapRH = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("    WHERE VwProvDescRescisao.DecTerceiro_PD = 0")
            .AppendLine("      AND VwProvDescRescisao.Ferias_PD      = 1")
            .AppendLine("      AND VwProvDescRescisao.VerbaIrrf_PD   = 0")
            .AppendLine("    GROUP BY Rescisao.DataPgto_Res, VwProvDescRescisao.NumCapRH_PdRes, CapacitacaoRH.Empresa_CapRH, CapacitacaoRH.Obra_CapRH")
            .AppendLine(") AS BaseIrrf13")
            .AppendLine("INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = BaseIrrf13.NumCapRH")
            .AppendLine("INNER JOIN Pessoas ON Pessoas.Cod_pes = CapacitacaoRH.CodPes_CapRH");
            // Both branches expose DataPgto from their own record, so the year filter is by the
            // 13th or termination payment date.
            sb.AppendLine("WHERE YEAR(BaseIrrf13.DataPgto) = @ano");
            sb.AppendLine("   AND BaseIrrf13.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            if (filtroFunc)
            {
                sb.AppendLine("  AND Pessoas.Cod_pes IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // One IRRF13 total per company and person, covering 13th payrolls and terminations
            // together.
            sb.AppendLine("GROUP BY BaseIrrf13.Empresa, Pessoas.Cod_pes;");

            SqlRelatorioDirf = sb.ToString();
        }

        /// <summary>
        /// Takes the listed items from monthly payroll, vacations and terminations, as credits
        /// minus debits per run floored at 0. The text matches OutrosEspecificar apart from the
        /// aliases, and matches PlrTributacaoExclusiva apart from the derived-table name. The
        /// output column is OutrosValorQuadro5, the same name the PLR section uses, so a consumer
        /// can read either result with one mapping.
        /// </summary>
        private void OutrosTributacaoExclusivaExcetoPlr()
        {
            StringBuilder sb = new StringBuilder()
            .AppendLine("SELECT")
            .AppendLine("    SUM(BaseOutros.Valor) AS OutrosValorQuadro5,")
            .AppendLine("    BaseOutros.Empresa AS numEmp,")
            .AppendLine("    Pessoas.Cod_pes AS codPes")
            .AppendLine("FROM (")
            .AppendLine("    SELECT")
            .AppendLine("        VwProvDescCalc.NumCapRH_PDC AS NumCapRH,")
            .AppendLine("        Calculo.Empresa_Cal         AS Empresa,")
            .AppendLine("        Calculo.Obra_Cal            AS Obra,")
            .AppendLine("        Calculo.DataPgto_Cal        AS DataPgto,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescCalc.CredDeb_PDC = 'C' THEN VwProvDescCalc.Valor_PDC ELSE -VwProvDescCalc.Valor_PDC END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescCalc.CredDeb_PDC = 'C' THEN VwProvDescCalc.Valor_PDC ELSE -VwProvDescCalc.Valor_PDC END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescCalc")
            .AppendLine("    INNER JOIN Calculo")
            .AppendLine("        ON Calculo.NumCapRH_Cal  = VwProvDescCalc.NumCapRH_PDC")
            .AppendLine("       AND Calculo.DataFolha_Cal = VwProvDescCalc.DataFolha_PDC")
            .AppendLine("    WHERE VwProvDescCalc.CodProvDesc_PD IN (SELECT * FROM Fn_SplitForTable(@rubricasSelecionadas,','))")
            .AppendLine("    GROUP BY Calculo.DataPgto_Cal, VwProvDescCalc.NumCapRH_PDC, Calculo.Empresa_Cal, Calculo.Obra_Cal")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    SELECT")
            .AppendLine("        VwProvDescFerias.NumCapRH_PDFer AS NumCapRH,")
            .AppendLine("        Ferias.Empresa_Fer              AS Empresa,")
            .AppendLine("        Ferias.Obra_Fer                 AS Obra,")
            .AppendLine("        Ferias.DataPgto_Fer             AS DataPgto,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescFerias.CredDeb_PDFer = 'C' THEN VwProvDescFerias.Valor_PDFer ELSE -VwProvDescFerias.Valor_PDFer END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescFerias.CredDeb_PDFer = 'C' THEN VwProvDescFerias.Valor_PDFer ELSE -VwProvDescFerias.Valor_PDFer END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescFerias")
            .AppendLine("    INNER JOIN Ferias")
            .AppendLine("        ON VwProvDescFerias.NumCapRH_PDFer  = Ferias.NumCapRH_Fer")
            .AppendLine("       AND VwProvDescFerias.NumFer_PDFer    = Ferias.NumFer_Fer")
            .AppendLine("       AND VwProvDescFerias.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer")
            .AppendLine("    WHERE VwProvDescFerias.CodProvDesc_PD IN (SELECT * FROM Fn_SplitForTable(@rubricasSelecionadas,','))")
            .AppendLine("    GROUP BY Ferias.DataPgto_Fer, VwProvDescFerias.NumCapRH_PDFer, Ferias.Empresa_Fer, Ferias.Obra_Fer ")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    SELECT")
            .AppendLine("        VwProvDescRescisao.NumCapRH_PdRes AS NumCapRH,")
            .AppendLine("        CapacitacaoRH.Empresa_CapRH       AS Empresa,")
            .AppendLine("        CapacitacaoRH.Obra_CapRH          AS Obra,")
            .AppendLine("        Rescisao.DataPgto_Res             AS DataPgto,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'C' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'C' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescRescisao")
            .AppendLine("    INNER JOIN Rescisao")
            .AppendLine("        ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("       AND Rescisao.Num_Res      = VwProvDescRescisao.NumRes_PdRes")
            .AppendLine("    INNER JOIN CapacitacaoRH")
            .AppendLine("        ON CapacitacaoRH.Num_CapRH = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("    WHERE VwProvDescRescisao.CodProvDesc_PD IN (SELECT * FROM Fn_SplitForTable(@rubricasSelecionadas,','))")
            .AppendLine("    GROUP BY Rescisao.DataPgto_Res, VwProvDescRescisao.NumCapRH_PdRes, CapacitacaoRH.Empresa_CapRH, CapacitacaoRH.Obra_CapRH ")
            .AppendLine(") AS BaseOutros")
            .AppendLine("INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = BaseOutros.NumCapRH")
            .AppendLine("INNER JOIN Pessoas ON Pessoas.Cod_pes = CapacitacaoRH.CodPes_CapRH");
            // The same year, company and optional person filters as the other item-based sections,
            // applied after the per-run floor.
            sb.AppendLine("WHERE YEAR(BaseOutros.DataPgto) = @ano");
            sb.AppendLine("   AND BaseOutros.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            if (filtroFunc)
            {
                sb.AppendLine("  AND Pessoas.Cod_pes IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // One row per company and person over all three sources.
            sb.AppendLine("GROUP BY BaseOutros.Empresa, Pessoas.Cod_pes;");

            SqlRelatorioDirf = sb.ToString();
        }

        private void PlrTributacaoExclusiva()
        {
            StringBuilder sb = new StringBuilder()
            .AppendLine("SELECT")
            .AppendLine("    SUM(BasePlr.Valor) AS OutrosValorQuadro5,")
            .AppendLine("    BasePlr.Empresa AS numEmp,")
            .AppendLine("    Pessoas.Cod_pes AS codPes")
            .AppendLine("FROM (")
            .AppendLine("    SELECT")
            .AppendLine("        VwProvDescCalc.NumCapRH_PDC AS NumCapRH,")
            .AppendLine("        Calculo.Empresa_Cal         AS Empresa,")
            .AppendLine("        Calculo.Obra_Cal            AS Obra,")
            .AppendLine("        Calculo.DataPgto_Cal        AS DataPgto,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescCalc.CredDeb_PDC = 'C' THEN VwProvDescCalc.Valor_PDC ELSE -VwProvDescCalc.Valor_PDC END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescCalc.CredDeb_PDC = 'C' THEN VwProvDescCalc.Valor_PDC ELSE -VwProvDescCalc.Valor_PDC END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescCalc")
            .AppendLine("    INNER JOIN Calculo")
            .AppendLine("        ON Calculo.NumCapRH_Cal  = VwProvDescCalc.NumCapRH_PDC")
            .AppendLine("       AND Calculo.DataFolha_Cal = VwProvDescCalc.DataFolha_PDC")
            .AppendLine("    WHERE VwProvDescCalc.CodProvDesc_PD IN (SELECT * FROM Fn_SplitForTable(@rubricasSelecionadas,','))")
            .AppendLine("    GROUP BY Calculo.DataPgto_Cal, VwProvDescCalc.NumCapRH_PDC, Calculo.Empresa_Cal, Calculo.Obra_Cal")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    SELECT")
            .AppendLine("        VwProvDescFerias.NumCapRH_PDFer AS NumCapRH,")
            .AppendLine("        Ferias.Empresa_Fer              AS Empresa,")
            .AppendLine("        Ferias.Obra_Fer                 AS Obra,")
            .AppendLine("        Ferias.DataPgto_Fer             AS DataPgto,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescFerias.CredDeb_PDFer = 'C' THEN VwProvDescFerias.Valor_PDFer ELSE -VwProvDescFerias.Valor_PDFer END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescFerias.CredDeb_PDFer = 'C' THEN VwProvDescFerias.Valor_PDFer ELSE -VwProvDescFerias.Valor_PDFer END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescFerias")
            .AppendLine("    INNER JOIN Ferias")
            .AppendLine("        ON VwProvDescFerias.NumCapRH_PDFer  = Ferias.NumCapRH_Fer")
            .AppendLine("       AND VwProvDescFerias.NumFer_PDFer    = Ferias.NumFer_Fer")
            .AppendLine("       AND VwProvDescFerias.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer")
            .AppendLine("    WHERE VwProvDescFerias.CodProvDesc_PD IN (SELECT * FROM Fn_SplitForTable(@rubricasSelecionadas,','))")
            .AppendLine("    GROUP BY Ferias.DataPgto_Fer, VwProvDescFerias.NumCapRH_PDFer, Ferias.Empresa_Fer, Ferias.Obra_Fer ")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    SELECT")
            .AppendLine("        VwProvDescRescisao.NumCapRH_PdRes AS NumCapRH,")
            .AppendLine("        CapacitacaoRH.Empresa_CapRH       AS Empresa,")
            .AppendLine("        CapacitacaoRH.Obra_CapRH          AS Obra,")
            .AppendLine("        Rescisao.DataPgto_Res             AS DataPgto,")
            .AppendLine("        CASE")
            .AppendLine("            WHEN SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'C' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END) < 0")
            .AppendLine("                THEN 0")
            .AppendLine("            ELSE SUM(CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'C' THEN VwProvDescRescisao.Valor_PdRes ELSE -VwProvDescRescisao.Valor_PdRes END)")
            .AppendLine("        END AS Valor")
            .AppendLine("    FROM VwProvDescRescisao")
            .AppendLine("    INNER JOIN Rescisao")
            .AppendLine("        ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("       AND Rescisao.Num_Res      = VwProvDescRescisao.NumRes_PdRes")
            .AppendLine("    INNER JOIN CapacitacaoRH")
            .AppendLine("        ON CapacitacaoRH.Num_CapRH = VwProvDescRescisao.NumCapRH_PdRes")
            .AppendLine("    WHERE VwProvDescRescisao.CodProvDesc_PD IN (SELECT * FROM Fn_SplitForTable(@rubricasSelecionadas,','))")
            .AppendLine("    GROUP BY Rescisao.DataPgto_Res, VwProvDescRescisao.NumCapRH_PdRes, CapacitacaoRH.Empresa_CapRH, CapacitacaoRH.Obra_CapRH ")
            .AppendLine(") AS BasePlr")
            .AppendLine("INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = BasePlr.NumCapRH")
            .AppendLine("INNER JOIN Pessoas ON Pessoas.Cod_pes = CapacitacaoRH.CodPes_CapRH");
            // The year comes from each run's payment date. A run whose items net to a negative
            // contributes 0, not a reduction.
            sb.AppendLine("WHERE YEAR(BasePlr.DataPgto) = @ano");
            sb.AppendLine("   AND BasePlr.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            if (filtroFunc)
            {
                sb.AppendLine("  AND Pessoas.Cod_pes IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // One OutrosValorQuadro5 row per company and person.
            sb.AppendLine("GROUP BY BasePlr.Empresa, Pessoas.Cod_pes;");

            // Because the alias matches the other line-3 section, a caller that needs both must
            // run two separate instances and keep the results apart itself.
            SqlRelatorioDirf = sb.ToString();
        }

        /// <summary>
        /// Health-plan costs per beneficiary, in two halves joined by UNION ALL. The first half
        /// covers the holder (CodDep_psb IS NULL) and takes the name and CPF from the employee's
        /// own person record. The second covers dependents (CodDep_psb IS NOT NULL) and takes them
        /// from the dependent's person record. Both halves must keep the same column order and
        /// types.
        /// </summary>
        private void PlanoSaude()
        {
            // A discount row counts only when TabCalculo has an entry with the same item code,
            // payroll month and hiring record. Matching entries from both sources in that derived
            // table are all joined, so one discount can be summed once per match. Tipo_psd must be
            // 1 or 2. The provider's cpf_pes is returned under the name CNPJOperadora. Output is
            // one row per provider, beneficiary name and CPF, company and employee.
            StringBuilder sb = new StringBuilder()
            .AppendLine("SELECT")
            .AppendLine("    Operadora.nome_pes                    AS Operadora,")
            .AppendLine("    Operadora.cpf_pes                     AS CNPJOperadora,")
            .AppendLine("    Beneficiario.nome_pes                 AS NomeBeneficiario,")
            .AppendLine("    Beneficiario.cpf_pes                  AS CPFBeneficiario,")
            .AppendLine("    SUM(PlanoSaudeDescontos.Valor_psd)    AS TotalBeneficiario,")
            .AppendLine("    TabCalculo.Empresa                    AS numEmp,")
            .AppendLine("    PesFunc.Cod_pes                          AS codPes")
            .AppendLine("FROM PlanoSaudeBeneficiarios")
            .AppendLine("INNER JOIN CapacitacaoRH")
            .AppendLine("    ON PlanoSaudeBeneficiarios.NumCapRh_psb = CapacitacaoRH.Num_CapRH")
            .AppendLine("INNER JOIN Pessoas Beneficiario")
            .AppendLine("    ON Beneficiario.cod_pes = CapacitacaoRH.CodPes_CapRH")
            .AppendLine("INNER JOIN PlanoSaude")
            .AppendLine("    ON PlanoSaude.Cod_pls = PlanoSaudeBeneficiarios.CodPlano_psb")
            .AppendLine("INNER JOIN Pessoas Operadora")
            .AppendLine("    ON Operadora.cod_pes = PlanoSaude.CodPes_pls")
            .AppendLine("INNER JOIN PlanoSaudeDescontos")
            .AppendLine("    ON PlanoSaudeBeneficiarios.CodPlano_psb = PlanoSaudeDescontos.CodPlano_psd")
            .AppendLine("   AND PlanoSaudeBeneficiarios.Cod_psb      = PlanoSaudeDescontos.CodBen_psd")
            .AppendLine("INNER JOIN ");
            // INNER JOIN was appended just before this call. The derived table and its ON clause
            // must follow directly, or the SQL is left with a dangling JOIN.
            AdicionaJoinTabCalculo(sb)
            .AppendLine("    ON TabCalculo.CodProvDesc_PD = PlanoSaudeDescontos.CodProvDesc_psd")
            .AppendLine("   AND TabCalculo.DataFolha      = PlanoSaudeDescontos.MesFolha_psd")
            .AppendLine("   AND TabCalculo.NumCapRH       = PlanoSaudeBeneficiarios.NumCapRh_psb")
            .AppendLine("INNER JOIN CapacitacaoRH Func ON Func.Num_CapRH = TabCalculo.NumCapRH")
            .AppendLine("INNER JOIN Pessoas PesFunc ON PesFunc.Cod_pes = Func.CodPes_CapRH")
            .AppendLine("WHERE YEAR(TabCalculo.DataPgto) = @ano")
            .AppendLine("  AND PlanoSaudeBeneficiarios.CodDep_psb IS NULL")
            .AppendLine("  AND PlanoSaudeDescontos.Tipo_psd IN (1, 2)");
            // The person filter goes before the company filter. Both are appended to the WHERE
            // clause above and must stay before GROUP BY.
            if (filtroFunc)
            {
                // PesFunc is reached through TabCalculo's hiring record, the same record the
                // beneficiary row points to. Filtering here limits both the holder and the
                // dependents to the chosen employees.
                sb.AppendLine("  AND PesFunc.Cod_pes IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // The company comes from TabCalculo: payroll company for monthly entries,
            // hiring-record company for terminations.
            sb.AppendLine("   AND TabCalculo.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            // Grouping includes the provider, so an employee on two plans gets a separate total
            // for each. The first half has no trailing semicolon, because the UNION ALL must
            // follow.
            sb.AppendLine("GROUP BY")
            .AppendLine("    Operadora.nome_pes,")
            .AppendLine("    Operadora.cpf_pes,")
            .AppendLine("    Beneficiario.nome_pes,")
            .AppendLine("    Beneficiario.cpf_pes,")
            .AppendLine("    TabCalculo.Empresa,")
            .AppendLine("    PesFunc.Cod_pes")
            .AppendLine("")
            .AppendLine("UNION ALL")
            .AppendLine("")
            .AppendLine("SELECT")
            .AppendLine("    Operadora.nome_pes                    AS Operadora,")
            .AppendLine("    Operadora.cpf_pes                     AS CNPJOperadora,")
            .AppendLine("    Dependente.nome_pes                   AS NomeBeneficiario,")
            .AppendLine("    Dependente.cpf_pes                    AS CPFBeneficiario,")
            .AppendLine("    SUM(PlanoSaudeDescontos.Valor_psd)    AS TotalBeneficiario,")
            .AppendLine("    TabCalculo.Empresa                    AS numEmp,")
            .AppendLine("    PesFunc.Cod_pes                          AS codPes")
            .AppendLine("FROM PlanoSaudeBeneficiarios")
            .AppendLine("INNER JOIN CapacitacaoRH")
            .AppendLine("    ON PlanoSaudeBeneficiarios.NumCapRh_psb = CapacitacaoRH.Num_CapRH")
            .AppendLine("INNER JOIN Pessoas Dependente")
            .AppendLine("    ON Dependente.cod_pes = PlanoSaudeBeneficiarios.CodDep_psb")
            .AppendLine("INNER JOIN PlanoSaude")
            .AppendLine("    ON PlanoSaude.Cod_pls = PlanoSaudeBeneficiarios.CodPlano_psb")
            .AppendLine("INNER JOIN Pessoas Operadora")
            .AppendLine("    ON Operadora.cod_pes = PlanoSaude.CodPes_pls")
            .AppendLine("INNER JOIN PlanoSaudeDescontos")
            .AppendLine("    ON PlanoSaudeBeneficiarios.CodPlano_psb = PlanoSaudeDescontos.CodPlano_psd")
            .AppendLine("   AND PlanoSaudeBeneficiarios.Cod_psb      = PlanoSaudeDescontos.CodBen_psd")
            .AppendLine("INNER JOIN ");
            // Same derived table as the first half. It is appended again because each half of the
            // UNION ALL needs its own copy of the join.
            AdicionaJoinTabCalculo(sb)
            .AppendLine("    ON TabCalculo.CodProvDesc_PD = PlanoSaudeDescontos.CodProvDesc_psd")
            .AppendLine("   AND TabCalculo.DataFolha      = PlanoSaudeDescontos.MesFolha_psd")
            .AppendLine("   AND TabCalculo.NumCapRH       = PlanoSaudeBeneficiarios.NumCapRh_psb")
            .AppendLine("INNER JOIN CapacitacaoRH Func ON Func.Num_CapRH = TabCalculo.NumCapRH")
            .AppendLine("INNER JOIN Pessoas PesFunc ON PesFunc.Cod_pes = Func.CodPes_CapRH")
            .AppendLine("WHERE YEAR(TabCalculo.DataPgto) = @ano")
            .AppendLine("  AND PlanoSaudeBeneficiarios.CodDep_psb IS NOT NULL")
            .AppendLine("  AND PlanoSaudeDescontos.Tipo_psd IN (1, 2)");
            // The dependent half repeats the same person and company filters, so both halves cover
            // the same employees and companies.
            if (filtroFunc)
            {
                sb.AppendLine("  AND PesFunc.Cod_pes IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // Placed after the optional person filter. It is part of the same WHERE clause because
            // each condition starts with AND.
            sb.AppendLine("   AND TabCalculo.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            // Only this second GROUP BY ends with a semicolon, which terminates the whole UNION
            // ALL statement.
            sb.AppendLine("GROUP BY")
            .AppendLine("    Operadora.nome_pes,")
            .AppendLine("    Operadora.cpf_pes,")
            .AppendLine("    Dependente.nome_pes,")
            .AppendLine("    Dependente.cpf_pes,")
            .AppendLine("    TabCalculo.Empresa,")
            .AppendLine("    PesFunc.Cod_pes;");

            // Each beneficiary appears once per provider, company and employee, with holders and
            // dependents told apart only by the name and CPF columns.
            SqlRelatorioDirf = sb.ToString();
        }
        /// <summary>
        /// Builds a derived table aliased TabCalculo: one row per monthly-payroll or termination
        /// entry, with item code, hiring record, payroll month, payment date, company and Obra. It
        /// returns the same builder so the caller can chain its own ON clause right after ") AS
        /// TabCalculo".
        /// </summary>
        private static StringBuilder AdicionaJoinTabCalculo(StringBuilder sb)
        {
            // Unions monthly-payroll item entries with termination item entries into one table of
            // item code, hiring record, payroll month, payment date, company and Obra.
            // Terminations have no payroll month, so DataFolha is built as the first day of the
            // termination month at midnight. For a termination on the 17th, DAY gives 17, DATEADD
            // subtracts 16 days, and style 126 cut to CHAR(10) keeps only the date part. That
            // value can then equal PlanoSaudeDescontos.MesFolha_psd, which the caller matches
            // against DataFolha.
            return sb.AppendLine("(    SELECT")
            .AppendLine("        VwProvDescCalc.CodProvDesc_PD AS CodProvDesc_PD,")
            .AppendLine("        VwProvDescCalc.NumCapRH_PDC   AS NumCapRh,")
            .AppendLine("        Calculo.DataFolha_Cal         AS DataFolha,")
            .AppendLine("        Calculo.DataPgto_Cal          AS DataPgto,")
            .AppendLine("        Calculo.Empresa_Cal           AS Empresa,")
            .AppendLine("        Calculo.Obra_Cal              AS Obra")
            .AppendLine("    FROM VwProvDescCalc")
            .AppendLine("    INNER JOIN Calculo")
            .AppendLine("        ON VwProvDescCalc.NumCapRH_PDC  = Calculo.NumCapRH_Cal")
            .AppendLine("       AND VwProvDescCalc.DataFolha_PDC = Calculo.DataFolha_Cal")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    SELECT")
            .AppendLine("        VwProvDescRescisao.CodProvDesc_PD AS CodProvDesc_PD,")
            .AppendLine("        VwProvDescRescisao.NumCapRH_PdRes AS NumCapRh,")
            .AppendLine("        CAST(CONVERT(CHAR(10), DATEADD(DAY, -(DAY(Rescisao.DataRescisao_Res) - 1), Rescisao.DataRescisao_Res), 126) AS DATETIME) AS DataFolha,")
            .AppendLine("        Rescisao.DataPgto_Res             AS DataPgto,")
            .AppendLine("        CapacitacaoRH.Empresa_CapRH       AS Empresa,")
            .AppendLine("        CapacitacaoRH.Obra_CapRH          AS Obra")
            .AppendLine("    FROM VwProvDescRescisao")
            .AppendLine("    INNER JOIN Rescisao")
            .AppendLine("        ON VwProvDescRescisao.NumCapRH_PdRes = Rescisao.NumCapRH_Res")
            .AppendLine("       AND VwProvDescRescisao.NumRes_PdRes   = Rescisao.Num_Res")
            .AppendLine("    INNER JOIN CapacitacaoRH")
            .AppendLine("        ON CapacitacaoRH.Num_CapRH = Rescisao.NumCapRH_Res")
            .AppendLine(") AS TabCalculo");
        }


        /// <summary>
        /// Alimony per beneficiary, split into the regular pension and the pension on the 13th
        /// salary. Each source row for an employee is paired with every active pension-holding
        /// dependent of that employee, and each dependent's share is then summed.
        /// </summary>
        private void PensaoAlimenticiaQuadro7()
        {
            // Each income row is paired with every dependent of the same employee who has
            // PensaoAlim_Dep = 1 and whose pension period covers the payment date. With two such
            // dependents, each row is counted once for each. When Valor_Dep is null, the share is
            // a percentage: 30 percent of a regular pension of 1000 gives 300. Otherwise the fixed
            // Valor_Dep counts only when the matching column is positive. A 13th-only row with
            // Valor_Dep 500 adds 0 regular and 500 to the 13th. ISNULL turns missing pension
            // columns into 0, so the WHERE sum stays comparable.
            StringBuilder sb = new StringBuilder()
            .AppendLine("SELECT")
            .AppendLine("    PesFunc.cod_pes AS codPes,")
            .AppendLine("    TabPensao.Empresa AS numEmp,")
            .AppendLine("    Pessoas.nome_pes AS NomeBeneficiario,")
            .AppendLine("    Pessoas.cpf_pes  AS CPFBeneficiario,")
            .AppendLine("    SUM(")
            .AppendLine("        CASE")
            .AppendLine("            WHEN Dependente.Valor_Dep IS NULL")
            .AppendLine("                THEN (Dependente.Percentual_Dep / 100.0) * TabPensao.VlrPensaoCal")
            .AppendLine("            WHEN TabPensao.VlrPensaoCal > 0 THEN Dependente.Valor_Dep")
            .AppendLine("            ELSE 0")
            .AppendLine("        END")
            .AppendLine("    ) AS vlrDedPenAlim,")
            .AppendLine("    SUM(")
            .AppendLine("        CASE")
            .AppendLine("            WHEN Dependente.Valor_Dep IS NULL")
            .AppendLine("                THEN (Dependente.Percentual_Dep / 100.0) * TabPensao.VlrPensao13")
            .AppendLine("            WHEN TabPensao.VlrPensao13 > 0 THEN Dependente.Valor_Dep")
            .AppendLine("            ELSE 0")
            .AppendLine("        END")
            .AppendLine("    ) AS vlrDedPenAlimDecTerc")
            .AppendLine("FROM (")
            .AppendLine("    SELECT")
            .AppendLine("        11 AS tpRend,")
            .AppendLine("        Calculo.NumCapRH_Cal AS NumCapRh,")
            .AppendLine("        Calculo.DataPgto_Cal AS DataPgto,")
            .AppendLine("        (ISNULL(Calculo.VlrDedIRRFPensao_Cal, 0) + ISNULL(Calculo.VlrDedIRRFPensaoDifFerias_Cal, 0)) AS VlrPensaoCal,")
            .AppendLine("        0 AS VlrPensao13,")
            .AppendLine("        Calculo.Empresa_Cal AS Empresa,")
            .AppendLine("        Calculo.Obra_Cal    AS Obra")
            .AppendLine("    FROM Calculo")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    -- Rescisão (pensão sobre rendimentos 'normais')")
            .AppendLine("    SELECT")
            .AppendLine("        11 AS tpRend,")
            .AppendLine("        Rescisao.NumCapRH_Res AS NumCapRh,")
            .AppendLine("        Rescisao.DataPgto_Res AS DataPgto,")
            .AppendLine("        ISNULL(Rescisao.VlrDedIRRFPensao_Res, 0) AS VlrPensaoCal,")
            .AppendLine("        0 AS VlrPensao13,")
            .AppendLine("        CapacitacaoRH.Empresa_CapRH AS Empresa,")
            .AppendLine("        CapacitacaoRH.Obra_CapRH    AS Obra")
            .AppendLine("    FROM Rescisao")
            .AppendLine("    INNER JOIN CapacitacaoRH")
            .AppendLine("        ON CapacitacaoRH.Num_CapRH = Rescisao.NumCapRH_Res")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    -- Rescisão (pensão sobre 13º)")
            .AppendLine("    SELECT")
            .AppendLine("        12 AS tpRend,")
            .AppendLine("        Rescisao.NumCapRH_Res AS NumCapRh,")
            .AppendLine("        Rescisao.DataPgto_Res AS DataPgto,")
            .AppendLine("        0 AS VlrPensaoCal,")
            .AppendLine("        ISNULL(Rescisao.VlrDedIRRFPensaoDecterc_Res, 0) AS VlrPensao13,")
            .AppendLine("        CapacitacaoRH.Empresa_CapRH AS Empresa,")
            .AppendLine("        CapacitacaoRH.Obra_CapRH    AS Obra")
            .AppendLine("    FROM Rescisao")
            .AppendLine("    INNER JOIN CapacitacaoRH")
            .AppendLine("        ON CapacitacaoRH.Num_CapRH = Rescisao.NumCapRH_Res")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    -- 13º (cálculo do décimo terceiro)")
            .AppendLine("    SELECT")
            .AppendLine("        12 AS tpRend,")
            .AppendLine("        DecimoTerceiro.NumCapRH_DTer AS NumCapRh,")
            .AppendLine("        DecimoTerceiro.DataPgto_DTer AS DataPgto,")
            .AppendLine("        0 AS VlrPensaoCal,")
            .AppendLine("        ISNULL(DecimoTerceiro.VlrDedIRRFPensao_Dter, 0) AS VlrPensao13,")
            .AppendLine("        DecimoTerceiro.Empresa_DTer AS Empresa,")
            .AppendLine("        DecimoTerceiro.Obra_DTer    AS Obra")
            .AppendLine("    FROM DecimoTerceiro")
            .AppendLine("")
            .AppendLine("    UNION ALL")
            .AppendLine("")
            .AppendLine("    -- Férias")
            .AppendLine("    SELECT")
            .AppendLine("        13 AS tpRend,")
            .AppendLine("        Ferias.NumCapRH_Fer AS NumCapRh,")
            .AppendLine("        Ferias.DataPgto_Fer AS DataPgto,")
            .AppendLine("        ISNULL(Ferias.VlrDedIRRFPensao_Fer, 0) AS VlrPensaoCal,")
            .AppendLine("        0 AS VlrPensao13,")
            .AppendLine("        Ferias.Empresa_Fer AS Empresa,")
            .AppendLine("        Ferias.Obra_Fer    AS Obra")
            .AppendLine("    FROM Ferias")
            .AppendLine(") AS TabPensao")
            .AppendLine("INNER JOIN CapacitacaoRH")
            .AppendLine("    ON CapacitacaoRH.Num_CapRH = TabPensao.NumCapRH")
            .AppendLine("INNER JOIN Pessoas PesFunc ON PesFunc.Cod_pes = CapacitacaoRH.CodPes_CapRH")
            .AppendLine("INNER JOIN Dependente")
            .AppendLine("    ON Dependente.CodFunc_Dep = CapacitacaoRH.CodPes_CapRH")
            .AppendLine("INNER JOIN Pessoas")
            .AppendLine("    ON Pessoas.cod_pes = Dependente.CodDepCad_Dep")
            .AppendLine("WHERE Dependente.PensaoAlim_Dep = 1")
            .AppendLine("  AND (TabPensao.VlrPensaoCal + TabPensao.VlrPensao13) > 0")
            .AppendLine("  AND Dependente.DtInicioPens_Dep <= TabPensao.DataPgto")
            .AppendLine("  AND ISNULL(Dependente.DtTerminoPens_Dep, TabPensao.DataPgto) >= TabPensao.DataPgto")
            .AppendLine("  AND YEAR(TabPensao.DataPgto) = @ano");
            // Filters on the employee (PesFunc), not on the beneficiary. Choosing an employee
            // returns all of that employee's pension beneficiaries.
            if (filtroFunc)
            {
                // Checked against the employee's code reached through the hiring record, the same
                // column returned as codPes.
                sb.AppendLine("  AND PesFunc.Cod_pes IN (SELECT * FROM Fn_SplitForTable(@codPes,','))");
            }
            // The company is the source's own company, or the hiring-record company for
            // terminations, as aliased in each TabPensao branch.
            sb.AppendLine("   AND TabPensao.Empresa IN (SELECT * FROM Fn_SplitForTable(@empresa, ','))");
            // Obra is in the grouping but not in the output. A beneficiary paid under several
            // Obras of the same company therefore comes out as several rows with the same company,
            // person and CPF.
            sb.AppendLine("GROUP BY")
            .AppendLine("    TabPensao.Empresa,")
            .AppendLine("    TabPensao.Obra,")
            .AppendLine("    Pessoas.cpf_pes,")
            .AppendLine("    PesFunc.cod_pes,")
            .AppendLine("    Pessoas.nome_pes;");

            // The stored statement groups by beneficiary CPF and name, so two beneficiaries
            // sharing a name but with different CPFs stay separate rows.
            SqlRelatorioDirf = sb.ToString();
        }
    }
}
