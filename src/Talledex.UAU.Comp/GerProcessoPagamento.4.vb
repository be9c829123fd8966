' Builds SQL text for payment processes (Dados_Proc, Parc_Proc and ContasPagas) and runs it
' through repository objects, either with loadDefaultView or, for the count, with
' LoadSqlRecordset. Most queries union open instalments from Parc_Proc with paid ones from
' ContasPagas, so a process can be found whether or not it has been paid. MontaConsultaParcelasDVQ
' only builds text: the list of open instalments a user may see, which
' ConsultarQuantidadeProcessosAprovarDVQ wraps in a COUNT. The D/V/Q helpers map a letter to
' CampoAprovado, test a confirmation string and compare its old and new values. Of these, only the
' Data branch of ValidarCampoDVQContemCampoAprovacao writes the shared MensagemDeValidacao member.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports System.Data.SqlClient.SqlParameter


Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Retorna Processo de Pagamento
    ''' </summary>
    ''' <param name="listaChavesEmpObrProc">Lista com Empresa + Obra + Processo</param>
    ''' <returns>Repositorio Dados_Proc</returns>
    public Function ConsultarProcessosPagamento(listaEmpresaObra As string, listaFornecedor as string, listaChavesEmpObrProc As String, periodoInicio As Date, periodoFim As Date) As Dados_Proc
        ' The inner query unions open and paid processes, each branch optionally filtered by
        ' company/obra pairs, by full process keys and by period. The outer query then adds the
        ' names and CNPJ/CPF columns, applies the optional supplier filter and groups the rows
        ' back to one per process, since joining Parc_Proc yields one row per instalment.
        Dim sql As New StringBuilder
        Dim repDadosProc As New Dados_Proc
        Dim rs As New Recordset
        Dim filtroEmpresaObra As String = String.Empty

        Try
            With sql
                ' ObrFiscal_Proc is the only aggregated column; every other column is in the GROUP
                ' BY, so rows that differ only in that flag merge into one row carrying the
                ' highest value.
                .AppendLine("SELECT Empresa_proc, Empresas.Desc_emp, Empresas.CGC_emp as CNPJEmpresa, Num_Proc, Obra_Proc, Obras.descr_obr, User_Proc, CodForn_Proc, Pessoas.nome_pes, Pessoas.cpf_pes, Data_Proc, NumCot_Proc, TipoDoc_Proc, ")
                .AppendLine(vbTab & "   IntExt_Proc, MAX(ObrFiscal_Proc) AS ObrFiscal_Proc, Contato_Proc, CodMed_Proc, EmpPaga_Proc, EmpFatura_Proc, Contrato_Proc, OrdemCompra_Proc, NumEnt_Proc, EmpresaPaga.cpf_pes AS CNPJEmpresaPagadora, EmpresaFatu.cpf_pes AS CNPJEmpresaFaturar")
                .AppendLine("FROM ( ")
                .AppendLine("    SELECT Dados_Proc.Empresa_proc, Dados_Proc.Num_Proc, Dados_Proc.Obra_Proc, User_Proc, CodForn_Proc, Data_Proc, NumCot_Proc, TipoDoc_Proc, ")
                ' Contato_Proc is an empty literal in both branches, so the two SELECTs keep the
                ' same column count and order for the UNION.
                .AppendLine("           IntExt_Proc, ObrFiscal_Proc, '' AS Contato_Proc, CodMed_Proc, EmpPaga_Proc, EmpFatura_Proc, Contrato_Proc, OrdemCompra_Proc, NumEnt_Proc ")

                .AppendLine("    FROM Dados_Proc ")
                ' Because this is an inner join, a process with no instalment rows never appears
                ' in this branch.
                .AppendLine("         INNER JOIN Parc_Proc ")
                .AppendLine("           ON Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc  ")
                .AppendLine("           AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc  ")
                .AppendLine("           AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc ")
                If Not String.IsNullOrEmpty(listaEmpresaObra) Then
                    ' The pair list goes to fn_ListEmpObr with its single quotes doubled, and the
                    ' join keeps only processes whose company and obra match a returned pair.
                    .AppendLine($"        INNER JOIN (SELECT * FROM dbo.fn_ListEmpObr('{Replace(listaEmpresaObra, "'", "''")}',',')) AS Emp ON Emp.Empresa = Dados_Proc.Empresa_proc AND Emp.Obra = Dados_Proc.Obra_Proc ")
                End If

                If Not string.IsNullOrEmpty(listaChavesEmpObrProc) Then
                    ' AppendFormat adds no line break, so the next fragment must begin with a
                    ' space, as " WHERE" does, to stay separate from "Numero".
                    .AppendFormat(" INNER JOIN Fn_ListEmpObrNum ('{0}', ',' ) AS EmpresaObraProc ON Dados_Proc.Empresa_proc = EmpresaObraProc.Empresa AND Dados_Proc.Obra_Proc = EmpresaObraProc.Obra AND Dados_Proc.Num_Proc = EmpresaObraProc.Numero", Replace(listaChavesEmpObrProc, "'", "''"))
                End If
                ' Instalments with status 2 are left out of the open branch.
                .AppendLine("    WHERE StatusParc_proc <> 2 ")
                ' A Date compared with Nothing is tested against its default value, so the period
                ' filter is only added when both ends are set. When only one is set, the filter is
                ' skipped entirely.
                If Not (periodoInicio = Nothing) And Not (periodoFim = Nothing) Then
                    ' Dates are written month first, so March 5 becomes '03/05/…'. .Date drops the
                    ' time part, and BETWEEN includes both ends.
                    .AppendLine(" AND Data_Proc Between '" & Format(periodoInicio.Date, "MM/dd/yyyy") & "' And '" & Format(periodoFim.Date, "MM/dd/yyyy") & "'")
                End If
                ' Plain UNION removes rows that are identical across the two branches, so a
                ' process present in both with the same data is listed once.
                .AppendLine("UNION ")
                ' Column names come from the first SELECT, so paid rows are exposed as
                ' Empresa_proc, Num_Proc and so on. The order here must match the first branch
                ' position by position.
                .AppendLine("    SELECT Empresa_pag, NumProc_Pag, ObraProc_Pag, User_Pag, CodForn_Pag, DataProc_Pag, NumCot_Pag, TipoProc_Pag, ")
                .AppendLine("        IntExt_Pag, ObrFiscal_Pag, '' Contato, CodMed_Pag, EmpPaga_Pag, EmpFatura_Pag, Contrato_Pag, OrdemCompra_Pag, NumEnt_Pag ")
                .AppendLine("    FROM ContasPagas ")
                If Not String.IsNullOrEmpty(listaEmpresaObra) Then
                    .AppendLine($"        INNER JOIN (SELECT * FROM dbo.fn_ListEmpObr('{Replace(listaEmpresaObra, "'", "''")}',',')) AS Emp ON Emp.Empresa = Empresa_pag AND Emp.Obra = ContasPagas.ObraProc_Pag ")
                End If

                If Not string.IsNullOrEmpty(listaChavesEmpObrProc) Then
                    .AppendFormat(" INNER JOIN Fn_ListEmpObrNum ('{0}', ',' ) AS EmpresaObraProc ON Empresa_pag = EmpresaObraProc.Empresa AND ObraProc_Pag = EmpresaObraProc.Obra AND NumProc_Pag = EmpresaObraProc.Numero", Replace(listaChavesEmpObrProc, "'", "''"))
                End If

                ' This branch has no other WHERE, so the period condition opens the clause itself;
                ' any new condition added before it would have to change it to AND.
                If Not (periodoInicio = Nothing) And Not (periodoFim = Nothing) Then
                    .AppendLine(" WHERE DataProc_Pag Between '" & Format(periodoInicio.Date, "MM/dd/yyyy") & "' And '" & Format(periodoFim.Date, "MM/dd/yyyy") & "'")
                End If

                .AppendLine(") AS Processos ")

                ' The inner joins drop processes whose company, obra or supplier row is missing.
                ' The two LEFT JOINs keep processes with no paying or billing company and leave
                ' those CNPJ columns null.
                .AppendLine(" INNER JOIN Empresas ON Processos.Empresa_proc = Empresas.Codigo_emp ")
                .AppendLine(" INNER JOIN Obras ON  Processos.Empresa_proc = Obras.Empresa_obr AND Processos.Obra_Proc = Obras.cod_obr ")
                .AppendLine(" INNER JOIN Pessoas ON Processos.CodForn_Proc = Pessoas.cod_pes ")
                .AppendLine(" LEFT JOIN Pessoas AS EmpresaPaga ON EmpresaPaga.cod_pes = Processos.EmpPaga_Proc ")
                .AppendLine(" LEFT JOIN Pessoas AS EmpresaFatu ON EmpresaFatu.cod_pes = Processos.EmpFatura_Proc ")
                ' MontarListaTextoSql turns the comma list into quoted literals. Because this
                ' WHERE comes before GROUP BY, it filters individual rows.
                If Not String.IsNullOrEmpty(listaFornecedor) Then
                    .AppendLine($"WHERE Pessoas.cpf_pes IN ({MontarListaTextoSql(listaFornecedor)}) ")
                End If
                .AppendLine(" GROUP BY Empresa_proc, Empresas.Desc_emp, Empresas.CGC_emp, Num_Proc, Obra_Proc, Obras.descr_obr, User_Proc, CodForn_Proc, Pessoas.nome_pes, Pessoas.cpf_pes, Data_Proc, NumCot_Proc, TipoDoc_Proc,  ")
                .AppendLine(" IntExt_Proc, Contato_Proc, CodMed_Proc, EmpPaga_Proc, EmpFatura_Proc, Contrato_Proc, OrdemCompra_Proc, NumEnt_Proc, EmpresaPaga.cpf_pes, EmpresaFatu.cpf_pes ")


            End With
            ' loadDefaultView runs the finished text and fills the repository that is returned.
            repDadosProc.loadDefaultView(sql.ToString)

            Return repDadosProc
        Catch ex As Exception
            Throw
        Finally
            ' The Finally block runs after the Return value has been taken, so clearing
            ' repDadosProc here does not affect the object the caller receives.
            If sql IsNot Nothing Then sql = Nothing
            If repDadosProc IsNot Nothing Then repDadosProc = Nothing
            If rs IsNot Nothing Then rs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Retorna os Processos Vinculados
    ''' </summary>
    Public Function RetornarProcessosVinculados(ByVal empresa As Int16, ByVal obra As String, ByVal processo As Int32) As Dados_Proc
        Dim sql As New StringBuilder
        Dim proc As New Dados_Proc

        Try

            ' DISTINCT removes repeated links, and the alias Num_Proc lets the linked numbers load
            ' into a Dados_Proc repository. Only obra is quoted and has its quotes doubled;
            ' empresa and processo are numeric and written as they are.
            sql.Append(String.Format("SELECT DISTINCT NumProcVinc_PrVinc AS Num_Proc FROM ProcVinc
                               WHERE Empresa_PrVinc = {0}
                                 AND Obra_PrVinc = '{1}'
                                 AND NumProc_PrVinc = {2}",
                                                         empresa,
                                                         Replace(obra, "'", "''"),
                                                         processo))

            proc.loadDefaultView(sql.ToString)
            Return proc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''  Consulta SQL - Retorna os Processos de Pagamento
    ''' </summary>
    ''' <returns>Repositorio Parc_Proc com os Processos de Pagamento</returns>
    Public Function ConsultarProcessosPagamentoPorNotaFiscal(empresa As Integer, numeroNota As Integer) As Parc_Proc
        ' Unions open and paid instalments, then keeps those whose full key, instalment number
        ' included, matches a Notfisc_Proc row of the given company and invoice number.
        Dim sql As New StringBuilder
        Dim repParcProc As New Parc_Proc
        Dim rs As New Recordset
        Dim filtroEmpresaObra As String = String.Empty


        Try
            With sql
                .AppendLine("SELECT Processos.Empresa_proc, Processos.Obra_Proc, Processos.Num_Proc, Processos.NumParc_Proc, ")
                .AppendLine("	Processos.DtVencParc_Proc, Processos.DtPagParc_Proc, Processos.ValorParc_Proc, ")
                .AppendLine("	Processos.AcrescParc_Proc, Processos.descParc_Proc, Processos.banContParc_proc, ")
                .AppendLine("	Processos.Conta_Proc, Processos.ConvenioConta_Proc, Notfisc_Proc.NumNfe_Proc ")
                .AppendLine("FROM ( ")
                .AppendLine("		SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.NumParc_Proc, ")
                .AppendLine("			Parc_Proc.DtVencParc_Proc, Parc_Proc.DtPagParc_Proc, Parc_Proc.ValorParc_Proc, Parc_Proc.AcrescParc_Proc, ")
                .AppendLine("			Parc_Proc.descParc_Proc, Parc_Proc.banContParc_proc, Parc_Proc.Conta_Proc, Parc_Proc.ConvenioConta_Proc ")
                .AppendLine("		FROM Parc_Proc ")
                .AppendLine("		WHERE Parc_Proc.StatusParc_proc <> 2 ")
                ' UNION ALL keeps every row, so an instalment present in both sources appears
                ' twice.
                .AppendLine("		UNION ALL ")
                .AppendLine("		SELECT ContasPagas.Empresa_pag, ContasPagas.ObraProc_Pag, ContasPagas.NumProc_Pag, ContasPagas.NumParc_Pag, ")
                ' The paid branch fills the due-date and payment-date positions with
                ' DataVencParc_Pag and DataProc_Pag.
                .AppendLine("			ContasPagas.DataVencParc_Pag, ContasPagas.DataProc_Pag, ")
                ' Rebuilds the original instalment value from the paid amount. For example, 950
                ' paid with a 100 discount and a 50 addition gives 950 + 100 - 50 = 1000.
                .AppendLine("			(ContasPagas.ValorProc_Pag + ContasPagas.descParc_Pag - ContasPagas.AcrescParc_Pag) AS ValorParc_pag, ")
                .AppendLine("			ContasPagas.AcrescParc_Pag, ContasPagas.descParc_Pag, ContasPagas.BancoProc_Pag, ContasPagas.Conta_Pag, ")
                .AppendLine("			ContasPagas.ConvenioConta_pag ")
                .AppendLine("		FROM ContasPagas ")
                .AppendLine(") AS Processos ")
                .AppendLine("INNER JOIN Notfisc_Proc ")
                .AppendLine("	ON Processos.Empresa_proc = NotFisc_Proc.Empresa_proc ")
                .AppendLine("	AND Processos.Obra_proc = NotFisc_Proc.Obra_proc ")
                .AppendLine("	AND Processos.Num_proc = NotFisc_Proc.Num_proc ")
                .AppendLine("	AND Processos.NumParc_proc = NotFisc_Proc.NumParc_proc ")
                .AppendFormat("WHERE Notfisc_Proc.Empresa_proc = {0} ", empresa)
                ' The empty AppendLine only inserts a line break between the two formatted
                ' conditions.
                .AppendLine("")
                .AppendFormat("	AND Notfisc_Proc.NumNfe_Proc = {0} ", numeroNota)
            End With
            repParcProc.loadDefaultView(sql.ToString)

            Return repParcProc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna os Processos sem parcela
    ''' </summary>
    Public Function ConsultarProcessoSemParcela( empresa As Short, obra As String, processo As Integer) As Dados_Proc
        Dim repDadosProc As New Dados_Proc
        Dim _sql As String = String.Empty

        Try

            ' Returns the process row only when no Parc_Proc row exists for the same key. The
            ' result is empty both when the process has instalments and when it does not exist.
            _sql = String.Format("SELECT * 
                    FROM Dados_Proc AS dp
                    WHERE dp.Empresa_proc = {0}
                    AND dp.Obra_Proc = '{1}'
                    AND dp.Num_Proc = {2} 
                    AND NOT EXISTS (SELECT NULL
                                    FROM Parc_Proc AS pp 
                                    WHERE pp.Empresa_proc = dp.Empresa_proc
				                    AND pp.Obra_Proc = dp.Obra_Proc 
				                    AND pp.Num_Proc = dp.Num_Proc)", empresa, Replace(obra, "'", "''"), processo)


            repDadosProc.loadDefaultView(_sql)
            Return repDadosProc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna um resultado de execucao
    ''' </summary>
    Public Function ValidarProcessoDivididoAtualizado(empresa As Integer, obra As String, processo As Integer) As ResultadoExecucao
        Try
            ' All checks happen inside ValidaProcessoPagamento, built for this process key; its
            ' result is passed back unchanged.
            Dim validacao = New ValidaProcessoPagamento(empresa, obra, processo)
            Return validacao.ValidarProcessoDividido()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Converte a letra passada para o enumerador que possui o valor sendo aprovado.
    ''' </summary>
    ''' <remarks>Caso o caracter não seja D, V ou Q, será retornado erro.</remarks>
    Function ConverterStringParaCampoAprovacao(ByVal caracter As String) As CampoAprovado
        ' Checked before ToUpper is called, so a null argument raises ArgumentException instead of
        ' a null reference error.
        If String.IsNullOrEmpty(caracter) Then
            Throw New ArgumentException("caractere não informado.")
        End If
        ' The comparison is case-insensitive and over the whole string, so "d" is accepted but
        ' "DV" is rejected.
        If Not ("D".ToUpper.Equals(caracter.ToUpper) Or "V".ToUpper.Equals(caracter.ToUpper) Or "Q".ToUpper.Equals(caracter.ToUpper)) Then
            Throw New ArgumentException("Caractere diferente de D, V ou Q.")
        End If

        Try
            Dim valor As CampoAprovado
            ' Validation above guarantees that one of the three cases matches, so valor is always
            ' assigned.
            Select Case caracter.ToUpper
                Case "D"
                    valor = CampoAprovado.Data
                Case "V"
                    valor = CampoAprovado.Valor
                Case "Q"
                    valor = CampoAprovado.Quantidade
            End Select

            Return valor
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida se o campo no padrão DVQ possui o caractere equivalente a data, quantidade ou valor.
    ''' </summary>
    Function ValidarCampoDVQContemCampoAprovacao(ByVal campoDvq As String, ByVal valor As CampoAprovado, ByVal msgComplemento As String) As Boolean
        ' An empty DVQ string counts as "not confirmed" and leaves MensagemDeValidacao unchanged.
        If String.IsNullOrEmpty(campoDvq) Then Return False
        Try
            Dim contem As Boolean
            Select Case valor
                Case CampoAprovado.Data
                    ' The message is written before the test, so it is replaced even when the
                    ' result is False. The Valor and Quantidade branches never touch it.
                    MensagemDeValidacao = $"Para alterar a data de {msgComplemento}, a confirmação da data deverá ser retirada."
                    ' Both sides are uppercased, so "dv" counts as containing D.
                    contem = campoDvq.ToUpper.Contains("D")
                Case CampoAprovado.Valor
                    contem = campoDvq.ToUpper.Contains("V")
                Case CampoAprovado.Quantidade
                    contem = campoDvq.ToUpper.Contains("Q")
            End Select
            Return contem
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna se o campo será aprovado pela quebra do caractere ao verificar se quando o caractere existia no 
    ''' valor anterior e não existe no valor atual
    ''' </summary>
    Function RetornaStatusAprovacao(ByVal valorAnteior As String, ByVal valorAtual As String, ByVal campoAprovacao As CampoAprovado) As StatusAprovacaoParcela
        ' Here Contains is case-sensitive, unlike ValidarCampoDVQContemCampoAprovacao, so
        ' lowercase letters are not found. Example for Data: old "DV", new "V" gives Desaprovando;
        ' old "V", new "DV" gives Aprovando; "DVQ" on both sides gives SemAcao.
        Dim caractere As String = ""
        Try

            Select Case campoAprovacao
                Case CampoAprovado.Data
                    caractere = "D"
                Case CampoAprovado.Quantidade
                    caractere = "Q"
                Case CampoAprovado.Valor
                    caractere = "V"
            End Select

            ' When the letter is present in both values or absent from both, nothing changed for
            ' that field.
            If valorAnteior.Contains(caractere) = valorAtual.Contains(caractere) Then
                Return StatusAprovacaoParcela.SemAcao
            End If
            If valorAnteior.Contains(caractere) And Not valorAtual.Contains(caractere) Then
                Return StatusAprovacaoParcela.Desaprovando
            End If
            ' The only remaining case is letter absent before and present now.
            Return StatusAprovacaoParcela.Aprovando
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Splits on commas and trims each item. An item already wrapped in quotes is unwrapped and its
    ''' doubled quotes restored, then every item is re-escaped and quoted. For example, "a, 'b''c'"
    ''' becomes 'a','b''c', and an empty item becomes ''. Commas inside a value always split it.
    ''' </summary>
    Private Function MontarListaTextoSql(lista As String) As String
        Dim itens As New System.Collections.Generic.List(Of String)
        For Each item As String In lista.Split(","c)
            Dim valor As String = item.Trim()
            If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then
                valor = valor.Substring(1, valor.Length - 2).Replace("''", "'")
            End If
            itens.Add("'" & valor.Replace("'", "''") & "'")
        Next
        Return String.Join(",", itens)
    End Function

    ''' <summary>
    ''' Returns, without running it, a query over the open instalments (status 0) in obras the user
    ''' may see. It adds totals over the whole result and the days since the latest D/V/Q
    ''' confirmation.
    ''' </summary>
    Private Function MontaConsultaParcelasDVQ(loginUsr As String, passivelAprovacao As Boolean, Optional empresaObra As String = "", Optional numeroproc As Integer = 0, Optional fornecedor As String = "", Optional notafiscal As Integer = 0, Optional StatusDVQ As String = "") As String
        Dim Sql As New StringBuilder
        Try
            With Sql
                .AppendLine("  SELECT ")

                '-- Dados_Proc
                .AppendLine("Dados_Proc.Empresa_proc , Empresas.Desc_emp, Dados_Proc.Obra_Proc , Dados_Proc.")
                .AppendLine("Num_Proc , NumParc_Proc , ")
                .AppendLine("Anexos_proc , ")
                .AppendLine("ChqNome_Proc , ")
                .AppendLine("DtVencParc_Proc , ")
                .AppendLine("DtPagParc_Proc , ")
                .AppendLine("((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc) AS ValPagar, ")
                .AppendLine("DocFiscal_Proc , Conf_Proc , ObsPag_Proc , ")
                .AppendLine("Contrato_Proc , Nome_pes AS NomeFornecedor, ")
                .AppendLine("CodDepartamento_ProcPar , Descr_cad , ")
                .AppendLine("VlDocFisc_Proc , UsrConfDt_Proc , ")
                .AppendLine("UsrConfQdade_Proc , UsrConfVl_Proc , ")
                .AppendLine("DataConfDt_Proc , DataConfQdade_Proc , ")
                '-- Dados_Parc
                .AppendLine("BanContParc_proc , ")
                .AppendLine("Conta_Proc , ")
                .AppendLine("AcrescParc_Proc , ")
                .AppendLine("DescParc_Proc , ")
                .AppendLine("NumCot_Proc , ")
                .AppendLine("TipoChq_Proc , ")
                .AppendLine("CodMed_Proc , ")
                .AppendLine("OrdemCompra_Proc , ")
                .AppendLine("Data_Proc , ")
                .AppendLine("ValorParc_Proc , ")
                .AppendLine("StatusParc_proc , ")
                .AppendLine("Descr_obr , ")
                .AppendLine("Adiantamento_ProcPar , ")
                .AppendLine("TipoDoc_Proc , ")
                .AppendLine("DataConfVl_Proc , ")
                '-- VALORES TOTAIS
                .AppendLine("COUNT(*) OVER() AS QntParcelas, ")
                .AppendLine("SUM(((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc)) OVER() as PrecoParcelas, ")
                .AppendLine("0 AS [PosicaoDoAprovador], ")
                ' DiasAprovacao falls back to the process age in days when no confirmation date
                ' applies.
                .AppendLine("DATEDIFF(DAY, Data_Proc, GETDATE()) as DiasTotais,
                            CASE 
                                WHEN ultimaDataAprovDVQ.DiasAprovacao IS NULL THEN DATEDIFF(DAY, Data_Proc, GETDATE())
                                ELSE ultimaDataAprovDVQ.DiasAprovacao
                            END as DiasAprovacao")


                '-- Filtros

                .AppendLine(" FROM Dados_Proc ")

                '-- Exibe as obras que o usuário tenha acesso

                .AppendLine(" INNER  JOIN ( ")
                ' Lists the company/obra pairs linked to the user in ObrUsr with obra status 0, 1
                ' or 3. The LEFT JOIN with "Obra_po IS NULL" removes pairs that have an ObrUsrPerm
                ' row at level 0 for that user.
                .AppendLine("SELECT Emp_uo As Emp_po, ")
                .AppendLine("       Obr_uo As Obra_po")
                .AppendLine("FROM   Empresas")
                .AppendLine("       INNER JOIN ObrUsr")
                .AppendLine("            ON  Empresas.Codigo_emp = ObrUsr.emp_uo")
                .AppendLine("       INNER JOIN Obras")
                .AppendLine("            ON  ObrUsr.emp_uo = Obras.empresa_obr")
                .AppendLine("            AND ObrUsr.obr_uo = Obras.cod_obr")
                .AppendLine("       LEFT JOIN ObrUsrPerm ON Usr_po = ObrUsr.Usr_uo ")
                .AppendLine("				 AND ObrUsrPerm.Obra_po = ObrUsr.Obr_uo ")
                .AppendLine("				 AND ObrUsrPerm.Emp_po = ObrUsr.Emp_uo")
                .AppendLine("				 AND ObrUsrPerm.Nivel_po = 0")
                ' AppendFormat adds no line break; the following fragment starts with spaces,
                ' which keeps the quoted login apart from AND.
                .AppendFormat("WHERE  ObrUsr.usr_uo = '{0}'", Replace(loginUsr, "'", "''"))
                .AppendLine("      AND (Obras.status_obr <= 1 OR Obras.status_obr = 3)  AND  Obra_po IS NULL")

                .AppendLine(" ) AS obrasPermitidas ON Dados_Proc.Obra_Proc = obrasPermitidas.Obra_po ")
                .AppendLine("                     AND Dados_Proc.Empresa_proc = obrasPermitidas.Emp_po ")
                ' The process-number and supplier filters become extra ON conditions of this join,
                ' so they only apply when a company/obra list is given.
                If empresaObra <> "" Then
                    .AppendLine(" INNER JOIN( SELECT * FROM   fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "', ','))  AS [EmpObras] ")
                    .AppendLine(" On  Dados_Proc.Empresa_proc = [EmpObras].[Empresa] And  Dados_Proc.Obra_Proc = [EmpObras].[Obra] ")

                    If numeroproc <> 0 Then
                        .AppendLine(" And Dados_Proc.Num_Proc = '" & numeroproc & "'  And '" & numeroproc & "' > 0 ")
                    End If
                    If fornecedor <> "" Then
                        ' CInt raises an exception on text that is not numeric, and it propagates
                        ' to the caller. The number is written with the invariant culture.
                        .AppendLine(" AND Dados_Proc.CodForn_Proc = " & CInt(fornecedor).ToString(Globalization.CultureInfo.InvariantCulture))
                    End If
                End If
                .AppendLine(" INNER JOIN Parc_Proc ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc And Dados_Proc.Num_Proc = Parc_Proc.Num_Proc And Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc")
                .AppendLine(" LEFT JOIN Pessoas ON Dados_Proc.CodForn_Proc = Pessoas.cod_pes ")
                ' The obra status rule is repeated on this join, using the instalment's own
                ' company and obra.
                .AppendLine(" INNER JOIN Obras ON Cod_obr = Parc_Proc.obra_proc And Empresa_obr = Parc_Proc.Empresa_Proc And (Obras.status_obr <= 1 Or Obras.status_obr = 3)")
                .AppendLine(" INNER JOIN Empresas ON Empresas.Codigo_emp = Dados_Proc.Empresa_proc ")
                .AppendLine(" LEFT JOIN VincProcVend On Dados_Proc.Empresa_proc = VincProcVend.EmpresaProc_Vpv And Dados_Proc.Num_Proc = VincProcVend.Proc_Vpv And Dados_Proc.Obra_Proc = VincProcVend.ObraProc_Vpv")
                .AppendLine(" LEFT JOIN DadosProcParam On Dados_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar ")
                .AppendLine(" And Dados_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar And Dados_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar ")
                .AppendLine(" LEFT JOIN Departamentos On Departamentos.Cod_cad = DadosProcParam.CodDepartamento_ProcPar ")

                ' Builds one candidate date per letter present in Conf_Proc, and MAX ignores the
                ' NULLs. For example, with "DV", a date confirmed 10 days ago and a value
                ' confirmed 3 days ago, the result is 3. With no letters, MAX is NULL and the CASE
                ' above falls back.
                .AppendLine("  OUTER APPLY (SELECT DATEDIFF(DAY, MAX(datasDVQ.dataDVQ), GETDATE()) As DiasAprovacao from (SELECT CASE WHEN CHARINDEX('D', CONF_PROC) > 0 THEN DataConfDt_Proc END dataDVQ 
																						union all 
																						SELECT CASE WHEN CHARINDEX('V', CONF_PROC) > 0 THEN DataConfVl_Proc END dataDVQ 
																						union all 
																						SELECT CASE WHEN CHARINDEX('Q', CONF_PROC) > 0 THEN DataConfQdade_Proc END dataDVQ) datasDVQ) ultimaDataAprovDVQ")

                ' Only instalments with status 0 are listed.
                .AppendLine(" WHERE Parc_Proc.StatusParc_proc = 0 ")

                ' For approval, instalments already confirmed for the requested letter are
                ' excluded: "D" removes "D" and "DV". Any other or empty status only excludes the
                ' exact text 'DVQ', so "DQ" or "VQD" still appear.
                If passivelAprovacao Then
                    If Not String.IsNullOrWhiteSpace(StatusDVQ) Then
                        '--Processos para aprovação não podem ter DVQ
                        If StatusDVQ = "D" Then
                            .AppendLine("And Conf_Proc not Like '%D%' ")
                        ElseIf StatusDVQ = "Q" Then
                            .AppendLine("And  Conf_Proc not Like '%Q%'")
                        ElseIf StatusDVQ = "V" Then
                            .AppendLine("And  Conf_Proc not Like '%V%' ")
                        Else
                            .AppendLine("And  Conf_Proc <> 'DVQ' ")
                        End If
                    Else
                        .AppendLine("And  Conf_Proc <> 'DVQ' ")
                    End If
                End If


                ' The permission fragments from GerPermissoes are appended inside the WHERE clause
                ' at this point, after the status and DVQ conditions. The Using block disposes the
                ' instance once both are built.
                Using GerPermissoes As New GerPermissoes

                    '-- Dispara Filtros de Permissão de processo pgto x forn
                    .AppendLine(GerPermissoes.PermissaoProcessoPgtoFolha(loginUsr, "Dados_Proc", True, Nothing))

                    '-- Dispara Filtros de Permissão de banco x conta postagem
                    .AppendLine(GerPermissoes.PermissaoBancoContaUsuario(loginUsr, "Parc_Proc", "Empresa_Proc", "banContParc_proc", "Conta_Proc", True, True))

                End Using

                If notafiscal <> 0 Then  'Nota Fiscal
                    ' The invoice number is compared as quoted text against DocFiscal_Proc.
                    .AppendLine($" AND Parc_Proc.DocFiscal_Proc = '{notafiscal}'")
                End If

            End With
            Return Sql.ToString
        Catch ex As Exception
            Throw
        Finally
            If Sql IsNot Nothing Then Sql = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Counts the instalments a user can still approve by wrapping the DVQ query, built with
    ''' passivelAprovacao True and no optional filters. An empty login is rejected before the query
    ''' is built, with an Exception whose inner exception is an ArgumentException.
    ''' </summary>
    Public Function ConsultarQuantidadeProcessosAprovarDVQ(ByVal loginUsr As String) As Integer
        Dim sqlProcs As New System.Text.StringBuilder
        Dim contaPostagem As New Repositorio.Parc_Proc
        Dim rsContaPostagem As New UAUADODB.Recordset

        If String.IsNullOrEmpty(loginUsr) Then
            Throw New Exception(Nothing, New ArgumentException("Usuário não informado."))
        End If

        Try
            With sqlProcs

                ' COUNT over the derived table counts instalment rows, not distinct processes.
                .AppendLine("SELECT COUNT(Empresa_proc) AS QuantidadeParcelas FROM ( ")
                .AppendLine(MontaConsultaParcelasDVQ(loginUsr, True))
                .AppendLine(" ) AS Dados_Proc ")

            End With

            ' The repository is cast to DAL.BusinessEntity to reach LoadSqlRecordset, which
            ' replaces the Recordset created at declaration.
            rsContaPostagem = CType(contaPostagem, DAL.BusinessEntity).LoadSqlRecordset(sqlProcs.ToString())

            ' An aggregate COUNT always returns one row, so the field is readable even when no
            ' instalment matches; the value is returned as Integer.
            Return (rsContaPostagem.Fields("QuantidadeParcelas").Value)
        Catch ex As Exception
            Throw
        Finally
            If sqlProcs IsNot Nothing Then sqlProcs = Nothing
            If contaPostagem IsNot Nothing Then contaPostagem = Nothing
            If rsContaPostagem IsNot Nothing Then rsContaPostagem = Nothing
        End Try
    End Function

End Class
