' Builds, as one text, the T-SQL that lists a contract's items and their structure rows with
' contracted quantity, quantity already measured and, when measurements are chosen, those
' measurements' fields. The main function first normalizes the filter lists and works out which
' measurement codes apply. It then fills several StringBuilders: the joins to planning links, the
' union of item and structure rows, and the outer select with its GROUP BY. Finally it stitches
' these after a chain of CTEs. The code "0" in codigosAcompanhamentos switches the query to a mode
' that keeps only rows with quantity still to measure. The two shared helpers turn comma lists
' into SQL IN lists.
Option Strict Off
Option Explicit On
Imports UAU.Dal
Imports System.Text
Imports UAU.Dal.Contracts
Imports System.Linq
Imports UAU.BoletoRegistroOnline.Dal

Imports Talledex.Uau.Interfaces.Infra.VO
Imports UAU.Dal.Interfaces
Imports UAU.Dal.Interfaces.Financeiro.VO
Imports UAU.Dal.Interfaces.Medicao.VO
Imports UAU.Helpers
Imports UAU.Helpers.Types
Imports UAU.UAUADODB
Imports UAU.Utils.Excel


Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Imports System.Net.Mail
Imports System.Net.WebRequestMethods

Imports UAU.Interfaces.Infra.Repositorio
Imports System.Data.SqlClient
Imports UAU.Interfaces.Infra
Imports UAU.Dominio.Medicao
Imports UAU.GestaoArmazenamentos
Imports UAU.GestaoArmazenamentos.Interfaces
Imports UAU.GestaoArmazenamentos.VO

Imports UAU.BoletoRegistroOnLine.Dominio
Imports UAU.EmprestimoFolha.Dominio
Imports UAU.Pagamentos
Imports UAU.Recebimentos.Repositorio
Imports UAU.Dal.Interfaces.Medicao
Imports UAU.Recebimentos
Imports UAU.ContratosVendas.Dominio
Imports UAU.Compras
Imports UAU.Infra
Imports UAU.Pagamentos.Dominio
Imports UAU.DocumentosDigitais


