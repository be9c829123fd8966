' Builds and runs a two-branch SQL query that lists a simulation's priced items with a target
' price for each, and drives the approval and return of purchase simulations. The query text comes
' from helpers that read general configuration settings each time they are called: one chooses the
' target-price expression, and one chooses whether the target-price links come from the
' ItensCotPrecoMeta table or from a derived list of keys. The approval entry points fill a
' SimulacaoConfCotacao, validate it, then pass it to EfetivarAprovacaoConfSimulacao. That method
' runs the user approval and, once the minimum approval is reached, the confirmation inside one
' transaction. The field AprovForaSequencia is shared across these calls and is reset before each
' approval.
Imports System.Text
Imports Talledex.UAU.Comp.Suprimentos

Partial Public Class GerSimulacao
    Inherits _GerSimulacao

#Region "Campos Globais"
#End Region

#Region "Próprios"
    ''' <summary>
    ''' Returns the items of one simulation with columns PrecoMeta and TotalMeta. The first UNION
    ''' branch covers items whose input controls target prices and has a matching PrecoMeta row. The
    ''' second covers every other item and uses its simulated price as the target. Both branches
    ''' inner-join the target-price links of the quotation, so an item of a quotation with no linked
    ''' target list appears in neither branch. Company, quotation and simulation numbers are written
    ''' into the SQL text as integers.
    ''' </summary>
    Private Function ConsultaItensSimulacaoPrecoMetaMob(Empresa As Integer, NumeroCotacao As Integer, NumeroSimulacao As Integer, SeCotacaoGeral As Boolean) As Repositorio.PrecoMeta
        Try
            Dim sql As StringBuilder = New StringBuilder
            Dim objPrecoMeta As Repositorio.PrecoMeta = New Repositorio.PrecoMeta

            With sql
                .AppendLine("SELECT DISTINCT Simulacoes.Empresa_sml, ")
                .AppendLine("       ItensSimulados.NumSimu_sim, ")
                ' Quantity and price are each rounded to the quotation's own decimal places before
                ' multiplying, and the product is rounded to 2 places. For example, quantity
                ' 2.3456 with 2 places gives 2.35, price 10.005 with 2 places gives 10.01, and
                ' 2.35 × 10.01 = 23.5235 gives a Total of 23.52.
                .AppendLine("       (ROUND(ROUND(QtdeSimu_Sim, CasaDecQtde_Cot) * ROUND(Preco_Sim, CasaDecPreco_Cot),2)) AS Total, ")
                .AppendLine("       CodIns_Sim,Condicao_Sim,Preco_Sim,Marca_item,InsumosGeral.Descr_Ins, ")
                .AppendLine("       ItensCotacao.PorcIpi_Item,ItensCotacao.Ipi_item,ItensCotacao.PorcIcms_Item,ItensCotacao.ValorIcms_Item,ItensCotacao.Unid_item AS Unid, ")
                .AppendLine("       COALESCE(ItensCotacao.Preco_item, 0) AS Preco_item,COALESCE(ItensSimulados.QtdeSimu_Sim, 0) AS QtdeSimu_Sim, ")
                ' RetornaScriptCampoPrecoMeta is called twice here, and
                ' RetornaScriptJoinPrecoMetaVigente three times below, so configuration is read
                ' again on each call. The expression reads TemFrete_cfc, which only this first
                ' branch supplies through the ComentFornCot join.
                .AppendLine($"       {RetornaScriptCampoPrecoMeta()}  AS PrecoMeta, ")
                .AppendLine($"       ({RetornaScriptCampoPrecoMeta()} * QtdeSimu_Sim) AS TotalMeta, ")
                .AppendLine("       InsumosGeral.ControlaPrecoMeta_Ins, CodForn_sim, Cotacao_sim, Anexos_sim, ")
                ' Nulls count as zero. A Preco_item of 110 with an Ipi_item of 10 gives 100, and
                ' with QtdeSimu_Sim 3 this gives a TotalSemIpi of 300.
                .AppendLine("       (COALESCE(Preco_item,0) - COALESCE(Ipi_item,0))as PrecoUnSemIpi, ")
                .AppendLine("       ((COALESCE(Preco_item,0) - COALESCE(Ipi_item,0)) * QtdeSimu_Sim) as TotalSemIpi ")
                .AppendLine(" FROM  Simulacoes ")
                .AppendLine("       INNER JOIN ItensSimulados ")
                .AppendLine("             ON  Simulacoes.Empresa_sml = ItensSimulados.Empresa_sim ")
                .AppendLine("             AND Simulacoes.Numero_sml = ItensSimulados.NumSimu_sim ")
                .AppendLine("             AND Simulacoes.NumCot_sml = ItensSimulados.Cotacao_sim ")
                ' This is a LEFT JOIN, so items without a ComentFornCot row are kept. For those
                ' items TemFrete_cfc is null, the IN (0,2,3) test is not true, and the
                ' target-price expression falls to its ELSE path.
                .AppendLine("	   LEFT  JOIN ComentFornCot ON  Empresa_sim = Empresa_cfc AND cotacao_sim = NumCot_cfc AND CodForn_Sim = CodForn_cfc AND Condicao_Sim = NumCondPgto_cfc ")
                .AppendLine("	   INNER JOIN Cotacao ")
                .AppendLine("            ON  Empresa_Sim = Empresa_cot AND Cotacao_Sim = Num_cot ")
                .AppendLine("       INNER JOIN ItensCotacao ")
                .AppendLine("            ON  ItensSimulados.Empresa_sim = ItensCotacao.Empresa_item ")
                .AppendLine("            AND ItensSimulados.Cotacao_sim = ItensCotacao.NumCot_item ")
                .AppendLine("            AND ItensSimulados.CodIns_sim = ItensCotacao.CodIns_item ")
                .AppendLine("            AND ItensSimulados.CodForn_sim = ItensCotacao.CodForn_item ")
                .AppendLine("            AND ItensSimulados.Condicao_sim = ItensCotacao.CondPag_item ")
                .AppendLine("       INNER JOIN InsumosGeral ")
                .AppendLine("            ON  (ItensSimulados.CodIns_Sim = InsumosGeral.Cod_Ins) ")
                .AppendLine("       INNER JOIN Empresas ")
                .AppendLine("            ON  Empresas.Codigo_emp = Cotacao.Empresa_cot ")
                ' The fragment ends with the ItensCotPrecoMeta alias or table name and has no ON
                ' clause. The next lines supply the ON clause, so the fragment and these lines
                ' must stay paired.
                .AppendLine($"	   {RetornaScriptJoinPrecoMetaVigente(NumeroCotacao, Empresa, SeCotacaoGeral)}")
                .AppendLine("	        ON ItensCotPrecoMeta.Empresa_ItCotMeta = ItensSimulados.Empresa_sim ")
                .AppendLine("              AND ItensCotPrecoMeta.NumCot_ItCotMeta = ItensSimulados.cotacao_sim ")
                .AppendLine("	   INNER JOIN PrecoMeta	 ")
                .AppendLine("			ON PrecoMeta.Num_PrecoMeta = ItensCotPrecoMeta.NumPrecoMeta_ItCotMeta ")
                .AppendLine("         	   AND PrecoMeta.Insumo_PrecoMeta = InsumosGeral.Cod_ins ")
                .AppendLine("         	   AND PrecoMeta.Unid_PrecoMeta = ItensCotacao.Unid_item ")
                ' A target of type 1 matches whatever the state is. Any other type matches only
                ' when its DescUf_PrecoMeta equals the company's UF_emp.
                .AppendLine("         	   AND (PrecoMeta.TipoPM_PrecoMeta = 1 OR PrecoMeta.DescUf_PrecoMeta = Empresas.UF_emp) ")
                ' Items whose rounded Total is zero or less are dropped. The second branch applies
                ' the same filter.
                .AppendLine(" WHERE (ROUND(ROUND(QtdeSimu_Sim, CasaDecQtde_Cot) * ROUND(Preco_Sim, CasaDecPreco_Cot),2)) > 0 ")
                .AppendLine($"	        AND Empresa_Sim = {Empresa} ")
                .AppendLine($"			AND Cotacao_Sim = {NumeroCotacao} ")
                .AppendLine($"			AND NumSimu_Sim = {NumeroSimulacao} ")
                .AppendLine("			AND InsumosGeral.ControlaPrecoMeta_Ins = 1 ")

                ' UNION, unlike UNION ALL, removes identical rows from the combined result and
                ' from within each branch.
                .AppendLine(" UNION ")

                .AppendLine(" SELECT Simulacoes.Empresa_sml, ItensSimulados.NumSimu_sim, ")
                .AppendLine("		(ROUND(ROUND(QtdeSimu_Sim, CasaDecQtde_Cot) * ROUND(Preco_Sim, CasaDecPreco_Cot),2)) AS Total, ")
                .AppendLine("		CodIns_Sim, Condicao_Sim, Preco_Sim, Marca_item, InsumosGeral.Descr_Ins, ")
                .AppendLine("		ItensCotacao.PorcIpi_Item, ItensCotacao.Ipi_item, ItensCotacao.PorcIcms_Item, ItensCotacao.ValorIcms_Item, ItensCotacao.Unid_item AS Unid, ")
                .AppendLine("		COALESCE(ItensCotacao.Preco_item, 0) AS Preco_item,COALESCE(ItensSimulados.QtdeSimu_Sim, 0) AS QtdeSimu_Sim, ")
                ' With no applicable target, the simulated price stands in as PrecoMeta. TotalMeta
                ' then equals price times quantity, with no rounding applied.
                .AppendLine("		Preco_Sim AS PrecoMeta, ")
                .AppendLine("		( Preco_Sim * QtdeSimu_Sim ) AS TotalMeta, ")
                .AppendLine("        InsumosGeral.ControlaPrecoMeta_InS, CodForn_sim, Cotacao_sim, Anexos_sim, ")
                .AppendLine("        (COALESCE(Preco_item,0) - COALESCE(Ipi_item,0))as PrecoUnSemIpi, ")
                .AppendLine("        ((COALESCE(Preco_item,0) - COALESCE(Ipi_item,0)) * QtdeSimu_Sim) as TotalSemIpi ")
                .AppendLine("FROM    Simulacoes ")
                .AppendLine("		INNER JOIN ItensSimulados ")
                .AppendLine("            ON  Simulacoes.Empresa_sml = ItensSimulados.Empresa_sim ")
                .AppendLine("            AND Simulacoes.Numero_sml = ItensSimulados.NumSimu_sim ")
                .AppendLine("            AND Simulacoes.NumCot_sml = ItensSimulados.Cotacao_sim ")
                .AppendLine("		INNER JOIN Cotacao ")
                .AppendLine("            ON  Empresa_Sim = Empresa_cot AND Cotacao_Sim = Num_cot ")
                .AppendLine("		INNER JOIN ItensCotacao ")
                .AppendLine("            ON  ItensSimulados.Empresa_sim = ItensCotacao.Empresa_item ")
                .AppendLine("            AND ItensSimulados.Cotacao_sim = ItensCotacao.NumCot_item ")
                .AppendLine("            AND ItensSimulados.CodIns_sim = ItensCotacao.CodIns_item ")
                .AppendLine("            AND ItensSimulados.CodForn_sim = ItensCotacao.CodForn_item ")
                .AppendLine("            AND ItensSimulados.Condicao_sim = ItensCotacao.CondPag_item ")
                .AppendLine("        INNER JOIN InsumosGeral ")
                .AppendLine("		 ON  (ItensSimulados.CodIns_Sim = InsumosGeral.Cod_Ins) ")
                .AppendLine("        INNER JOIN Empresas ")
                .AppendLine("            ON  Empresas.Codigo_emp = Cotacao.Empresa_cot ")
                .AppendLine($"		{RetornaScriptJoinPrecoMetaVigente(NumeroCotacao, Empresa, SeCotacaoGeral)}")
                ' This joins on Cotacao's keys instead of ItensSimulados'. Both hold the same
                ' company and quotation values because of the Cotacao join above.
                .AppendLine("			ON ItensCotPrecoMeta.Empresa_ItCotMeta = Cotacao.Empresa_cot AND ItensCotPrecoMeta.NumCot_ItCotMeta = Cotacao.Num_cot ")
                ' The select list of this branch reads no PrecoMeta column. Any repeated rows this
                ' join produces are collapsed by the UNION.
                .AppendLine("        LEFT JOIN PrecoMeta ")
                .AppendLine("           ON PrecoMeta.Insumo_PrecoMeta <> InsumosGeral.Cod_ins ")
                .AppendLine("           AND PrecoMeta.Num_PrecoMeta = ItensCotPrecoMeta.NumPrecoMeta_ItCotMeta ")
                .AppendLine("           AND PrecoMeta.Unid_PrecoMeta <> ItensCotacao.Unid_item ")
                .AppendLine("           AND PrecoMeta.DescUf_PrecoMeta <> Empresas.UF_emp ")
                .AppendLine("WHERE 	(ROUND(ROUND(QtdeSimu_Sim, CasaDecQtde_Cot) * ROUND(Preco_Sim, CasaDecPreco_Cot),2)) > 0 ")
                .AppendLine($"		AND Empresa_Sim = {Empresa} ")
                .AppendLine($"		AND Cotacao_Sim = {NumeroCotacao} ")
                .AppendLine($"		AND NumSimu_Sim = {NumeroSimulacao} ")
                ' This keeps the second branch disjoint from the first. An item lands here when
                ' its input has no target in the linked list for its unit and, for a state target,
                ' the company's state, or when it does not control target prices.
                .AppendLine("		AND (ItensSimulados.CodIns_Sim NOT IN( ")
                ' The subquery is correlated with the outer row's ItensCotacao.Unid_item and
                ' Empresas.UF_emp, and uses the same link source as the outer query. This mirrors
                ' the matching rules of the first branch.
                .AppendLine("			SELECT Insumo_PrecoMeta FROM PrecoMeta ")
                .AppendLine($"				 {RetornaScriptJoinPrecoMetaVigente(NumeroCotacao, Empresa, SeCotacaoGeral)}")
                .AppendLine("		ON ItensCotPrecoMeta.NumPrecoMeta_ItCotMeta = PrecoMeta.Num_PrecoMeta ")
                .AppendLine($"		WHERE ItensCotPrecoMeta.Empresa_ItCotMeta = {Empresa} ")
                .AppendLine($"		AND ItensCotPrecoMeta.NumCot_ItCotMeta = {NumeroCotacao} ")
                .AppendLine("		AND PrecoMeta.Unid_PrecoMeta = ItensCotacao.Unid_item AND (PrecoMeta.TipoPM_PrecoMeta = 1 OR PrecoMeta.DescUf_PrecoMeta = Empresas.UF_emp)) OR InsumosGeral.ControlaPrecoMeta_Ins = 0) ")
            End With

            ' The finished query text goes to loadDefaultView on the new PrecoMeta repository
            ' object, and that object is returned.
            objPrecoMeta.loadDefaultView(sql.ToString)
            ConsultaItensSimulacaoPrecoMetaMob = objPrecoMeta

        Catch Ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Produces the SQL CASE used for PrecoMeta. Rows with TemFrete_cfc 0, 2 or 3 take
    ''' PrecoMetaFOB_PrecoMeta. Other rows take PrecoMeta_PrecoMeta when it is above zero, otherwise
    ''' Preco_Sim. When VerificaCIFouFOB is true, the first kind of row also falls back through
    ''' PrecoMeta_PrecoMeta and then Preco_Sim. Example: TemFrete 2, FOB 0, PrecoMeta 50, Preco_Sim
    ''' 55 gives 50 with the setting on and 0 with it off.
    ''' </summary>
    Private Function RetornaScriptCampoPrecoMeta() As String
        Dim sqlCampo As String

        If VerificaCIFouFOB() Then
            sqlCampo = " (CASE  WHEN TemFrete_cfc IN (0,2,3) THEN CASE WHEN PrecoMeta.PrecoMetaFOB_PrecoMeta >0 THEN PrecoMeta.PrecoMetaFOB_PrecoMeta ELSE CASE WHEN PrecoMeta.PrecoMeta_PrecoMeta > 0 THEN PrecoMeta.PrecoMeta_PrecoMeta ELSE Preco_Sim END END ELSE CASE WHEN PrecoMeta.PrecoMeta_PrecoMeta > 0 THEN PrecoMeta.PrecoMeta_PrecoMeta ELSE Preco_Sim END END)"
        Else
            sqlCampo = " (CASE  WHEN TemFrete_cfc IN (0,2,3) THEN PrecoMeta.PrecoMetaFOB_PrecoMeta ELSE CASE WHEN PrecoMeta.PrecoMeta_PrecoMeta > 0 THEN PrecoMeta.PrecoMeta_PrecoMeta ELSE Preco_Sim END END)"
        End If

        Return sqlCampo
    End Function

    ''' <summary>
    ''' True only when the WPrecoMetaCIF setting of ConfGeral is exactly "Sim", and String.Equals
    ''' compares case-sensitively. The third argument, "-1", does not equal "Sim".
    ''' </summary>
    Private Function VerificaCIFouFOB() As Boolean
        Dim conConfiguracoes = New GerConfiguracoesUAU
        Return conConfiguracoes.ConsultarConfigGerais("ConfGeral", "WPrecoMetaCIF", "-1").Equals("Sim")
    End Function

    ''' <summary>
    ''' Both results can be followed by the same ON clauses. The derived table renames Empresa,
    ''' CodChave1 and CodChave2 to the column names of the ItensCotPrecoMeta table. The
    ''' comma-separated key list is placed inside a quoted SQL literal and split by
    ''' dbo.fn_ListChaveAprovacao. The ByRef parameters are only read.
    ''' </summary>
    Private Function RetornaScriptJoinPrecoMetaVigente(ByRef numCotacao As Integer, ByRef Empresa As Integer, ByRef SeCotacaoGeral As Boolean) As String
        If SePrecoMetaVigenteNaSimulacao() Then
            Return "INNER JOIN (SELECT Empresa AS Empresa_ItCotMeta , CodChave1 AS NumCot_ItCotMeta, CodChave2 AS NumPrecoMeta_ItCotMeta FROM dbo.fn_ListChaveAprovacao('" & ListaItensCotacaoPrecoMeta(Empresa, numCotacao, SeCotacaoGeral) & "', ',')) AS ItensCotPrecoMeta "
        Else
            Return " INNER JOIN ItensCotPrecoMeta "
        End If
    End Function

    Private Function SePrecoMetaVigenteNaSimulacao() As Boolean
        Dim conConfiguracoes = New GerConfiguracoesUAU
        Dim configuracao = conConfiguracoes.ConsultarConfigGerais("ConfGeral", "WValidaPrecoMetaNaSimulacao", "-1")

        ' CDbl turns the setting into a number, so "1" gives True and "-1" gives False. Text that
        ' is not numeric raises an InvalidCastException.
        Return CDbl(configuracao) = 1
    End Function

    ''' <summary>
    ''' NumeroCotacao goes to just one of two arguments. With SeCotacaoGeral True and quotation 45
    ''' the call is (True, 0, Empresa, 45), and with False it is (False, 45, Empresa, 0). Because
    ''' sqlPerc starts empty, the IIf prefix is empty and the result is just the text returned by
    ''' ConsultaPrecosMetaVigentesDaCotacao.
    ''' </summary>
    Private Function ListaItensCotacaoPrecoMeta(Empresa As Integer, NumeroCotacao As Integer, SeCotacaoGeral As Boolean) As String
        Dim sqlPerc As String = String.Empty
        Try
            Dim fornecedor As Integer = 0
            Dim cotacaoGeral As Integer = 0
            If SeCotacaoGeral = True Then
                cotacaoGeral = NumeroCotacao
            Else
                fornecedor = NumeroCotacao
            End If
            sqlPerc = IIf(sqlPerc = String.Empty, "", sqlPerc & ",") & New GerCotacao().ConsultaPrecosMetaVigentesDaCotacao(SeCotacaoGeral, fornecedor, Empresa, cotacaoGeral)
            ListaItensCotacaoPrecoMeta = sqlPerc

        Catch Ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Approves each confirmation in the list independently. The quotation total is recomputed,
    ''' which overwrites the caller's value. The quotation type is refreshed when the quotation
    ''' exists, and otherwise the caller's type is kept. A failure is recorded and the loop moves on
    ''' to the next record.
    ''' </summary>
    Public Function AprovarConfirmacaoCotacaoPorObra(listaDadosConfCotacao As List(Of SimulacaoConfCotacao)) As ResultadoExecucao

        Dim conResultado As New ResultadoExecucao
        Dim conCotacao As Repositorio.Cotacao = New Repositorio.Cotacao()
        Dim StrRetorno As New System.Text.StringBuilder

        Try
            If listaDadosConfCotacao.Count > 0 Then
                For Each registro As Suprimentos.SimulacaoConfCotacao In listaDadosConfCotacao
                    ' This is reset before each record so a value left by the previous record
                    ' cannot turn on the justification step in EfetivarAprovacaoConfSimulacao.
                    AprovForaSequencia = 0
                    registro.totalCotacao = RetornaTotalCotacaoSimulacaoConf(registro.empresa, registro.obra, registro.numCotacao)

                    conCotacao = New Repositorio.Cotacao
                    conCotacao.LoadByPrimaryKey(registro.empresa, registro.numCotacao)

                    If conCotacao.RowCount > 0 Then
                        registro.tipoCotacao = conCotacao.Tipo_cot
                    End If

                    conResultado = ValidarAprovacaoConfirmacaoCotacao(registro)

                    If conResultado.Sucesso = True Then
                        conResultado = EfetivarAprovacaoConfSimulacao(registro)

                        If conResultado.Sucesso = False Then
                            StrRetorno.AppendLine(conResultado.Mensagem)
                            StrRetorno.AppendLine("")
                        End If
                    Else
                        StrRetorno.AppendLine(conResultado.Mensagem)
                        StrRetorno.AppendLine("")
                    End If
                Next
            Else
                ' An empty list is reported as a failure with this message. A list that is Nothing
                ' throws at Count instead.
                StrRetorno.AppendLine("Não existe cotação para confirmação.")
            End If

            ' conResultado still holds the last record's outcome and is reused as the container.
            ' Success means no message was collected. Example: with three records where the second
            ' fails validation, the result is unsuccessful and carries only the second record's
            ' message. The first and third records were still carried out, each in its own
            ' transaction.
            conResultado.LimparMensagem()
            conResultado.Sucesso = StrRetorno.ToString.Equals("")
            conResultado.Mensagem = StrRetorno.ToString
            AprovarConfirmacaoCotacaoPorObra = conResultado

        Catch Ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Follows the same steps and reports results the same way as AprovarConfirmacaoCotacaoPorObra.
    ''' </summary>
    Public Function AprovarSimulacoesCompra(listaDadosConfCotacao As List(Of SimulacaoConfCotacao)) As ResultadoExecucao

        Dim conResultado As New ResultadoExecucao
        Dim conCotacao As Repositorio.Cotacao = New Repositorio.Cotacao()
        Dim StrRetorno As New System.Text.StringBuilder

        Try
            If listaDadosConfCotacao.Count > 0 Then
                For Each registro As Suprimentos.SimulacaoConfCotacao In listaDadosConfCotacao
                    AprovForaSequencia = 0
                    registro.totalCotacao = RetornaTotalCotacaoSimulacaoConf(registro.empresa, registro.obra, registro.numCotacao)

                    conCotacao = New Repositorio.Cotacao
                    conCotacao.LoadByPrimaryKey(registro.empresa, registro.numCotacao)

                    If conCotacao.RowCount > 0 Then
                        registro.tipoCotacao = conCotacao.Tipo_cot
                    End If

                    conResultado = ValidarAprovacaoConfirmacaoCotacao(registro)

                    If conResultado.Sucesso = True Then
                        conResultado = EfetivarAprovacaoConfSimulacao(registro)

                        If conResultado.Sucesso = False Then
                            StrRetorno.AppendLine(conResultado.Mensagem)
                            StrRetorno.AppendLine("")
                        End If
                    Else
                        StrRetorno.AppendLine(conResultado.Mensagem)
                        StrRetorno.AppendLine("")
                    End If
                Next
            Else
                StrRetorno.AppendLine("Não existe cotação para confirmação.")
            End If

            conResultado.LimparMensagem()
            conResultado.Sucesso = StrRetorno.ToString.Equals("")
            conResultado.Mensagem = StrRetorno.ToString
            AprovarSimulacoesCompra = conResultado

        Catch Ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Approves one confirmation built from the arguments. Unlike the list methods, it uses the
    ''' caller's total and type as given and does not recompute them. A validation failure is
    ''' returned as it is, without calling EfetivarAprovacaoConfSimulacao.
    ''' </summary>
    Public Function AprovarConfirmacaoCotacao(empresa As Short, obra As String, simulacao As Integer, cotacao As Integer, tipo As Integer, total As Double, usuario As String, Optional departamento As String = "", Optional cargo As String = "", Optional codjustificativa As Integer = 0, Optional obsjustificativa As String = "") As ResultadoExecucao

        Dim conResultado As New ResultadoExecucao
        Dim newDadosSimulacao As New Suprimentos.SimulacaoConfCotacao

        Try
            AprovForaSequencia = 0

            newDadosSimulacao.empresa = empresa
            newDadosSimulacao.obra = obra
            newDadosSimulacao.numSimulacao = simulacao
            newDadosSimulacao.numCotacao = cotacao
            newDadosSimulacao.tipoCotacao = tipo
            newDadosSimulacao.totalCotacao = total
            newDadosSimulacao.departamentoUsr = departamento
            newDadosSimulacao.cargoUsr = cargo
            newDadosSimulacao.usuario = usuario
            newDadosSimulacao.codJustificativa = codjustificativa
            newDadosSimulacao.obsJustificativa = obsjustificativa

            conResultado = ValidarAprovacaoConfirmacaoCotacao(newDadosSimulacao)

            If conResultado.Sucesso = True Then
                conResultado = EfetivarAprovacaoConfSimulacao(newDadosSimulacao)
            End If

            AprovarConfirmacaoCotacao = conResultado

        Catch Ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The order of steps matters. A justification is inserted first, before BeginTransaction. The
    ''' user's approval then runs inside the transaction and reports whether the minimum approval
    ''' was reached. Only in that case are the simulations confirmed and the automatic purchase
    ''' closing run. Any failed result or exception rolls back, and exceptions are rethrown.
    ''' </summary>
    Public Function EfetivarAprovacaoConfSimulacao(dados As Suprimentos.SimulacaoConfCotacao) As ResultadoExecucao

        Dim CotacaoAtingiuAprovacaoMinima As Boolean
        Dim Resultado As New ResultadoExecucao()
        Dim conDadosAprovacaoSimulacaoConf = New DtoDadosAprovacaoSimulacaoConf()
        Dim conDadosAprovacaoFechamentoCompra = New DtoDadosAprovacaoFechamentoCompra()
        Dim aprovacoesInfo As Repositorio.AprovacaoSimulacaoConfInfo()
        Dim simulacaoInfo As Repositorio.SimulacoesInfo = New Repositorio.SimulacoesInfo()
        Dim conAprovacao As GerAprovacao = New GerAprovacao

        Dim strJustificativa As String = String.Empty
        Dim codjustificativa = 0
        Dim conTransacao As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

        Try
            If AprovForaSequencia <> 0 Then
                ' Builds the text as "obs|code". For example, obs "Urgente" and code 7 give
                ' "Urgente|7" after special characters are replaced, and a Nothing obs gives "|7".
                ' While AprovForaSequencia is 0 the text stays empty, nothing is inserted, and
                ' codjustificativa stays 0.
                strJustificativa = String.Format("{0}|{1}", MetodosGerais.TrocarCaracteresEspeciais(If(dados.obsJustificativa, "")), dados.codJustificativa)
            End If

            ' This changes the caller's object, and the upper-cased user is used in every call
            ' that follows. A Nothing user throws here, before any transaction begins.
            dados.usuario = dados.usuario.ToUpper()

            If Not strJustificativa.Trim().Equals("") Then
                codjustificativa = conAprovacao.InserirJustificativaAprovacao(strJustificativa, Repositorio.enmEventoAprovacao.PAC_OPER_COT, dados.usuario)
            End If

            aprovacoesInfo = MontarArrayAprovacaoSimulacaoConfInfo(dados, codjustificativa)

            conDadosAprovacaoSimulacaoConf.NumeroSimulacao = dados.numSimulacao
            conDadosAprovacaoSimulacaoConf.NumeroCotacao = dados.numCotacao
            conDadosAprovacaoSimulacaoConf.CodigoDaEmpresa = dados.empresa
            conDadosAprovacaoSimulacaoConf.UsuarioLogado = dados.usuario
            conDadosAprovacaoSimulacaoConf.ValorSimulacaoCompra = dados.totalCotacao
            conDadosAprovacaoSimulacaoConf.CodigoObra = dados.obra
            conDadosAprovacaoSimulacaoConf.CodigoDepartamento = dados.departamentoUsr
            conDadosAprovacaoSimulacaoConf.CodigoCargo = dados.cargoUsr

            conTransacao.BeginTransaction()

            ' CotacaoAtingiuAprovacaoMinima starts False and is read after this call, so only the
            ' callee can enable the confirmation branch.
            Resultado = conDadosAprovacaoSimulacaoConf.AprovarSimulacaoCompraPorUsuario(conDadosAprovacaoSimulacaoConf, aprovacoesInfo, CotacaoAtingiuAprovacaoMinima)

            If Resultado.Sucesso = False Then
                conTransacao.RollbackTransaction()
                Return Resultado
            End If

            If CotacaoAtingiuAprovacaoMinima Then
                simulacaoInfo.Empresa_sml = dados.empresa
                simulacaoInfo.NumCot_sml = dados.numCotacao
                simulacaoInfo.Numero_Sml = dados.numSimulacao
                simulacaoInfo.Usr_Sml = dados.usuario

                Resultado = ConfirmaSimulacoes(simulacaoInfo, dados.obra, dados.totalCotacao)

                If Resultado.Sucesso = False Then
                    conTransacao.RollbackTransaction()
                    Return Resultado
                End If

                ' The result of this call is not checked. Resultado still holds the
                ' ConfirmaSimulacoes outcome when the transaction commits.
                conDadosAprovacaoFechamentoCompra.ConfirmacaoAutomaticaFechamentoCompra(dados.empresa, dados.obra, dados.numSimulacao, dados.numCotacao, dados.usuario)
            End If

            conTransacao.CommitTransaction()
            EfetivarAprovacaoConfSimulacao = Resultado

        Catch e As Exception
            conTransacao.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna a cotação para a Simulação de compra
    ''' </summary>
    Public Function RetornarCotacaoParaSimulacaoDeCompra(empresa As Short, simulacao As Integer, numeroCotacao As Integer, usuario As String) As ResultadoExecucao

        Dim conResultado As New ResultadoExecucao
        Dim conDadosAprovacaoSimulacaoConf = New DtoDadosAprovacaoSimulacaoConf()
        Dim simulacaoInfo As Repositorio.SimulacoesInfo = New Repositorio.SimulacoesInfo()
        Dim conAprovacao As GerAprovacao = New GerAprovacao
        Dim strBudget As String = String.Empty
        Dim numeroSmlG As Integer = 0
        Dim itensSimulacao As New UAUADODB.Recordset
        Dim conCotacao As Repositorio.Cotacao = New Repositorio.Cotacao
        Dim conItensSimuladosConf As GerItensSimuladosConf = New GerItensSimuladosConf
        Dim infoSimulacao As New Repositorio.Simulacoes
        Dim conEmpresa As New GerEmpresas
        Dim aprovacaoCotacao As Integer

        Try
            If conEmpresa.ConsultarEmpresaChave(empresa).RowCount = 0 Then
                conResultado.Mensagem = String.Format("A empresa <{0}> não está cadastrada.", empresa)
                Return conResultado
            End If

            conCotacao.LoadByPrimaryKey(empresa, numeroCotacao)

            If conCotacao.RowCount = 0 Then
                conResultado.Mensagem = String.Format("A cotação <{0}> não existe para a empresa <{1}>. ", numeroCotacao, empresa)
                Return conResultado
            End If

            infoSimulacao.LoadByPrimaryKey(empresa, numeroCotacao, simulacao)
            If infoSimulacao.RowCount = 0 Then
                conResultado.Mensagem = String.Format("A simulacao <{0}> não existe para a empresa <{1}> e cotação <{2}>. ", simulacao, empresa, numeroCotacao)

                Return conResultado
            End If

            conResultado = ValidarPermissoesObrasVoltarSimulacao(empresa, numeroCotacao, simulacao, usuario)

            If conResultado.Sucesso = False Then
                Return conResultado
            End If

            ' Verificar se a cotação é de uma simulação agrupada'
            If VerificaCotacaoGeral(empresa, numeroCotacao, aprovacaoCotacao) Then

                If New GerCotacao().CotacaoServico(conCotacao.Tipo_cot) = False Then
                    itensSimulacao = ConsultarInsumosSimulacaoConfPorSimulacao(simulacao, empresa, numeroCotacao, "").DefaultView
                Else
                    itensSimulacao = ConsultarItensServicoSimuladosConfPorSimulacao(simulacao, empresa, numeroCotacao, "").DefaultView
                End If

                If itensSimulacao.RecordCount <> 0 Then
                    numeroSmlG = itensSimulacao.Fields("NumSmlG_sml").Value
                End If

                conResultado = conItensSimuladosConf.ValidarReativacaoDaCompraDeCotacaoAgrupada(aprovacaoCotacao, numeroSmlG, conCotacao.Tipo_cot)

                If conResultado.Sucesso = False Then
                    Return conResultado
                End If

            Else

                conResultado = conItensSimuladosConf.ValidarReativacaoDaCompraDeContacaoEspecifica(empresa, "", numeroCotacao, conCotacao.Tipo_cot)

                If conResultado.Sucesso = False Then
                    Return conResultado
                End If
            End If

            ' In the specific-quotation path numeroSmlG is still 0 when it reaches this check.
            conResultado = ValidarCotacaoVinculadaEmContrato(empresa, simulacao, numeroCotacao, numeroSmlG, conCotacao.Tipo_cot, True)

            If conResultado.Sucesso = False Then
                Return conResultado
            End If

            If New GerCotacao().CotacaoServico(conCotacao.Tipo_cot) Then
                conResultado = ValidarCotacaoServVinculadaProcessoPgto(empresa, simulacao, numeroCotacao, numeroSmlG, conCotacao.Tipo_cot, True)

                If conResultado.Sucesso = False Then
                    Return conResultado
                End If
            End If

            conResultado = ExcluiSimulacaoAprovada(empresa, simulacao, numeroCotacao, usuario, "", Repositorio.enmStatusCotacao.ABERTA, enmRetornandoSimulacao.retornando, "", enmAplicacaoReprovacao.mobile)

            If conResultado.Sucesso = False Then
                Return conResultado
            End If

            conResultado.Sucesso = True
            Return conResultado

        Catch
            Throw
        End Try

    End Function
#End Region

End Class
