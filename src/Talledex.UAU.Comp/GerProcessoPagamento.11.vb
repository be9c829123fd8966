' Checks and lookups for payment processes: finding another pending or paid installment whose
' linked fiscal document repeats the value and the person's cpf_pes, reading emission and
' quotation approvals, choosing how many approvals an emission needs, validating a reimbursement
' spreadsheet, and summing the follow-up value of an item-entry process.
' VerificaPagamentoDuplicado runs the duplicate query first and only then checks the user's
' permission. TemAlgumaAprovacao and ProcessoConfirmado both reuse
' ConsultaAprovacaoProcessoPagamento. ImportarPlanilhaReembolso checks the columns through three
' private helpers before it checks any row. Every method rethrows its exceptions except
' ImportarPlanilhaReembolso, which turns them into a failed result.
Partial Public Class GerProcessoPagamento
      Implements IDisposable

#Region "Métodos Funções"

    ''' <summary>
    ''' The SQL lists fiscal documents tied to installments that are either pending (StatusParc_proc
    ''' 1 or 3) or present in ContasPagas. The EXISTS clause keeps a row only when the given process
    ''' and installment has a linked RE or OU document with the same total value and the same
    ''' cpf_pes, but a different company-number key. The values are inlined into the text rather
    ''' than passed as parameters.
    ''' </summary>
    Public Function ConsultarPagamentoDuplicado(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numeroProcesso As String, numeroParcela As String, ByVal localValidacao As Byte) As UAUADODB.Recordset
        Try
            Dim rec As New UAUADODB.Recordset
            Dim obj As New DAL.SqlClientEntity
            Dim builder = New System.Text.StringBuilder
            builder.Append("SELECT Notfisc_Proc.Empresa_proc, Notfisc_Proc.Obra_Proc, Notfisc_Proc.Num_Proc, Notfisc_Proc.NumParc_Proc,")
            builder.Append("       Num_nfe, NumNfAux_nfe, ValorTotNota_nfe, NotasFiscaisEnt.CodPes_nfe, Parc_Proc.Status, Empresas.Desc_emp, Obras.descr_obr")
            builder.Append(" FROM NotasFiscaisEnt WITH(NOLOCK)")
            builder.Append("    INNER JOIN Pessoas WITH(NOLOCK)")
            builder.Append("        ON cod_pes = NotasFiscaisEnt.CodPes_nfe")
            builder.Append("    INNER JOIN Notfisc_Proc WITH(NOLOCK)")
            builder.Append("        ON Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe")
            builder.Append("        AND Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe")
            builder.Append("    INNER JOIN ( ")
            ' Pending installments get Status 0 and paid ones get Status 1. The UNION lets either
            ' kind match the outer join, and VerificaPagamentoDuplicado uses Status to choose
            ' between the "EMISSÃO" and "PAGO" wording.
            builder.Append(" SELECT 0 AS Status, Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc")
            builder.Append("    FROM Parc_Proc WITH(NOLOCK)")
            builder.Append("    WHERE StatusParc_proc IN(1, 3) ")
            builder.Append(" UNION ")
            builder.Append(" SELECT 1 AS Status, Empresa_pag, ObraProc_pag, NumProc_Pag, NumParc_pag ")
            builder.Append("    FROM ContasPagas WITH(NOLOCK)")
            builder.Append("    ) AS Parc_Proc ")
            builder.Append("        ON Parc_Proc.Empresa_proc = Notfisc_Proc.Empresa_proc ")
            builder.Append("        AND Parc_Proc.Obra_Proc = Notfisc_Proc.Obra_Proc ")
            builder.Append("        AND Parc_Proc.Num_Proc = Notfisc_Proc.Num_Proc ")
            builder.Append("        AND Parc_Proc.NumParc_Proc = Notfisc_Proc.NumParc_Proc ")
            builder.Append("    INNER JOIN Empresas ")
            builder.Append("        ON Notfisc_Proc.Empresa_proc = Empresas.Codigo_emp ")
            builder.Append("    INNER JOIN Obras ")
            builder.Append("        ON Notfisc_Proc.Empresa_proc = Obras.Empresa_obr ")
            builder.Append("        AND Notfisc_Proc.Obra_Proc = Obras.cod_obr ")
            builder.Append("    WHERE EXISTS( ")
            builder.Append(" SELECT Empresa_nfe, Num_nfe ")
            builder.Append("    FROM Notfisc_Proc AS NotfiscProc WITH(NOLOCK)")
            builder.Append("    INNER JOIN NotasFiscaisEnt AS NotasEnt WITH(NOLOCK)")
            builder.Append("        ON NotasEnt.Empresa_nfe = NotfiscProc.Empresa_proc ")
            builder.Append("        AND NotasEnt.Num_nfe = NotfiscProc.NumNfe_Proc ")
            builder.Append("    INNER JOIN Pessoas AS PessoasNF WITH(NOLOCK)")
            builder.Append("        ON PessoasNF.cod_pes = NotasEnt.CodPes_nfe ")
            ' The company is an Integer and goes in as a bare number. The obra has every quote
            ' doubled, so "A'B" becomes 'A''B'.
            builder.Append("    WHERE Empresa_proc = " & codEmpresa)
            builder.Append("        AND Obra_proc = '" & Replace(codObra, "'", "''") & "'")
            ' CLng throws on non-numeric process or installment text before any query is sent; the
            ' catch below rethrows it.
            builder.Append("        AND Num_proc = " & CLng(numeroProcesso))
            builder.Append("        AND NumParc_proc = " & CLng(numeroParcela))
            builder.Append("        AND NotasEnt.Especie_nfe IN ('RE', 'OU') ")
            builder.Append("        AND NotasEnt.ValorTotNota_nfe = NotasFiscaisEnt.ValorTotNota_nfe ")
            builder.Append("        AND PessoasNF.cpf_pes = Pessoas.cpf_pes ")
            ' This compares company-dash-number keys so a document never counts as its own
            ' duplicate. For example, company 1 and document 50 give "1-50" on both sides and are
            ' excluded, while document 50 of company 2 gives "2-50" and can still match.
            builder.Append("        AND CAST(NotasEnt.Empresa_nfe AS VARCHAR) + '-' + CAST(NotasEnt.Num_nfe AS VARCHAR) <> CAST(NotasFiscaisEnt.Empresa_nfe AS VARCHAR) + '-' + CAST(NotasFiscaisEnt.Num_nfe AS VARCHAR))")

            Dim strQuery As String = builder.ToString
            Dim prms As System.Collections.Specialized.ListDictionary = Nothing
            ' prms stays Nothing because every filter value is already written into the SQL text.
            rec = obj.LoadSqlRecordset(strQuery, prms, UAUADODB.CommandTypeEnum.adCmdText)
            ConsultarPagamentoDuplicado = rec

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' No duplicate returns Sucesso True with no message. When there is a duplicate, the user needs
    ''' the FIEMISSAOPGTO permission with Autorizacao_Aprovacao. Without it, the result is Sucesso
    ''' False with the permission message. With it, the result is a Confirmacao-type result with
    ''' Sucesso True asking whether to proceed.
    ''' </summary>
    Public Function VerificaPagamentoDuplicado(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numeroProcesso As String, numeroParcela As String, ByVal localValidacao As Byte, ByVal loginUsuario As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim rec As UAUADODB.Recordset
            Dim mens As String
            Dim validadePermissao As New Seguranca.ValidadePermissao
            Dim gerPerm As New GerPermissoes

            rec = ConsultarPagamentoDuplicado(codEmpresa, codObra, numeroProcesso, numeroParcela, 1)

            resultado.Sucesso = False

            ' Only the first returned row is described, even when the query finds several matching
            ' processes.
            If Not rec.EOF Then
                mens = "Existe outro processo " & IIf(rec.Fields("Status").Value = 0, "em EMISSÃO", "PAGO") & ", onde o documento fiscal vínculado a ele possui mesmo VALOR e FORNECEDOR " &
                    "do documento fiscal vínculado ao processo " & numeroProcesso & ", Obra " & codObra & " da empresa " & codEmpresa & "." & vbNewLine
                mens += vbNewLine
                mens += "Processo " & IIf(rec.Fields("Status").Value = 0, "em EMISSÃO", "PAGO") & " ********" & vbNewLine
                mens += " - Empresa: " & rec.Fields("Empresa_proc").Value & " - " & rec.Fields("Desc_emp").Value & vbNewLine
                mens += " - Obra: " & rec.Fields("Obra_Proc").Value & " - " & rec.Fields("descr_obr").Value & vbNewLine
                mens += " - Processo: " & rec.Fields("Num_Proc").Value & vbNewLine
                mens += " - Parcela: " & rec.Fields("NumParc_Proc").Value & vbNewLine
                resultado.Mensagem = mens


                validadePermissao = gerPerm.UsuarioPossuiPermissao(loginUsuario, codEmpresa, codObra, "FIEMISSAOPGTO", EnumPermissaoUAU.Autorizacao_Aprovacao)
                If Not validadePermissao.TemPermissao Then
                    resultado.Mensagem = validadePermissao.MensValidacao
                    resultado.Sucesso = False
                    Return resultado
                End If
                ' Choose is 1-based, so localValidacao 0 gives "confirmar" and 1 gives "aprovar".
                ' Any other value makes Choose return Nothing, which leaves the verb empty in the
                ' question.
                resultado.Mensagem = "Deseja continuar e " & Choose(localValidacao + 1, "confirmar", "aprovar") & " o processo?"
                resultado.Tipo = ResultadoExecucao.TipoMensagemResultadoExecucao.Confirmacao
                resultado.Sucesso = True
            Else
                resultado.Sucesso = True
            End If

            VerificaPagamentoDuplicado = resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The joins are left joins, so approvals without a cargo, department or justification still
    ''' come back. The constant Tipo column marks these rows as 'Emissão', in contrast to the
    ''' 'Cotação' rows from ConsultaAprovacaoSimulacaoProcessoPagamento. The user filter applies
    ''' only when loginUsuario is not empty.
    ''' </summary>
    Public Function ConsultaAprovacaoProcessoPagamento(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numeroProcesso As String, numeroParcela As String, Optional ByVal loginUsuario As String = Nothing) As Repositorio.AprovEmissao

        Try
            Dim oAprovacaoEmissao As New Repositorio.AprovEmissao
            With oAprovacaoEmissao
                .Query.AddResultColumn("Num_apv")
                .Query.AddResultColumn("Empresa_apv")
                .Query.AddResultColumn("NumProc_apv")
                .Query.AddResultColumn("NumParc_apv")
                .Query.AddResultColumn("Obra_apv")
                .Query.AddResultColumn("Quem_apv")
                .Query.AddResultColumn("DataAprov_apv")
                ' Cargos and Departamentos share the column names Cod_cad and Descr_cad, so
                ' aliases are needed to keep the two apart in the result.
                .Query.AddResultColumn("Cargos.Cod_Cad", "CodCargo_apv")
                .Query.AddResultColumn("Cargos.Descr_cad", "DescrCargo_apv")
                .Query.AddResultColumn("Departamentos.Cod_cad", "CodDep_apv")
                .Query.AddResultColumn("Departamentos.Descr_cad", "DescrDepartamento_apv")
                .Query.AddResultColumn("Num_JusAp", "NumJusAprov_apv")
                .Query.AddResultExpression("Tipo = 'Emissão'")
                .Joins.Add("Cargos", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cargos").CodCargo_apv.JoinColumn = "Cod_cad"
                .Joins.Add("Departamentos", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("Departamentos").CodDep_apv.JoinColumn = "Cod_cad"
                .Joins.Add("JustificativaAprovacao", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("JustificativaAprovacao").NumJusAprov_apv.JoinColumn = "Num_JusAp"
                .Where.Empresa_apv.Value = codEmpresa
                .Where.Obra_apv.Value = codObra
                .Where.NumProc_apv.Value = numeroProcesso
                .Where.NumParc_apv.Value = numeroParcela
                If Not String.IsNullOrEmpty(loginUsuario) Then
                    .Where.Quem_apv.Value = loginUsuario
                End If
                .Query.Load()
            End With
            Return oAprovacaoEmissao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The simulation columns are aliased to Quem_apv and DataAprov_apv, the names the emission
    ''' query uses, and Tipo is set to 'Cotação'. Both kinds of approval can therefore be read
    ''' through the same field names.
    ''' </summary>
    Public Function ConsultaAprovacaoSimulacaoProcessoPagamento(ByVal codEmpresa As Integer, ByVal numCot As Integer) As Repositorio.AprovacaoSimulacao

        Try
            Dim oAprovacaoEmissao As New Repositorio.AprovacaoSimulacao

            With oAprovacaoEmissao
                .Query.AddResultColumn("UsrAprov_apsim", "Quem_apv")
                .Query.AddResultColumn("DataAprov_apsim", "DataAprov_apv")
                .Query.AddResultExpression("Tipo = 'Cotação'")

                .Where.Empresa_apsim.Value = codEmpresa
                .Where.NumCot_apsim.Value = numCot
                .Query.Load()
            End With

            Return oAprovacaoEmissao
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function TemAlgumaAprovacao(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numeroProcesso As String, numeroParcela As String, Optional ByVal loginUsuario As String = Nothing) As Boolean

        Try
            ' The result is True when at least one approval row loads. When loginUsuario is given,
            ' it is True only if that user approved the installment.
            Return Not ConsultaAprovacaoProcessoPagamento(codEmpresa, codObra, numeroProcesso, numeroParcela, loginUsuario).DefaultView.EOF
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' A positive number from the approval-structure lookup is returned as is. Otherwise the
    ''' company's WNAprovEmissao setting decides, and a missing row or a value of 0 both fall back
    ''' to 1. For example, a setting of 3 returns 3 and a setting of 0 returns 1.
    ''' </summary>
    Public Function ConsultarNumeroAprovacaoProcesso(codEmpresa As Integer, codObra As String, vlrProcesso As Double) As Integer
        Try
            Dim cfgEmpresas As New Repositorio.ConfigEmpresas
            Dim gerAprovacao As New GerAprovacao

            'Consulta número de aprovação com a nova estrutura de aprovação
            Dim numeroAprovacao As Integer = ConsultarNumeroAprovacaoProcessoEmpresaComEstruturaDeAprovacao(codEmpresa, codObra, vlrProcesso)

            ' Zero or a negative number from the approval-structure lookup means the company
            ' setting decides instead.
            If numeroAprovacao > 0 Then
                Return numeroAprovacao
            End If

            With cfgEmpresas
                .Query.AddResultColumn("Valor_cfg")
                .Where.CodEmp_cfg.Value = codEmpresa
                .Where.Configuracao_cfg.Value = "WNAprovEmissao"
                .Query.Load()
            End With

            If cfgEmpresas.RowCount = 0 Then
                Return 1
            End If

            Return IIf(cfgEmpresas.Valor_cfg = 0, 1, cfgEmpresas.Valor_cfg)

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Do Programa Mensuração"

    ''' <summary>
    ''' Only the first sheet of the workbook is read. The checks run in this order: sheet exists,
    ''' sheet has rows, required columns present, then each row's values. The first failure returns
    ''' Sucesso False with its message. Exceptions, including those from opening the file, are
    ''' turned into a failed result instead of being rethrown. On success, the raw table is attached
    ''' through SetDataTable.
    ''' </summary>
    Public Function ImportarPlanilhaReembolso(ByVal caminhoArquivoExcel As String) As ImportacaoReembolso.ImportacaoReembResultadoExecucao

        Dim resultadoExecucao As New ImportacaoReembolso.ImportacaoReembResultadoExecucao
        Dim dsInsumos As DataSet

        Try
            dsInsumos = MetodosGerais.OpenExcelToDataSet(caminhoArquivoExcel, True, True)

            'Verifica se existe pelo menos 1 aba na planilha, até porque a planilha só pode ter uma aba.
            If dsInsumos.Tables.Count < 1 Then
                resultadoExecucao.Mensagem = "Não existem dados na planilha ou não foi possível ler os dados."
                resultadoExecucao.Sucesso = False
                Return resultadoExecucao
            End If

            'Verifica se existem linhas na planilha
            If dsInsumos.Tables(0).Rows.Count = 0 Then
                resultadoExecucao.Mensagem = "Não existem linhas na planilha"
                resultadoExecucao.Sucesso = False
                Return resultadoExecucao
            End If

            'Identificação das colunas
            Dim aryNomesObrigatorias As List(Of String) = VerificarColunasPlanilhaReembolso(dsInsumos.Tables(0))

            ' The missing names are joined with a leading space each. For example, missing OBRA
            ' and INSUMO_PLANEJAMENTO produce " OBRA INSUMO_PLANEJAMENTO" after the message
            ' prefix.
            If aryNomesObrigatorias.Count > 0 Then
                Dim nomesColunasQueFaltam As String = ""

                For Each nomeColuna In aryNomesObrigatorias
                    nomesColunasQueFaltam += " " & nomeColuna
                Next

                resultadoExecucao.Mensagem = "As seguintes colunas não foram encontradas na planilha, favor verificar: " & nomesColunasQueFaltam
                resultadoExecucao.Sucesso = False
                Return resultadoExecucao
            End If

            'Verifica se todos os dados contidos na planilha são válidos
            For Each linha As DataRow In dsInsumos.Tables(0).Rows

                ' A row whose three checked cells are all empty is skipped. ToString turns DBNull
                ' into an empty string, so null cells count as empty. The VB And operator
                ' evaluates all three tests.
                If String.IsNullOrEmpty(linha("EMPRESA").ToString) And String.IsNullOrEmpty(linha("OBRA").ToString) And String.IsNullOrEmpty(linha("VALOR_REEMBOLSO").ToString) Then
                    Continue For
                End If

                ' A row is validated only when none of the three cells equals its own header name,
                ' so a repeated header line inside the data is skipped instead of rejected.
                If linha("EMPRESA") <> "EMPRESA" And linha("OBRA") <> "OBRA" And linha("VALOR_REEMBOLSO") <> "VALOR_REEMBOLSO" Then
                    If Not IsNumeric(linha("EMPRESA")) Then
                        resultadoExecucao.Mensagem = "Empresa " & linha("EMPRESA").ToString & " inválida, favor verificar."
                        resultadoExecucao.Sucesso = False
                        Return resultadoExecucao
                    End If

                    ' An OBRA value longer than five characters is rejected, so "ABC12" passes and
                    ' "ABC123" fails. An empty OBRA passes this check.
                    If linha("OBRA").ToString.Length > 5 Then
                        resultadoExecucao.Mensagem = "Obra " & linha("OBRA").ToString & " inválida, favor verificar."
                        resultadoExecucao.Sucesso = False
                        Return resultadoExecucao
                    End If

                    ' The numeric check must come before the negative check, because the
                    ' comparison below converts the cell to a number.
                    If Not IsNumeric(linha("VALOR_REEMBOLSO")) Then
                        resultadoExecucao.Mensagem = "O Valor de Reembolso " & linha("VALOR_REEMBOLSO").ToString & " é inválida!"
                        resultadoExecucao.Sucesso = False
                        Return resultadoExecucao

                    End If

                    ' Zero passes this check; only values below zero are refused.
                    If linha("VALOR_REEMBOLSO") < 0 Then
                        resultadoExecucao.Mensagem = "O Valor de Reembolso " & linha("VALOR_REEMBOLSO").ToString & " não pode ser negativo!"
                        resultadoExecucao.Sucesso = False
                        Return resultadoExecucao
                    End If
                End If
            Next

            resultadoExecucao.SetDataTable(dsInsumos.Tables(0))
            resultadoExecucao.Sucesso = True
            Return resultadoExecucao

        Catch ex As Exception
            resultadoExecucao.Mensagem = "Ocorreu um erro ao ler a planilha: " & ex.Message
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao
        End Try

    End Function

    ''' <summary>
    ''' Column names are trimmed before the comparison, so " OBRA " matches OBRA. The match itself
    ''' is case-sensitive because List.Contains uses default string equality.
    ''' </summary>
    Private Function VerificarColunasPlanilhaReembolso(ByRef tabela As DataTable) As List(Of String)

        Try

            Dim colPlanilha As List(Of String) = tabela.Columns _
           .Cast(Of Object) _
           .Select(Function(c) CType(c, DataColumn)) _
           .Select(Function(c) Trim(c.ColumnName)) _
           .ToList()

            Return RetornaColunasQueNaoExistem(colPlanilha, RetornaNomesPlanilhaReembolso)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Each name found in the sheet is removed from the required list passed in, and that same list
    ''' is returned as the missing names. If a sheet column name appears twice, the second one is no
    ''' longer in the list and is ignored. The list from RetornaNomesPlanilhaReembolso is newly
    ''' built on each call.
    ''' </summary>
    Private Function RetornaColunasQueNaoExistem(ByVal colunasPlanilha As List(Of String), ByVal colunasObrigatorias As List(Of String)) As List(Of String)

        Try
            For Each c As String In colunasPlanilha
                If colunasObrigatorias.Contains(c) Then
                    colunasObrigatorias.Remove(c)
                End If
            Next

            Return colunasObrigatorias

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' INSUMO_PLANEJAMENTO is required as a column, but the row checks in ImportarPlanilhaReembolso
    ''' never test its values.
    ''' </summary>
    Private Function RetornaNomesPlanilhaReembolso() As List(Of String)

        Try
            Dim nomesObrigatorias As List(Of String) = New List(Of String)

            nomesObrigatorias.Add("EMPRESA")
            nomesObrigatorias.Add("OBRA")
            nomesObrigatorias.Add("VALOR_REEMBOLSO")
            nomesObrigatorias.Add("INSUMO_PLANEJAMENTO")

            Return nomesObrigatorias

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Any approval row for the installment, by any user, counts as confirmed. This is the row
    ''' count of the same query TemAlgumaAprovacao uses without a login.
    ''' </summary>
    Public Function ProcessoConfirmado(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numeroProcesso As String, numeroParcela As String) As Boolean

        Try
            Dim ApprovEmissao As New Repositorio.AprovEmissao
            Dim RowCount As Integer

            With ConsultaAprovacaoProcessoPagamento(codEmpresa, codObra, numeroProcesso, numeroParcela)
                RowCount = .RowCount
            End With

            If RowCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "Acompanhamento da NF Recebimento"

    ''' <summary>
    ''' The method returns -1 when the origin type is not 0, 2, 10 or 26, or when the
    ''' antecipated-type validation returns True. Otherwise it returns the sum of quantity times
    ''' unit price over the process's Entrada rows, and COALESCE makes a process with no rows give
    ''' 0. For example, rows 10×5 and 3×4 give 62.
    ''' </summary>
    Public Function ConsultarAcompanhamentoDoProcessoDePagamento(Empresa As Integer, Obra As String, Processo As Integer) As Double
        Dim _OrdemCompra = New Repositorio.OrdemCompra
        Dim strSql As New Text.StringBuilder
        Dim TipoOrigemProcessoPagamento As Integer

        Try
            TipoOrigemProcessoPagamento = ConsultaTipoOrigemProcessoPagamentoPorChave(Empresa, Obra, Processo)

            If New Integer() {0, 2, 10, 26}.Contains(TipoOrigemProcessoPagamento) Then
                If ValidarConfirmacaoQuantidadeProcessoETipoAntecipadoPorProcesso(Empresa, Obra, Processo) Then
                    Return -1
                Else
                    'Em processos de Entrada de Itens o Acompanhamento se dará pelo valor total da nota de Recebimento de Itens.
                    strSql.AppendLine("SELECT COALESCE(SUM(Qtde_ent * ValPrecoUnit_ent), 0) AS ValorAcomp")
                    strSql.AppendLine("FROM  Entrada")
                    strSql.AppendLine("   INNER JOIN vwDadosProc")
                    strSql.AppendLine("		ON Empresa_dproc = Entrada.Empresa_ent")
                    strSql.AppendLine("		AND Obra_dproc = Entrada.Obra_ent")
                    strSql.AppendLine("		AND NumProc_dproc = Entrada.NumProc_ent")
                    strSql.AppendLine("WHERE  Entrada.Empresa_ent = " & Empresa)
                    strSql.AppendLine("       AND Entrada.Obra_ent = '" & Replace(Obra, "'", "''") & "'")
                    strSql.AppendLine("       AND Entrada.NumProc_ent = " & Processo)
                    ' The view's TipoProc_dproc is limited to the same four types checked above,
                    ' so the sum covers only Entrada rows whose process the view also reports
                    ' under those types.
                    strSql.AppendLine("       AND vwDadosProc.TipoProc_dproc IN (0, 2, 10, 26)")

                    ' An OrdemCompra repository is used only to run this raw SQL and read
                    ' ValorAcomp from its DefaultView.
                    _OrdemCompra.loadDefaultView(strSql.ToString())

                    If Not _OrdemCompra.DefaultView.EOF Then
                        Return _OrdemCompra.DefaultView.Fields("ValorAcomp").Value
                    Else
                        Return 0
                    End If
                End If
            Else
                'Em outros processos ainda não implementado a recuperação do Valor Acumulado. Retornando -1 para não exibir o campo para o usuário.
                Return -1
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
