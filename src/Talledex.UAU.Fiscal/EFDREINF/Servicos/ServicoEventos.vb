' Lists the EFD-REINF events of one escrituração company whose start month matches a given month,
' plus all of its R1000 events, filtered by a set of situação codes, each with its summed tax
' values and a related person. The method builds one SQL statement in the class-level sql builder
' and runs it through oEventoReinf. It then walks the class-level result recordset and copies each
' row into an EventoPendenteDetalhado. Because sql and result are class members rather than
' locals, the builder is cleared before use and both keep this call's contents after it returns.
' Values come from a derived table that adds up amounts from six linked sources per event number.
' The person comes from a second derived table joined the same way.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.EFDREINF.DAL
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Notificacao
Imports Talledex.UAU.Fiscal.EFDREINF.Validacao
Imports Talledex.UAU.Fiscal.EFDREINF.ViewModels
Imports Talledex.UAU.Fiscal.EFDREINF.Extensions
Imports Talledex.UAU.Fiscal.Impostos.ApuracaoCPRB
Imports Talledex.UAU.Fiscal.Impostos.ApuracaoImposto
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports UAU.Fiscal.EFDREINF.DAL
Imports Talledex.UAU.DAL.Interfaces
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Infra
Imports Talledex.UAU.Interfaces.Infra
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace EFDREINF.Servicos
<System.Runtime.InteropServices.ComVisible(True) >
Partial Public Class ServicoEventos