Partial Public Class GerAcompExecContrato

    ''' <summary>
    ''' Only returns the SQL text; nothing runs here. Numbers are concatenated straight into the
    ''' query. qtdeCasaDec sets the scale of each NUMERIC(18, n) cast, so qtdeCasaDec = 2 makes
    ''' quantities sum and compare at two decimals. sequencia and sequenciasEstrutura filter
    ''' structure rows, while ItensContrato and servMaterial filter both item and structure rows.
    ''' agruparServMat merges rows of different measurements and, in the "0" mode, of different
    ''' items.
    ''' </summary>
    Public Function GerarSqlParaConsultarDadosDoAcompanhamento(ByVal codAcomp As Integer, ByVal empresa As Short, ByVal codContrato As Integer, _
                    ByVal item As Short, ByVal sequencia As String, ByVal qtdeCasaDec As Byte, Optional ByVal CodTipologia As String = "", Optional ByVal NumPer As Integer = 0, _
                    Optional ByVal Personalizacoes As String = "", Optional ByVal ItensContrato As String = "", Optional ByVal sequenciasEstrutura As String = "", _
                    Optional ByVal servMaterial As String = "", Optional ByVal codAcompGeral As Integer = 0, Optional ByVal agruparServMat As Boolean = False) As String
        Dim sql As New StringBuilder
        Dim strCamposTipoServ As String = String.Empty
        Dim strQtdeAcMed As String = String.Empty

        Dim strJoinItensContrato As New StringBuilder
        Dim strQuerySeqEstSelect As New StringBuilder
        Dim strQuerySeqEstFrom As New StringBuilder
        Dim strCamposServMat As New StringBuilder
        Dim sqlQuantidade As New StringBuilder
        Dim sqlTemp As New StringBuilder
        Dim sqlBase As New StringBuilder

        Dim codigosAcompanhamentos As String = String.Empty

        Try

            ' Turns a free comma list into quoted literals: 1.1, '1.2' becomes '1.1','1.2'. Blank
            ' and "0" are left untouched because later checks read them as no filter.
            If sequencia.Trim <> "" AndAlso sequencia.Trim <> "0" Then
                Dim vArray = sequencia.Replace("'", "").Replace(" ", "").Split(",").ToArray()
                sequencia = "'" & String.Join("','", vArray) & "'"
            End If

            ' Same quoting for the structure codes used in the CodItem_est filters further down.
            If sequenciasEstrutura.Trim <> "" Then
                Dim vArray = sequenciasEstrutura.Replace("'", "").Replace(" ", "").Split(",").ToArray()
                sequenciasEstrutura = "'" & String.Join("','", vArray) & "'"
            End If

            If ItensContrato.Trim <> "" Then
                ' Produces a bare numeric list; a non-numeric entry makes Integer.Parse raise
                ' FormatException, which the Catch rethrows.
                ItensContrato = MontarListaSqlNumerica(ItensContrato)
            End If

            If servMaterial.Trim <> "" Then
                ' Produces quoted text literals with embedded quotes doubled, for the Serv
                ' filters.
                servMaterial = MontarListaSqlTexto(servMaterial)
            End If

            ' With a general measurement, the helper's string is used as-is inside IN (...).
            ' Otherwise the Integer codAcomp is converted implicitly under Option Strict Off, so
            ' codAcomp = 0 yields "0", the pending-balance mode.
            If codAcompGeral > 0 Then
                codigosAcompanhamentos = obterCodigosAcompExeContratoConcatenadosPorAcompGeral(empresa, codContrato, codAcompGeral)
            Else
                codigosAcompanhamentos = codAcomp
            End If

            ' These measurement columns go into both SELECT halves and their GROUP BY lists
            ' through the same string, which keeps them in step.
            If codigosAcompanhamentos <> "0" Then
                strCamposTipoServ = ", DtInicio_aec, DtFim_aec, Porc_aec, Obs_aec, Etapa_aec, CodGeral_aec, CodMed_aec "
            End If

            ' Measured quantity per group, or 0 when no measurement row joins; with qtdeCasaDec =
            ' 3 each Qtde_aec is cast to NUMERIC(18, 3) before the sum.
            strQtdeAcMed = String.Format(" COALESCE(SUM(CAST(Qtde_aec As NUMERIC(18, {0}))),0) As Qtde_AcMed", qtdeCasaDec)

            ' The join leaves out sequence and code, so a contract item row also collects the
            ' measurement rows of its structure rows; PossuiEstrutura and Cod_aec in
            ' strCamposServMat depend on that.
            With strJoinItensContrato
                .Append("LEFT OUTER JOIN AcompExecContrato")
                .Append(" On Empresa_itens = Empresa_aec")
                .Append(" And Contrato_itens = Contrato_aec")
                .Append(" And Item_itens = Item_aec")
            End With

            ' Pending mode: links are read from the planning link tables rather than from a
            ' measurement.
            If codigosAcompanhamentos = "0" Then
                With strQuerySeqEstSelect
                    .Append(" LEFT OUTER JOIN ")
                    .Append("(Select Empresa_icp As Empresa_vnc, Obra_icp As Obra_vnc, ItemContServ_icp As ItemCont_vnc, '' as Mes_vnc, ")
                    ' Plain links get SeqCont_vnc '0' so they match contract item rows, whose SEQ
                    ' is '0'.
                    .Append("     '0' as SeqCont_vnc, '' as SeqEstr_vnc, Item_icp as Item_vnc, Prod_icp as Prod_vnc, Contrato_icp as Contrato_vnc ")
                    .Append(" From ItensContPl ")
                    .Append(" Where Empresa_icp = " & empresa & " And ContratoServ_icp = " & codContrato)
                    ' The correlated count returns a row once two links share company, contract,
                    ' service and contract item, so NOT EXISTS keeps a plain link only when it is
                    ' the sole one for those keys.
                    .Append("        And Not Exists (Select Count(1) as QtVinc From ItensContPl as Tbl ")
                    .Append("                        Where Tbl.Empresa_icp = ItensContPl.Empresa_icp ")
                    .Append("                            And Tbl.ContratoServ_icp = ItensContPl.ContratoServ_icp ")
                    .Append("                            AND Tbl.Serv_icp = ItensContPl.Serv_icp ")
                    .Append("                            AND Tbl.ItemContServ_icp = ItensContPl.ItemContServ_icp ")
                    .Append("                        Having Count(1) > 1)")

                    ' Structure links keep their own sequences and have no link-count filter.
                    .Append(" Union ")
                    .Append(" Select Empresa_icep, Obra_icep, ItemContServ_icep, '' as Mes_vnc, SequenciaContServ_icep, ")
                    .Append("     SequenciaPl_icep, Item_icep, Prod_icep, Contrato_icep ")
                    .Append(" From ItensContEstPl ")
                    .Append(" Where Empresa_icep = " & empresa & " And ContratoServ_icep = " & codContrato & ") as TblVinc ")
                    ' Matched on item and sequence, so each row gets the link made exactly for it.
                    .Append(" ON Item = TblVinc.ItemCont_vnc And Seq = TblVinc.SeqCont_vnc")
                End With
                ' A second copy of the plain links, joined on item only. A structure row without
                ' its own link therefore falls back to its item's link. It carries its own
                ' PlanProd and Pessoas aliases so both copies can be read side by side.
                With strQuerySeqEstFrom
                    .Append(" LEFT OUTER JOIN ")
                    .Append("(Select Empresa_icp as Empresa_vnc, Obra_icp as Obra_vnc, ItemContServ_icp as ItemCont_vnc, '' as Mes_vnc, ")
                    .Append("     '0' as SeqCont_vnc, '' as SeqEstr_vnc, Item_icp as Item_vnc, Prod_icp as Prod_vnc, Contrato_icp as Contrato_vnc, ")
                    .Append("     Descr_descitem AS Descr_descitem ")
                    .Append(" From ItensContPl ")
                    .Append(" LEFT  JOIN VwDescrItensPL ")
                    .Append(" ON Empresa_descitem = ItensContPl.Empresa_icp ")
                    .Append(" AND Obra_descitem = ItensContPl.Obra_icp ")
                    .Append(" AND Produto_descitem = ItensContPl.Prod_icp ")
                    .Append(" AND Contrato_descitem = ItensContPl.Contrato_icp ")
                    .Append(" AND Item_descitem = ItensContPl.Item_icp ")
                    .Append(" Where Empresa_icp = " & empresa & " And ContratoServ_icp = " & codContrato)
                    .Append("        And Not Exists (Select Count(1) as QtVinc From ItensContPl as Tbl ")
                    .Append("                        Where Tbl.Empresa_icp = ItensContPl.Empresa_icp ")
                    .Append("                            And Tbl.ContratoServ_icp = ItensContPl.ContratoServ_icp ")
                    .Append("                            AND Tbl.Serv_icp = ItensContPl.Serv_icp")
                    .Append("                            AND Tbl.ItemContServ_icp = ItensContPl.ItemContServ_icp")
                    .Append("                        Having Count(1) > 1)")

                    .Append(" ) as TblVincServEst ")
                    .Append(" ON  Item = TblVincServEst.ItemCont_vnc")
                    .Append(" LEFT OUTER JOIN PlanProd PlanProdVincServEst ON ")
                    .Append("     TblVincServEst.Obra_vnc = PlanProdVincServEst.Obra_ppl AND ")
                    .Append("     TblVincServEst.Empresa_vnc = PlanProdVincServEst.Empresa_ppl AND ")
                    .Append("     TblVincServEst.Prod_vnc = PlanProdVincServEst.Prod_ppl AND ")
                    .Append("     TblVincServEst.Contrato_vnc = PlanProdVincServEst.Contrato_ppl ")
                    .Append(" LEFT OUTER JOIN Pessoas PessoasVincServEst ON ")
                    .Append("     PlanProdVincServEst.CodPes_ppl = PessoasVincServEst.Cod_pes")
                End With
                With sqlTemp
                    ' ISNULL prefers the exact-sequence link from TblVinc and falls back to the
                    ' item-level link from TblVincServEst.
                    .Append(" TblTemp.*, ISNULL(TblVinc.Item_vnc,TblVincServEst.Item_vnc) AS Item_vnc, ISNULL(TblVinc.Mes_vnc,TblVincServEst.Mes_vnc) AS Mes_vnc, ISNULL(TblVinc.SeqEstr_vnc,TblVincServEst.SeqEstr_vnc) AS SeqEstr_vnc, ")
                    ' Each label is code, a dash and a description; a code of -3 prints the
                    ' literal 'Indireto' instead of the joined name.
                    .Append("     CASE WHEN TblVinc.Prod_vnc IS NOT NULL ")
                    .Append("        THEN (Cast(TblVinc.Prod_vnc as varchar) + ' - ' + (CASE WHEN TblVinc.Prod_vnc = -3 THEN 'Indireto' ELSE PlanProdVinc.Descricao_ppl END)) ")
                    .Append("        ELSE (Cast(TblVincServEst.Prod_vnc as varchar) + ' - ' + (CASE WHEN TblVincServEst.Prod_vnc = -3 THEN 'Indireto' ELSE PlanProdVincServEst.Descricao_ppl END)) ")
                    .Append("     END as Prod_vnc, ")
                    .Append("     CASE WHEN TblVinc.Contrato_vnc IS NOT NULL ")
                    .Append("        THEN (Cast(TblVinc.Contrato_vnc as varchar) + ' - ' + (CASE WHEN TblVinc.Contrato_vnc = -3 THEN 'Indireto' ELSE PessoasVinc.Nome_pes END)) ")
                    .Append("        ELSE (Cast(TblVincServEst.Contrato_vnc as varchar) + ' - ' + (CASE WHEN TblVincServEst.Contrato_vnc = -3 THEN 'Indireto' ELSE PessoasVincServEst.Nome_pes END)) ")
                    .Append("     END as Contrato_vnc, ")
                    .Append("     Descr_descitem AS Descr_descitem ")
                End With
            Else
                ' Specific measurements: links are those stored with the listed measurements in
                ' AcExeContPl. The measurement row's sequence, or '0' when null, is the join key
                ' to the union rows.
                With strQuerySeqEstSelect
                    .Append(" LEFT OUTER JOIN ")
                    .Append("(Select Empresa_AcPl as Empresa_vnc, Obra_cont as Obra_vnc, Item_aec as ItemCont_vnc, PlMes_AcPl as Mes_vnc, ")
                    .Append("     Item_AcPl as Item_vnc, Prod_AcPl as Prod_vnc, ContratoPl_AcPl as Contrato_vnc, SequenciaPl_AcPl as SeqEstr_vnc, ")
                    .Append("     Coalesce(Sequencia_aec, '0') As SeqCont_vnc ")
                    .Append("     ,VWDescrItensPl.Descr_descitem AS Descr_descitem ")
                    .Append(" From AcExeContPl INNER JOIN AcompExecContrato ON ")
                    .Append("     AcExeContPl.Empresa_AcPl = AcompExecContrato.Empresa_aec ")
                    .Append("     And AcExeContPl.Contrato_AcPl = AcompExecContrato.Contrato_aec ")
                    .Append("     And AcExeContPl.CodAec_AcPl = AcompExecContrato.Cod_aec ")
                    .Append(" INNER JOIN Contratos On ")
                    .Append("     AcExeContPl.Empresa_AcPl = Contratos.Empresa_Cont ")
                    .Append("     And AcExeContPl.Contrato_AcPl = Contratos.Cod_cont ")
                    .Append(" LEFT JOIN VWDescrItensPl ")
                    .Append("     ON AcExeContPl.Empresa_AcPl = Empresa_descitem ")
                    .Append("     AND [AcExeContPl].Item_AcPl = Item_descitem ")
                    .Append("     AND [AcExeContPl].Prod_AcPl = Produto_descitem ")
                    .Append("     AND contratos.Obra_cont = Obra_descitem ")
                    .Append("     AND [AcExeContPl].ContratoPl_AcPl = Contrato_descitem ")
                    .Append(" Where Empresa_AcPl = " & empresa)
                    .Append("     And Contrato_AcPl = " & codContrato)
                    .Append("     And CodAec_AcPl IN(" & codigosAcompanhamentos & ")) as TblVinc ")
                    .Append(" ON Item = TblVinc.ItemCont_vnc And Seq = TblVinc.SeqCont_vnc")
                End With
                ' Zera o StringBuilder, pois ele não será utilizado para esse caso.
                strQuerySeqEstFrom.Clear()

                With sqlTemp
                    ' Descricao_ppl and Nome_pes come from the PlanProdVinc and PessoasVinc joins
                    ' added after TblVinc in the final assembly.
                    .Append(" TblTemp.*, TblVinc.Item_vnc, TblVinc.Descr_descitem, TblVinc.Mes_vnc, TblVinc.SeqEstr_vnc, ")
                    .Append("     (Cast(TblVinc.Prod_vnc as varchar) + ' - ' + (CASE WHEN TblVinc.Prod_vnc = -3 THEN 'Indireto' ELSE Descricao_ppl END)) as Prod_vnc, ")
                    .Append("     (Cast(TblVinc.Contrato_vnc as varchar) + ' - ' + (CASE WHEN TblVinc.Contrato_vnc = -3 THEN 'Indireto' ELSE Nome_pes END)) as Contrato_vnc ")
                End With
            End If
            With strCamposServMat
                ' First half of the union: contract items, with origin 'I' and SEQ '0'.
                .Append("SELECT Item_itens AS Item, Serv_itens AS Serv, Descr_itens AS Descr,")
                .Append("       Unid_itens AS Unid, '0' AS SEQ, '' AS Tipo, 'I' AS Origem, ")
                ' 'S' when any joined measurement row has a non-'0' sequence. In that case Cod_aec
                ' is reported as 0, so the item line is not tied to a single measurement.
                .Append("       '' AS CodItem, CASE WHEN MAX(COALESCE(AcompExecContrato.Sequencia_aec,'0')) <> '0' THEN 'S' ELSE 'N' END AS PossuiEstrutura, ")
                .Append("       CAST(Qtde_itens AS NUMERIC(18," & qtdeCasaDec & ")) AS Qtde, ")
                .Append("       CAST(Qtde_itens AS NUMERIC(18," & qtdeCasaDec & ")) AS QtdeAgrupadaPorItem, ")
                .Append("       '' AS CodItemPai_est, Item_itens AS ItemOrdemEst, ")
                .Append("       CASE WHEN MAX(COALESCE(AcompExecContrato.Sequencia_aec, '0')) <> '0' THEN 0 ELSE Cod_aec END AS Cod_aec, ")
                .Append(strQtdeAcMed).Append(strCamposTipoServ)
                .Append(" FROM ItensContrato ").Append(strJoinItensContrato.ToString)
                .Append(" WHERE Empresa_itens = " & empresa)
                .Append("   AND Contrato_itens = " & codContrato)
                ' Pending mode keeps items with positive quantity. Otherwise only rows joined to
                ' the listed measurements are kept, which drops items never measured there.
                If codigosAcompanhamentos = "0" Then
                    .Append(" AND Qtde_itens > 0")
                Else
                    .Append(" AND Cod_aec IN (" & codigosAcompanhamentos & ")")
                End If
                If ItensContrato.Trim <> "" Then
                    .Append(" AND Item_itens in (" & ItensContrato & ")")
                End If
                If servMaterial.Trim <> "" Then
                    .Append(" AND Serv_itens in (" & servMaterial & ")")
                End If

                ' Cod_aec is grouped, so an item measured in several measurements yields one row
                ' each.
                .AppendFormat(" GROUP BY Item_itens, Serv_itens, Descr_itens, Unid_itens, Qtde_itens, Cod_aec {0}", strCamposTipoServ)

                If codigosAcompanhamentos = "0" Then
                    ' Keeps an item only while contracted quantity exceeds measured. Qtde_itens 10
                    ' with measurements 4 and 6 sums to 10 and drops out; with 4 and 5 it stays.
                    .Append(" HAVING CAST(Qtde_itens AS NUMERIC(18," & qtdeCasaDec & ")) > COALESCE(SUM(CAST(Qtde_aec AS NUMERIC(18," & qtdeCasaDec & "))),0)")
                End If

                ' UNION, not UNION ALL, so identical rows from the two halves collapse into one.
                .Append(" UNION ")
                .Append(" SELECT  ")
                ' Second half: structure rows from the Base CTE, with origin 'E' and their own
                ' sequence.
                .Append("       e.Item_est AS Item, ")
                .Append("       e.Serv_est AS Serv, ")
                .Append("       Desc_cger AS Descr, ")
                .Append("       '' AS Unid, ")
                .Append("       e.Sequencia_est AS SEQ, ")
                .Append("       e.Tipo_est AS Tipo, ")
                .Append("       'E' AS Origem, ")
                .Append("       e.CodItem_est AS CodItem, ")
                .Append("       'N' AS PossuiEstrutura, ")
                .Append("       CAST(e.Qtde_est AS NUMERIC(18," & qtdeCasaDec & ")) AS Qtde, ")
                ' Total of the same code, service and sequence across all items of the contract,
                ' from the QtdeAgrupada CTE; 0 when no match.
                .Append("       CAST(ISNULL(q.QtdeAgrupadaPorItem,0) AS NUMERIC(18," & qtdeCasaDec & ")) AS QtdeAgrupadaPorItem, ")
                .Append("       ISNULL(cp.CodItemPai_est,'') AS CodItemPai_est, ")
                .Append("       ISNULL(io.ItemOrdemEst, e.Item_est) AS ItemOrdemEst, ")
                ' With agruparServMat, the code becomes the constant '0' and is left out of GROUP
                ' BY below, so different measurements of one structure row merge.
                .Append(String.Format("{0}, ", If(agruparServMat, "'0' as Cod_aec", "Cod_aec")))
                .Append(strQtdeAcMed).Append(strCamposTipoServ)
                .Append("  FROM Base e ")
                .Append("  LEFT JOIN AcompExecContrato ON ")
                .Append("       e.Empresa_est = Empresa_aec ")
                .Append("   AND e.Contrato_est = Contrato_aec ")
                .Append("   AND e.Item_est = Item_aec ")
                ' Unlike the item join, this matches the exact structure row, including code and
                ' sequence.
                .Append("   AND e.CodItem_est = CodItem_aec ")
                .Append("   AND e.Sequencia_est = Sequencia_aec ")
                .Append("  LEFT JOIN ItensDeEstrutura ON Codigo_cger = e.CodItem_est ")

                ' Adição dos CTEs de ITEM
                .Append("  LEFT JOIN CodPai cp ON  cp.Empresa_est = e.Empresa_est ")
                .Append("                       AND cp.Contrato_est = e.Contrato_est ")
                .Append("                       AND cp.Item_est = e.Item_est ")
                .Append("                       AND cp.Sequencia_est = e.Sequencia_est ")

                .Append("  LEFT JOIN ItemOrdemCalc io ON io.Empresa_est = e.Empresa_est ")
                .Append("                             AND io.Contrato_est = e.Contrato_est ")
                .Append("                             AND io.Item_est = e.Item_est ")
                .Append("                             AND io.Sequencia_est = e.Sequencia_est ")

                .Append("  LEFT JOIN QtdeAgrupada q ON q.Empresa_est = e.Empresa_est ")
                .Append("                           AND q.Contrato_est = e.Contrato_est ")
                .Append("                           AND q.CodItem_est = e.CodItem_est ")
                .Append("                           AND q.Serv_est = e.Serv_est ")
                .Append("                           AND q.Sequencia_est = e.Sequencia_est ")

                .Append(" WHERE e.Empresa_est = " & empresa)
                .Append("   AND e.Contrato_est = " & codContrato)
                If codAcompGeral = 0 Then
                    If codigosAcompanhamentos = "0" Then
                        .Append(" AND e.Qtde_est > 0")
                        ' sequencia is compared with CodItem_est here, not with Sequencia_est.
                        If sequencia.Trim <> "" AndAlso sequencia.Trim <> "0" Then
                            .Append(" AND e.CodItem_est IN(" & sequencia & ")")
                        End If
                    Else

                        ' Trace for '10','20': the Replace gives CodItem_est < '10' OR
                        ' e.CodItem_est < '20'. So rows measured under those codes are kept, plus
                        ' any structure row whose code sorts below one of them as text, whatever
                        ' its measurement.
                        If sequenciasEstrutura <> "" AndAlso sequenciasEstrutura.Trim <> "0" Then
                            .Append(" AND ((e.CodItem_est IN (" & sequenciasEstrutura & ")")
                            .Append("   AND Cod_aec IN (" & codigosAcompanhamentos & "))")
                            .Append("    OR (e.CodItem_est < " & sequenciasEstrutura.Replace(",", " OR e.CodItem_est < ") & "))")
                        ElseIf sequencia.Trim <> "" AndAlso sequencia.Trim <> "0" Then
                            .Append(" AND ((e.Sequencia_est = " & sequencia)
                            .Append("   AND Cod_aec IN (" & codigosAcompanhamentos & "))")
                            .Append("    OR (e.Sequencia_est < " & sequencia)
                            .Append("   AND e.Tipo_est = 0")
                            .Append("   AND e.Item_est = " & item & "))")
                        Else
                            .Append(" AND Cod_aec IN (" & codigosAcompanhamentos & ")")
                        End If
                    End If
                Else
                    ' General measurement: keeps rows measured in any listed code, plus Tipo_est 0
                    ' rows whose sequence is a leading part of a measured sequence of the same
                    ' item. Trace: row '1' of item 3 gives '13'. Measured '1.2' of item 3 is cut
                    ' to length 1, giving '1', plus '3', also '13', so the row is kept.
                    .Append(" AND ((Cod_aec IN (" & codigosAcompanhamentos & "))")
                    .Append("   OR (e.Tipo_est = 0 AND CAST(e.Sequencia_est AS VARCHAR) + CAST(e.Item_est AS VARCHAR) IN (")
                    .Append("       SELECT SUBSTRING(COALESCE(Sequencia_aec,''),1,LEN(e.Sequencia_est)) + CAST(COALESCE(Item_aec,'') AS VARCHAR) ")
                    .Append("       FROM AcompExecContrato ")
                    .Append("       WHERE Empresa_aec = " & empresa)
                    .Append("         AND Contrato_aec = " & codContrato)
                    .Append("         AND Cod_aec IN (" & codigosAcompanhamentos & "))))")
                End If

                If ItensContrato.Trim <> "" Then
                    .Append(" AND e.Item_est IN (" & ItensContrato & ")")
                End If

                If servMaterial.Trim <> "" Then
                    .Append(" AND e.Serv_est IN (" & servMaterial & ")")
                End If

                ' Repeats the ISNULL expressions exactly, since SQL Server needs each
                ' non-aggregated select expression in GROUP BY.
                .Append(" GROUP BY ")
                .Append("       e.Item_est, e.Serv_est, Desc_cger, e.Qtde_est, ISNULL(q.QtdeAgrupadaPorItem,0), ")
                .Append("       e.Sequencia_est, e.Tipo_est, e.CodItem_est, e.Empresa_est, e.Contrato_est, ")
                .Append("       ISNULL(cp.CodItemPai_est,''), ISNULL(io.ItemOrdemEst, e.Item_est) ")
                .Append(strCamposTipoServ)

                If Not agruparServMat Then
                    .Append(",Cod_aec")
                End If

                If codigosAcompanhamentos = "0" Then
                    ' Same pending-balance rule as for items, applied to each structure row.
                    .Append(" HAVING CAST(e.Qtde_est AS NUMERIC(18," & qtdeCasaDec & ")) > COALESCE(SUM(CAST(Qtde_aec AS NUMERIC(18," & qtdeCasaDec & "))),0)")
                End If
            End With

            ' In pending mode Item is not always a grouping key, so it is taken as MIN(Item); with
            ' agruparServMat that is the lowest item among the merged rows.
            If codigosAcompanhamentos <> "0" Then
                sqlQuantidade.Append("TABELA.Item as itemOrdem, ")
                sqlQuantidade.Append("TABELA.Item, ")
            Else
                sqlQuantidade.Append("MIN(TABELA.Item) As itemOrdem, ")
                sqlQuantidade.Append("MIN(TABELA.Item) As Item, ")
            End If
            sqlQuantidade.Append("TABELA.Serv,")
            ' Indents by four spaces per dot: SEQ '1.2.3' has two dots, giving eight spaces before
            ' Descr.
            sqlQuantidade.Append("SPACE((LEN(TABELA.SEQ) - LEN(REPLACE(TABELA.SEQ, '.', ''))) * 4) + TABELA.Descr 'Descr', ")
            sqlQuantidade.Append("TABELA.Unid, ")
            sqlQuantidade.Append("TABELA.SEQ, ")
            sqlQuantidade.Append("TABELA.Tipo, ")
            sqlQuantidade.Append("TABELA.Origem, ")
            sqlQuantidade.Append("TABELA.CodItem, ")
            ' Quantities are summed only when rows merge; otherwise they are grouping keys in
            ' sqlBase.
            If agruparServMat Then
                sqlQuantidade.Append("SUM(Qtde) AS Qtde, ")
                sqlQuantidade.Append("SUM(QtdeAgrupadaPorItem) AS QtdeAgrupadaPorItem, ")
            Else
                sqlQuantidade.Append("Qtde, ")
                sqlQuantidade.Append("QtdeAgrupadaPorItem, ")
            End If
            sqlQuantidade.Append("SUM(Qtde_AcMed) As Qtde_AcMed, ")
            ' MAX keeps one value per group when several joined links differ.
            sqlQuantidade.Append("MAX(TABELA.Item_vnc) As Item_vnc, ")
            sqlQuantidade.Append("MAX(TABELA.Mes_vnc) As Mes_vnc, ")
            sqlQuantidade.Append("MAX(TABELA.SeqEstr_vnc) As SeqEstr_vnc, ")
            sqlQuantidade.Append("MAX(TABELA.Prod_vnc) As Prod_vnc , ")
            sqlQuantidade.Append("MAX(TABELA.Contrato_vnc) As Contrato_vnc, ")
            sqlQuantidade.Append("MAX(TABELA.Descr_descitem) As Descr_descitem, ")
            sqlQuantidade.Append("PossuiEstrutura, ")
            sqlQuantidade.Append("CodItemPai_est, ")
            sqlQuantidade.Append("MIN(ItemOrdemEst) AS  ItemOrdemEst ")
            If codigosAcompanhamentos <> "0" Then
                sqlQuantidade.Append(",TABELA.DtInicio_aec, ")
                sqlQuantidade.Append("TABELA.DtFim_aec, ")
                sqlQuantidade.Append("TABELA.Porc_aec, ")
                sqlQuantidade.Append("TABELA.Obs_aec, ")
                sqlQuantidade.Append("TABELA.Etapa_aec, ")
                sqlQuantidade.Append("TABELA.Cod_aec, ")
                sqlQuantidade.Append("TABELA.CodGeral_aec, ")
                sqlQuantidade.Append("ISNULL(TABELA.CodMed_aec,0) As CodMed_aec ")
            End If

            ' Outer GROUP BY. Each non-aggregated column of sqlQuantidade must appear here under
            ' the same conditions, or the query fails; a column added to one list needs the same
            ' change in the other.
            sqlBase.Append("TABELA.Serv,")
            sqlBase.Append("TABELA.Descr, ")
            sqlBase.Append("TABELA.Unid, ")
            sqlBase.Append("TABELA.SEQ, ")
            sqlBase.Append("TABELA.Tipo, ")
            sqlBase.Append("TABELA.Origem, ")
            sqlBase.Append("TABELA.CodItem, ")
            sqlBase.Append("PossuiEstrutura, ")
            sqlBase.Append("CodItemPai_est ")
            If Not agruparServMat Then
                sqlBase.Append(",Qtde ")
                sqlBase.Append(",QtdeAgrupadaPorItem ")
                sqlBase.Append(",TABELA.Item")
            End If
            If codigosAcompanhamentos <> "0" Then
                sqlBase.Append(",TABELA.DtInicio_aec, ")
                sqlBase.Append("TABELA.DtFim_aec, ")
                sqlBase.Append("TABELA.Porc_aec, ")
                sqlBase.Append("TABELA.Obs_aec, ")
                sqlBase.Append("TABELA.Etapa_aec, ")
                sqlBase.Append("TABELA.CodGeral_aec, ")
                sqlBase.Append("CodMed_aec, ")
                sqlBase.Append("TABELA.Cod_aec, ")
                sqlBase.Append("TABELA.Item ")
            End If

            With sql
                ' Base holds this contract's structure rows with positive quantity and feeds the
                ' structure half of the union.
                .Append("WITH Base AS (")
                .Append("    SELECT e.Empresa_est, e.Contrato_est, e.Item_est, e.Serv_est, e.Sequencia_est, ")
                .Append("           e.Tipo_est, e.CodItem_est, e.Qtde_est ")
                .Append("    FROM EstruturaContrato e ")
                .Append("    WHERE e.Empresa_est = " & empresa)
                .Append("      AND e.Contrato_est = " & codContrato)
                .Append("      AND e.Qtde_est > 0")
                .Append("), ")
                ' Root segment before the first dot. '2.1.4' plus '.' finds the dot at position 2,
                ' cuts '2.' and strips it to '2'. The appended '.' makes '7' give '7' as well.
                .Append("SeqRaiz AS (")
                .Append("    SELECT b.*, ")
                .Append("           REPLACE(SUBSTRING(b.Sequencia_est, 1, CHARINDEX('.', b.Sequencia_est + '.')), '.', '') AS SeqRaiz ")
                .Append("    FROM Base b")
                .Append("), ")
                ' Code of the structure row at the root sequence of the same item. MAX keeps one
                ' when several match, and the row is NULL when none do, which the select turns
                ' into ''.
                .Append("CodPai AS (")
                .Append("    SELECT s.Empresa_est, s.Contrato_est, s.Item_est, s.Sequencia_est, ")
                .Append("           MAX(esp.CodItem_est) AS CodItemPai_est ")
                .Append("    FROM SeqRaiz s ")
                .Append("    LEFT JOIN EstruturaContrato esp ")
                .Append("      ON esp.Empresa_est = s.Empresa_est ")
                .Append("     AND esp.Contrato_est = s.Contrato_est ")
                .Append("     AND esp.Item_est = s.Item_est ")
                .Append("     AND esp.Sequencia_est = s.SeqRaiz ")
                .Append("    GROUP BY s.Empresa_est, s.Contrato_est, s.Item_est, s.Sequencia_est")
                .Append("), ")
                ' Pairs each structure row with the code found at its root sequence, for
                ' ItemOrdemCalc.
                .Append("ItemOrdem AS (")
                .Append("    SELECT s.Empresa_est, s.Contrato_est, s.Item_est, s.Serv_est, s.Sequencia_est, ")
                .Append("           s.SeqRaiz, estRaiz.CodItem_est AS CodItemRaiz ")
                .Append("    FROM SeqRaiz s ")
                .Append("    LEFT JOIN EstruturaContrato estRaiz ")
                .Append("      ON estRaiz.Empresa_est = s.Empresa_est ")
                .Append("     AND estRaiz.Contrato_est = s.Contrato_est ")
                .Append("     AND estRaiz.Item_est = s.Item_est ")
                .Append("     AND estRaiz.Sequencia_est = s.SeqRaiz")
                .Append("), ")
                ' Lowest item holding a row with the same service, the same root code and a
                ' sequence starting with the root text. ItemOrdemEst uses it so rows sharing a
                ' root across items sort under that item.
                .Append("ItemOrdemCalc AS (")
                .Append("    SELECT io.Empresa_est, io.Contrato_est, io.Item_est, io.Sequencia_est, ")
                .Append("           MIN(esp.Item_est) AS ItemOrdemEst ")
                .Append("    FROM ItemOrdem io ")
                .Append("    LEFT JOIN EstruturaContrato esp ")
                .Append("      ON esp.Empresa_est = io.Empresa_est ")
                .Append("     AND esp.Contrato_est = io.Contrato_est ")
                .Append("     AND esp.Serv_est = io.Serv_est ")
                .Append("     AND esp.Sequencia_est LIKE io.SeqRaiz + '%' ")
                .Append("     AND esp.CodItem_est = io.CodItemRaiz ")
                .Append("    GROUP BY io.Empresa_est, io.Contrato_est, io.Item_est, io.Sequencia_est")
                .Append("), ")
                ' Sums quantity per code, service and sequence while ignoring item, so the same
                ' structure row repeated in several items adds up.
                .Append("QtdeAgrupada AS (")
                .Append("    SELECT e.Empresa_est, e.Contrato_est, e.CodItem_est, e.Serv_est, e.Sequencia_est, ")
                .Append("           SUM(e.Qtde_est) AS QtdeAgrupadaPorItem ")
                .Append("    FROM EstruturaContrato e ")
                .Append("    WHERE e.Empresa_est = " & empresa)
                .Append("      AND e.Contrato_est = " & codContrato)
                .Append("      AND e.Qtde_est > 0 ")
                .Append("    GROUP BY e.Empresa_est, e.Contrato_est, e.CodItem_est, e.Serv_est, e.Sequencia_est")
                .Append(") ")
                ' The outer select groups TABELA: the union (TblTemp) joined with its links and
                ' planning names.
                .Append("Select " & sqlQuantidade.ToString)
                .Append(" FROM (")

                'Seleciona os dados do tipo servico junto com o item e sequencia que ele esta vinculado.
                .Append("Select " & sqlTemp.ToString)
                .Append(" FROM (" & strCamposServMat.ToString & ") As TblTemp " & strQuerySeqEstSelect.ToString)
                .Append(" LEFT OUTER JOIN PlanProd PlanProdVinc On ")
                .Append("     TblVinc.Empresa_vnc = PlanProdVinc.Empresa_ppl And ")
                .Append("     TblVinc.Obra_vnc = PlanProdVinc.Obra_ppl And ")
                .Append("     TblVinc.Prod_vnc = PlanProdVinc.Prod_ppl And ")
                .Append("     TblVinc.Contrato_vnc = PlanProdVinc.Contrato_ppl ")
                .Append(" LEFT OUTER JOIN Pessoas PessoasVinc On ")
                .Append("     PlanProdVinc.CodPes_ppl = PessoasVinc.Cod_pes")
                ' Empty in specific-measurement mode, so only TblVinc and its joins apply there.
                .Append(" " & strQuerySeqEstFrom.ToString)
                .Append(") As TABELA ")

                'Agrupa e ordena os itens
                .Append(" GROUP BY " & sqlBase.ToString)
                .Append(" ORDER BY ")
                ' Seq and Serv are compared as stored, so text sequences order as text, for
                ' example '1.10' before '1.2'.
                If codigosAcompanhamentos = "0" Then
                    .Append(" itemOrdem, item")
                Else
                    .Append(" item ")
                End If
                .Append(", Serv, Seq")
            End With
            GerarSqlParaConsultarDadosDoAcompanhamento = sql.ToString
        Catch ex As Exception
            ' Rethrows with the original stack, so errors such as FormatException reach the caller
            ' unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Strips quotes and parses each entry, so '3', 05 gives 3,5. An empty entry, as from a
    ''' trailing comma, makes Integer.Parse throw.
    ''' </summary>
    Private Shared Function MontarListaSqlNumerica(ByVal valores As String) As String
        Return String.Join(",", valores.Replace("'", "").Split(","c).Select(Function(v) Integer.Parse(v.Trim()).ToString()))
    End Function

    ''' <summary>
    ''' Trims spaces and outer quotes, doubles inner quotes and wraps each entry: A, 'B', D'X gives
    ''' 'A','B','D''X'.
    ''' </summary>
    Private Shared Function MontarListaSqlTexto(ByVal valores As String) As String
        Return "'" & String.Join("','", valores.Split(","c).Select(Function(v) v.Trim().Trim("'"c).Replace("'", "''"))) & "'"
    End Function

End Class