#Region "Métodos Públicos"
    ''' <summary>
    ''' Método que retorna o valor pendente e excluido detalhado de um evento pela
    ''' data de cadastro, ou seja, os eventos que serão excluidos ou enviados pelo WebService
    ''' </summary>
    ''' <param name="dtCadastro">Data do cadastro com mês e ano dos eventos pendentes ou excluidos</param>
    ''' <param name="situacao">Situações possíveis: 0 a 12</param>
    ''' <returns>Uma lista de EventoPendenteDetalhado</returns>
    Public Function ListarEventoPendenteOuExcluidoDetalhado(ByVal dtCadastro As Date, ByVal situacao As String, ByVal empresa As Integer) As List(Of EventoPendenteDetalhado)

        ' Always returned, even when the query finds nothing, so callers get an empty list rather
        ' than Nothing.
        Dim listaEventos As New List(Of EventoPendenteDetalhado)
        Dim eventoModel As EventoPendenteDetalhado

        ' The situação text goes straight into the IN list, so only digits, commas, spaces and
        ' single quotes survive. For example, "1, 2; x" becomes "1, 2 " and "'3','5'" stays as it
        ' is. A Nothing argument is treated as an empty string.
        Dim situacaoSegura As String = New String(If(situacao, String.Empty).Where(Function(c) (c >= "0"c AndAlso c <= "9"c) OrElse c = ","c OrElse c = " "c OrElse c = "'"c).ToArray())

        ' The builder is a class member, so it is emptied first to drop any text left in it before
        ' this statement is appended.
        sql.Clear()

        ' ISNULL turns a missing person into code 0 and empty name and document. This is why
        ' NomePes, CPFPes and CodPes are later read without IsDBNull checks.
        sql.AppendLine("SELECT ISNULL(PessoasEvento.cod_pes, 0) AS CodPes,")
        sql.AppendLine("	   ISNULL(PessoasEvento.nome_pes, '') AS NomePes,")
        sql.AppendLine("	   ISNULL(PessoasEvento.cpf_pes, '') AS CPFPes,")
        sql.AppendLine("	   EventoREINF.*, Valores.*")
        sql.AppendLine("FROM EventoREINF")
        ' Valores has one row per event number holding the sums of all value columns. It is
        ' left-joined, so events with no linked values still appear, with NULL in every value
        ' column.
        sql.AppendLine("LEFT JOIN (")
        sql.AppendLine("			SELECT NumEvento,")
        sql.AppendLine("				   SUM(ValorBruto) AS ValorBruto,")
        sql.AppendLine("				   SUM(ValorBaseINSS) AS ValorBaseINSS,")
        sql.AppendLine("				   SUM(ValorINSS) AS ValorINSS,")
        sql.AppendLine("				   SUM(ValorBaseIR) AS ValorBaseIR,")
        sql.AppendLine("				   SUM(ValorIR) AS ValorIR,")
        sql.AppendLine("				   SUM(ValorBasePIS) AS ValorBasePIS,")
        sql.AppendLine("				   SUM(ValorPIS) AS ValorPIS,")
        sql.AppendLine("				   SUM(ValorBaseCOFINS) AS ValorBaseCOFINS,")
        sql.AppendLine("				   SUM(ValorCOFINS) AS ValorCOFINS,")
        sql.AppendLine("				   SUM(ValorBaseCSLL) AS ValorBaseCSLL,")
        sql.AppendLine("				   SUM(ValorCSLL) AS ValorCSLL,")
        sql.AppendLine("				   SUM(ValorBaseAgregado) AS ValorBaseAgregado,")
        sql.AppendLine("				   SUM(ValorAgregado) AS ValorAgregado,")
        sql.AppendLine("				   SUM(ValorRetencao) AS ValorRetencao,")
        sql.AppendLine("				   SUM(Exclusoes) AS Exclusoes,")
        sql.AppendLine("				   SUM(Adicoes) AS Adicoes,")
        sql.AppendLine("				   SUM(ValorBaseCPRB) AS ValorBaseCPRB,")
        sql.AppendLine("				   SUM(ValorCPRB) AS ValorCPRB")
        sql.AppendLine("			FROM (")
        sql.AppendLine(" 					--EventoREINFNotaFiscalEntrada")
        ' Entry notes are grouped per note as well as per event. For codes starting with R4,
        ' ValorBruto takes the note's own total once per note instead of adding up the linked
        ' lines. For example, two lines on one note whose total is 1000 give 1000, and a second
        ' note of 500 raises the event's total to 1500 in the outer SUM.
        sql.AppendLine("					SELECT EventoREINFNotaFiscalEntrada.NumEvento_evtrnf AS NumEvento,")
        sql.AppendLine("						   CASE WHEN EventoREINF.CodEvento_evtr LIKE 'R4%'")
        sql.AppendLine("								THEN NotasFiscaisEnt.ValorTotNota_nfe")
        sql.AppendLine("								ELSE SUM(EventoREINFNotaFiscalEntrada.ValTotalBruto_evtrnf)")
        sql.AppendLine("						   END AS ValorBruto,")
        sql.AppendLine("						   SUM(EventoREINFNotaFiscalEntrada.ValBaseCalculoINSS_evtrnf) AS ValorBaseINSS,")
        sql.AppendLine("						   SUM(EventoREINFNotaFiscalEntrada.ValINSS_evtrnf) AS ValorINSS,")
        sql.AppendLine("						   SUM(EventoREINFNotaFiscalEntrada.ValBaseCalculoIR_evtrnf) AS ValorBaseIR,")
        sql.AppendLine("						   SUM(EventoREINFNotaFiscalEntrada.ValIR_evtrnf) AS ValorIR,")
        sql.AppendLine("						   SUM(EventoREINFNotaFiscalEntrada.ValBaseCalculoPIS_evtrnf) AS ValorBasePIS,")
        sql.AppendLine("						   SUM(EventoREINFNotaFiscalEntrada.ValPIS_evtrnf) AS ValorPIS,")
        sql.AppendLine("						   SUM(EventoREINFNotaFiscalEntrada.ValBaseCalculoCOFINS_evtrnf) AS ValorBaseCOFINS,")
        sql.AppendLine("						   SUM(EventoREINFNotaFiscalEntrada.ValCOFINS_evtrnf) AS ValorCOFINS,")
        sql.AppendLine("						   SUM(EventoREINFNotaFiscalEntrada.ValBaseCalculoCSLL_evtrnf) AS ValorBaseCSLL,")
        sql.AppendLine("						   SUM(EventoREINFNotaFiscalEntrada.ValCSLL_evtrnf) AS ValorCSLL,")
        sql.AppendLine("						   SUM(EventoREINFNotaFiscalEntrada.ValBaseCalculoAgreg_evtrnf) AS ValorBaseAgregado,")
        sql.AppendLine("						   SUM(EventoREINFNotaFiscalEntrada.ValAgreg_evtrnf) AS ValorAgregado,")
        sql.AppendLine("						   0 AS ValorRetencao, 0 AS Exclusoes, 0 AS Adicoes, 0 AS ValorBaseCPRB,")
        sql.AppendLine("						   0 AS ValorCPRB")
        sql.AppendLine("					FROM EventoREINFNotaFiscalEntrada")
        sql.AppendLine("					INNER JOIN NotasFiscaisEnt")
        sql.AppendLine("						ON Empresa_nfe = EventoREINFNotaFiscalEntrada.EmpresaNF_evtrnf")
        sql.AppendLine("						AND Num_nfe = EventoREINFNotaFiscalEntrada.NumNF_evtrnf")
        sql.AppendLine("					INNER JOIN	EventoREINF")
        sql.AppendLine("						ON EventoREINF.NumEvento_evtr = EventoREINFNotaFiscalEntrada.NumEvento_evtrnf")
        sql.AppendLine("					GROUP BY EventoREINFNotaFiscalEntrada.EmpresaNF_evtrnf, EventoREINFNotaFiscalEntrada.NumNF_evtrnf,")
        sql.AppendLine("							 EventoREINFNotaFiscalEntrada.NumEvento_evtrnf, EventoREINF.CodEvento_evtr,")
        ' ValorTotNota_nfe has to be in the GROUP BY because the CASE uses it outside an
        ' aggregate.
        sql.AppendLine("							 NotasFiscaisEnt.ValorTotNota_nfe")
        sql.AppendLine(" 					--EventoREINFNotaFiscalSaida")
        ' Every UNION ALL branch fills the columns it lacks with 0 so all branches keep the same
        ' 18 value columns in the same order. The column names come from the first branch.
        sql.AppendLine(" 					UNION ALL")
        sql.AppendLine(" 					SELECT EventoREINFNotaFiscalSaida.NumEvento_evtrnf,")
        ' Exit notes contribute only gross, INSS base and INSS. Every other column is 0.
        sql.AppendLine(" 						SUM(ValTotalBruto_evtrnf) AS ValorBruto, SUM(ValBaseCalculoINSS_evtrnf) AS ValorBaseINSS,")
        sql.AppendLine("						SUM(ValINSS_evtrnf) AS ValorINSS,")
        sql.AppendLine(" 						0 AS ValorBaseIR,  0 AS ValorIR, 0 AS ValorBasePIS,")
        sql.AppendLine(" 						0 AS ValorPIS, 0 AS ValorBaseCOFINS,  0 AS ValorCOFINS,")
        sql.AppendLine(" 						0 AS ValorBaseCSLL,  0 AS ValorCSLL,  0 AS ValorBaseAgregado,")
        sql.AppendLine(" 						0 AS ValorAgregado, 0 AS ValorRetencao, 0 AS Exclusoes,")
        sql.AppendLine(" 						0 AS Adicoes, 0 AS ValorBaseCPRB, 0 AS ValorCPRB")
        sql.AppendLine(" 					FROM EventoREINFNotaFiscalSaida")
        sql.AppendLine(" 					GROUP BY EventoREINFNotaFiscalSaida.NumEvento_evtrnf")
        sql.AppendLine(" 					--EventoREINFProcessoPagamento")
        sql.AppendLine(" 					UNION ALL")
        ' Payment-process links contribute gross and retention only.
        sql.AppendLine(" 					SELECT EventoREINFProcessoPagamento.NumEvento_evtrp,")
        sql.AppendLine(" 						SUM(ValTotalBruto_evtrp) AS ValorBruto, 0 AS ValorBaseINSS,  0 AS ValorINSS,")
        sql.AppendLine(" 						0 AS ValorBaseIR,  0 AS ValorIR, 0 AS ValorBasePIS,")
        sql.AppendLine(" 						0 AS ValorPIS, 0 AS ValorBaseCOFINS,  0 AS ValorCOFINS,")
        sql.AppendLine(" 						0 AS ValorBaseCSLL,  0 AS ValorCSLL,  0 AS ValorBaseAgregado,")
        sql.AppendLine(" 						0 AS ValorAgregado, SUM(ValRetencao_evtrp) AS ValorRetencao, 0 AS Exclusoes,")
        sql.AppendLine(" 						0 AS Adicoes, 0 AS ValorBaseCPRB, 0 AS ValorCPRB")
        sql.AppendLine(" 					FROM EventoREINFProcessoPagamento")
        sql.AppendLine(" 					GROUP BY EventoREINFProcessoPagamento.NumEvento_evtrp")
        sql.AppendLine(" 					--EventoREINFApuracaoCPRBDetalhe")
        sql.AppendLine(" 					UNION ALL")
        ' CPRB apuração details contribute gross, exclusions, additions, CPRB base and CPRB.
        sql.AppendLine(" 					SELECT EventoREINFApuracaoCPRBDetalhe.NumEvento_evapd,")
        sql.AppendLine(" 						SUM(ValTotalBruto_evapd) AS ValorBruto, 0 AS ValorBaseINSS,  0 AS ValorINSS,")
        sql.AppendLine(" 						0 AS ValorBaseIR,  0 AS ValorIR, 0 AS ValorBasePIS,")
        sql.AppendLine(" 						0 AS ValorPIS, 0 AS ValorBaseCOFINS,  0 AS ValorCOFINS,")
        sql.AppendLine(" 						0 AS ValorBaseCSLL,  0 AS ValorCSLL,  0 AS ValorBaseAgregado,")
        sql.AppendLine(" 						0 AS ValorAgregado, 0 AS ValorRetencao, SUM(ValExclusoesCPRB_evapd) AS Exclusoes,")
        sql.AppendLine(" 						SUM(ValAdicoesCPRB_evapd) AS Adicoes, SUM(ValBaseCalculoCPRB_evapd) AS ValorBaseCPRB,")
        sql.AppendLine("						SUM(ValCPRB_evapd) AS ValorCPRB")
        sql.AppendLine(" 					FROM EventoREINFApuracaoCPRBDetalhe")
        sql.AppendLine(" 					GROUP BY EventoREINFApuracaoCPRBDetalhe.NumEvento_evapd")
        sql.AppendLine(" 					--EventoREINFTransfBco")
        sql.AppendLine(" 					UNION ALL")
        sql.AppendLine(" 					SELECT")
        ' Bank transfers are matched on all five key columns (company, document, date, debit bank,
        ' debit account). The transfer's Valor_tb is counted as gross.
        sql.AppendLine(" 						EventoREINFTransfBco.NumEvento_evtrtb,")
        sql.AppendLine(" 						SUM(Valor_tb) AS ValorBruto, 0 AS ValorBaseINSS,  0 AS ValorINSS,")
        sql.AppendLine(" 						0 AS ValorBaseIR,  0 AS ValorIR, 0 AS ValorBasePIS,")
        sql.AppendLine(" 						0 AS ValorPIS, 0 AS ValorBaseCOFINS,  0 AS ValorCOFINS,")
        sql.AppendLine(" 						0 AS ValorBaseCSLL,  0 AS ValorCSLL,  0 AS ValorBaseAgregado,")
        sql.AppendLine(" 						0 AS ValorAgregado, 0 AS ValorRetencao, 0 AS Exclusoes,")
        sql.AppendLine(" 						0 AS Adicoes, 0 AS ValorBaseCPRB, 0 AS ValorCPRB")
        sql.AppendLine(" 					FROM EventoREINFTransfBco")
        sql.AppendLine(" 					INNER JOIN TransfBco")
        sql.AppendLine(" 						ON EventoREINFTransfBco.EmpresaTb_evtrtb = TransfBco.Empresa_tb")
        sql.AppendLine(" 							AND EventoREINFTransfBco.NumDocTb_evtrtb = TransfBco.NumDoc_tb")
        sql.AppendLine(" 							AND EventoREINFTransfBco.DataTb_evtrtb = TransfBco.Data_tb")
        sql.AppendLine(" 							AND EventoREINFTransfBco.BcoDebTb_evtrtb = TransfBco.BcoDeb_tb")
        sql.AppendLine(" 							AND EventoREINFTransfBco.ContaDebTb_evtrtb = TransfBco.ContaDeb_tb")
        sql.AppendLine(" 					GROUP BY EventoREINFTransfBco.NumEvento_evtrtb")
        sql.AppendLine(" 					--EventoREINFRendimentosExternos")
        sql.AppendLine(" 					UNION ALL")
        sql.AppendLine(" 					SELECT")
        ' External income contributes only the gross income of each linked
        ' RendimentosExternosREINF row.
        sql.AppendLine(" 						EventoREINFRendimentosExternos.NumEvento_evtre,")
        sql.AppendLine(" 						SUM(RendimentosExternosREINF.ValorRendBruto_ree) AS ValorBruto, 0 AS ValorBaseINSS, 0 AS ValorINSS,")
        sql.AppendLine(" 						0 AS ValorBaseIR,  0 AS ValorIR, 0 AS ValorBasePIS,")
        sql.AppendLine(" 						0 AS ValorPIS, 0 AS ValorBaseCOFINS,  0 AS ValorCOFINS,")
        sql.AppendLine(" 						0 AS ValorBaseCSLL,  0 AS ValorCSLL,  0 AS ValorBaseAgregado,")
        sql.AppendLine(" 						0 AS ValorAgregado, 0 AS ValorRetencao, 0 AS Exclusoes,")
        sql.AppendLine(" 						0 AS Adicoes, 0 AS ValorBaseCPRB, 0 AS ValorCPRB")
        sql.AppendLine(" 					FROM EventoREINFRendimentosExternos")
        sql.AppendLine(" 					INNER JOIN RendimentosExternosREINF")
        sql.AppendLine(" 						ON EventoREINFRendimentosExternos.NumRend_evtre = RendimentosExternosREINF.NumRend_ree")
        sql.AppendLine(" 					GROUP BY EventoREINFRendimentosExternos.NumEvento_evtre")
        sql.AppendLine("			) AS EventosValores")
        ' The outer GROUP BY merges the branches, so an event linked to several kinds of source
        ' gets a single row with the totals added together.
        sql.AppendLine("			GROUP BY EventosValores.NumEvento")
        sql.AppendLine(") AS Valores")
        sql.AppendLine("     ON Valores.NumEvento = EventoREINF.NumEvento_evtr")
        ' PessoasEvento uses UNION, not UNION ALL, so identical person rows for the same event
        ' collapse. An event linked to two different people still yields two rows, and therefore
        ' two list entries.
        sql.AppendLine("LEFT JOIN (")
        sql.AppendLine(" 			SELECT EventoREINFNotaFiscalEntrada.NumEvento_evtrnf, Pessoas.cod_pes, Pessoas.nome_pes, cpf_pes")
        sql.AppendLine(" 			FROM EventoREINFNotaFiscalEntrada")
        sql.AppendLine(" 			INNER JOIN NotasFiscaisEnt")
        sql.AppendLine(" 				ON EventoREINFNotaFiscalEntrada.EmpresaNF_evtrnf = NotasFiscaisEnt.Empresa_nfe")
        sql.AppendLine(" 				AND EventoREINFNotaFiscalEntrada.NumNF_evtrnf = NotasFiscaisEnt.Num_nfe")
        sql.AppendLine(" 			INNER JOIN Pessoas")
        sql.AppendLine(" 				ON NotasFiscaisEnt.CodPes_nfe = Pessoas.cod_pes")
        sql.AppendLine(" 			GROUP BY EventoREINFNotaFiscalEntrada.NumEvento_evtrnf, Pessoas.cod_pes, Pessoas.nome_pes, cpf_pes")
        sql.AppendLine(" 			UNION")
        sql.AppendLine(" 			SELECT EventoREINFNotaFiscalSaida.NumEvento_evtrnf, Pessoas.cod_pes, Pessoas.nome_pes, cpf_pes")
        sql.AppendLine(" 			FROM EventoREINFNotaFiscalSaida")
        sql.AppendLine(" 			INNER JOIN NotasFiscais")
        sql.AppendLine(" 				ON EventoREINFNotaFiscalSaida.EmpresaNF_evtrnf = NotasFiscais.Empresa_nf")
        sql.AppendLine(" 				AND EventoREINFNotaFiscalSaida.NumNF_evtrnf = NotasFiscais.Num_nf")
        sql.AppendLine(" 			INNER JOIN Pessoas")
        sql.AppendLine(" 				ON NotasFiscais.CodPes_nf = Pessoas.cod_pes")
        sql.AppendLine(" 			GROUP BY EventoREINFNotaFiscalSaida.NumEvento_evtrnf, Pessoas.cod_pes, Pessoas.nome_pes, cpf_pes")
        sql.AppendLine(" 			UNION")
        ' For bank transfers the "person" is the crediting company. Its CodPesEmpresa_emp,
        ' Desc_emp and CGC_emp fill the code, name and document columns.
        sql.AppendLine(" 			SELECT EventoREINFTransfBco.NumEvento_evtrtb, Empresas.CodPesEmpresa_emp, Empresas.Desc_emp, Empresas.CGC_emp")
        sql.AppendLine(" 			FROM EventoREINFTransfBco")
        sql.AppendLine(" 			INNER JOIN TransfBco")
        sql.AppendLine(" 				ON EventoREINFTransfBco.EmpresaTb_evtrtb = TransfBco.Empresa_tb")
        sql.AppendLine(" 				AND EventoREINFTransfBco.NumDocTb_evtrtb = TransfBco.NumDoc_tb")
        sql.AppendLine(" 				AND EventoREINFTransfBco.DataTb_evtrtb = TransfBco.Data_tb")
        sql.AppendLine(" 				AND EventoREINFTransfBco.BcoDebTb_evtrtb = TransfBco.BcoDeb_tb")
        sql.AppendLine(" 				AND EventoREINFTransfBco.ContaDebTb_evtrtb = TransfBco.ContaDeb_tb")
        sql.AppendLine(" 			INNER JOIN Empresas")
        sql.AppendLine(" 				ON TransfBco.EmpresaCred_tb = Empresas.Codigo_emp")
        sql.AppendLine(" 			GROUP BY EventoREINFTransfBco.NumEvento_evtrtb, Empresas.CodPesEmpresa_emp, Empresas.Desc_emp, Empresas.CGC_emp")
        sql.AppendLine(" 			UNION")
        ' For external income the document is always the beneficiary from
        ' RendimentosExternosREINF. Code and name come from the lowest cod_pes among active people
        ' (AtInat_pes = 0) with that CPF, and stay NULL (later 0 and '') when no active person
        ' matches.
        sql.AppendLine(" 			SELECT EventoREINFRendimentosExternos.NumEvento_evtre, Pessoas.cod_pes, Pessoas.nome_pes,")
        sql.AppendLine("			RendimentosExternosREINF.Beneficiario_ree As cpf_pes")
        sql.AppendLine(" 			FROM EventoREINFRendimentosExternos")
        sql.AppendLine(" 			INNER JOIN RendimentosExternosREINF")
        sql.AppendLine(" 				ON EventoREINFRendimentosExternos.NumRend_evtre = RendimentosExternosREINF.NumRend_ree")
        sql.AppendLine("            LEFT JOIN (")
        sql.AppendLine("                        SELECT MIN(cod_pes) As cod_pes, cpf_pes")
        sql.AppendLine("                        FROM Pessoas")
        sql.AppendLine("                        WHERE AtInat_pes = 0")
        sql.AppendLine("                        GROUP BY cpf_pes")
        sql.AppendLine("            ) AS primeiraPessoa")
        sql.AppendLine("                ON primeiraPessoa.cpf_pes = RendimentosExternosREINF.Beneficiario_ree")
        sql.AppendLine("            LEFT JOIN Pessoas")
        sql.AppendLine("                ON Pessoas.cpf_pes = RendimentosExternosREINF.Beneficiario_ree")
        sql.AppendLine("                AND Pessoas.cod_pes = primeiraPessoa.cod_pes")
        sql.AppendLine(" 			GROUP BY EventoREINFRendimentosExternos.NumEvento_evtre, Pessoas.cod_pes, Pessoas.nome_pes,")
        sql.AppendLine("			RendimentosExternosREINF.Beneficiario_ree")
        sql.AppendLine(") AS PessoasEvento")
        sql.AppendLine(" 	ON PessoasEvento.NumEvento_evtrnf = EventoREINF.NumEvento_evtr")

        ' Style 103 renders the start date as dd/mm/yyyy, and RIGHT(…, 7) keeps mm/yyyy. That text
        ' is compared with the argument formatted as MM/yyyy, so only month and year of dtCadastro
        ' matter.
        sql.AppendFormat("WHERE (RIGHT(CONVERT(VARCHAR(10), DataInicio_evtr, 103), 7) = '{0}' ",
                         Trim(dtCadastro.ToString("MM/yyyy")))
        ' The parentheses make R1000 events pass regardless of month. They still have to meet the
        ' situação and company conditions that follow.
        sql.AppendFormat("OR CodEvento_evtr = 'R1000') ")
        ' An empty sanitized situação leaves the IN list with nothing in it, so callers are
        ' expected to pass at least one code.
        sql.AppendLine(String.Format("AND Situacao_evtr IN ({0})", situacaoSegura))
        ' Filters on the escrituração company, which is also the value later copied to
        ' EmpresaMatriz.
        sql.AppendLine(String.Format("AND EmpresaEscr_evtr = ({0})", empresa))
        ' Rows, and so list entries, come in order of registration date.
        sql.AppendLine("ORDER BY DataCadastro_evtr")


        ' The statement is sent as plain text with no parameters, so every filter value is already
        ' part of the SQL string.
        result = oEventoReinf.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)

        If Not result.EOF Then
            ' The surrounding EOF check and this loop test the same condition. An empty recordset
            ' skips straight to the return.
            While Not result.EOF
                eventoModel = New EventoPendenteDetalhado

                eventoModel.Empresa = result.Fields("Empresa_evtr").Value

                ' Lot, receipt and altered-event number may be NULL in the table. They are
                ' assigned only when present, so the model keeps its default otherwise.
                If Not IsDBNull(result.Fields("NumLote_evtr").Value) Then _
                    eventoModel.Lote = result.Fields("NumLote_evtr").Value

                eventoModel.NumEvento = result.Fields("NumEvento_evtr").Value
                eventoModel.CodEvento = result.Fields("CodEvento_evtr").Value
                eventoModel.Situacao = result.Fields("Situacao_evtr").Value
                eventoModel.GrupoEvento = result.Fields("GrupoEvento_evtr").Value

                If Not IsDBNull(result.Fields("ReciboEntrega_evtr").Value) Then _
                    eventoModel.Recibo = result.Fields("ReciboEntrega_evtr").Value

                eventoModel.DtCadastro = result.Fields("DataCadastro_evtr").Value
                ' XML and the other fields read without checks are assigned directly, so a NULL
                ' there passes DBNull into the model property.
                eventoModel.XML = result.Fields("XMLEvento_evtr").Value
                eventoModel.EmpresaMatriz = result.Fields("EmpresaEscr_evtr").Value

                If Not IsDBNull(result.Fields("NumEventoAlterado_evtr").Value) Then
                    eventoModel.NumEventoAltrado = result.Fields("NumEventoAlterado_evtr").Value
                End If

                eventoModel.Usuario = result.Fields("UsrCad_evtr").Value

                ' ValorBruto is NULL only when the event had no row in Valores. In that case all
                ' value properties keep their defaults instead of receiving DBNull.
                If Not IsDBNull(result.Fields("ValorBruto").Value) Then
                    eventoModel.ValorTotalEvento = result.Fields("ValorBruto").Value
                    eventoModel.valorBaseInss = result.Fields("ValorBaseINSS").Value
                    eventoModel.valorInss = result.Fields("ValorINSS").Value
                    eventoModel.valorBaseIR = result.Fields("ValorBaseIR").Value
                    eventoModel.valorIR = result.Fields("ValorIR").Value
                    eventoModel.valorBasePIS = result.Fields("ValorBasePIS").Value
                    eventoModel.valorPIS = result.Fields("ValorPIS").Value
                    eventoModel.valorBaseCOFINS = result.Fields("ValorBaseCOFINS").Value
                    eventoModel.valorCOFINS = result.Fields("ValorCOFINS").Value
                    eventoModel.valorBaseCSLL = result.Fields("ValorBaseCSLL").Value
                    eventoModel.valorCSLL = result.Fields("ValorCSLL").Value
                    eventoModel.valorBaseAgregado = result.Fields("ValorBaseAgregado").Value
                    eventoModel.valorAgregado = result.Fields("ValorAgregado").Value
                    eventoModel.valorRetencao = result.Fields("ValorRetencao").Value
                    eventoModel.valorExclusoes = result.Fields("Exclusoes").Value
                    eventoModel.valorAdicoes = result.Fields("Adicoes").Value
                    eventoModel.valorBaseCPRB = result.Fields("ValorBaseCPRB").Value
                    eventoModel.valorCPRB = result.Fields("ValorCPRB").Value
                End If

                eventoModel.NomePessoa = result.Fields("NomePes").Value
                ' The CPFPes column may hold a person's CPF, a company's CGC_emp or an
                ' external-income beneficiary, depending on which PessoasEvento branch matched.
                eventoModel.CNPJPessoa = result.Fields("CPFPes").Value
                eventoModel.CodPessoa = result.Fields("CodPes").Value

                listaEventos.Add(eventoModel)
                ' Advancing the recordset is what ends the loop. Without it the same row would be
                ' added forever.
                result.MoveNext()
            End While
        End If
        ' One entry per joined row, so an event with several related people appears once per
        ' person.
        Return listaEventos
    End Function

#End Region

End Class

End Namespace
