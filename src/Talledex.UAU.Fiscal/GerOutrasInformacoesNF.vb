' Manages the invoice "other information" records. It reads them by key or by status, builds a SQL
' text for the same table, fills a record's message placeholders with installment and item values,
' and saves or deletes records. Deletion goes through ValidarEExcluirCodigoOutrasInf, which first
' loads the products that reference the code and deletes only when none do. Gravar also reads by
' key first and chooses between update and insert from the row count. The class holds no fields,
' so calls share no state.
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.Comp

<ComClass()>
Public Class GerOutrasInformacoesNF

#Region "Consultar"

    ''' <summary>
    ''' Consultar dados de Outras Informações pela chave
    ''' </summary>
    Public Function ConsultarPorChave(ByVal codigo As Integer) As TabOutrasInformacoesNF

        Dim retorno As New TabOutrasInformacoesNF

        Try
            retorno.LoadByPrimaryKey(codigo)
            Return retorno

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Consultar dados de Outras Informações
    ''' </summary>
    Public Function ConsultarOutrasInformacoes(Optional ByVal status As Integer = -1, Optional montarSqlParaFiltro As Boolean = False) As TabOutrasInformacoesNF

        Dim retorno As New TabOutrasInformacoesNF

        Try
            With retorno
                ' Adds a computed "Status" column that labels 0 as active and any other value as
                ' inactive.
                .Query.AddResultExpression("CASE WHEN AtInat_toinf = 0 THEN '0 - Ativo' ELSE '1 - Inativo' END", "Status")

                ' -1 means no status filter. Any other value filters by exact match, with the
                ' value written into the SQL rather than passed as a parameter.
                If status <> -1 Then
                    .Where.AtInat_toinf.Value = status
                    .Where.AtInat_toinf.UseParameter = False
                End If

                ' When montarSqlParaFiltro is True, no rows are loaded and no ordering is added.
                ' The caller gets the configured object with its filter and Status column, ready
                ' to be used as a filter.
                If Not montarSqlParaFiltro Then
                    .Query.AddOrderBy("Num_toinf", DAL.WhereParameter.Dir.ASC)
                    .Query.Load()
                End If

            End With

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Monta a instrução SQL para consulta de Outras Informações conforme status e código,
    ''' caso passe 2 cosidera ativo/inativo
    ''' </summary>
    Function MontaConsultaOutrasInf(status As Byte, codigo As Integer) As String
        Dim sqlQuery As New StringBuilder

        Try

            sqlQuery.AppendLine("SELECT Num_toinf, Descr_toinf, Mensagem_toinf, AtInat_toinf, DataCad_toinf, " & _
                                " UsrCad_toinf")
            sqlQuery.AppendLine("FROM TabOutrasInformacoesNF")

            ' Status 2 selects both active (0) and inactive (1). Any other value is used as is;
            ' for example, status 1 gives "WHERE AtInat_toinf IN (1)".
            If status = 2 Then
                sqlQuery.AppendLine("WHERE AtInat_toinf IN (0, 1)")
            Else
                sqlQuery.AppendLine($"WHERE AtInat_toinf IN ({status})")
            End If

            ' A code of 0 or less leaves Num_toinf unfiltered. Values are interpolated straight
            ' into the text, so the caller receives finished SQL, not a parameterised query.
            If codigo > 0 Then
                sqlQuery.AppendLine($"AND Num_toinf = {codigo}")
            End If

            Return sqlQuery.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna String com a mensagem formatada para impressão na nota fiscal
    ''' </summary>
    Public Function RetornarMensagemOutrasInfNF(mensagem As String, numeroParcela As Integer, totalParcelas As Integer, _
                                                dataParcela As Date, quantidadeItem As Double, precoUnitItem As Double) As String
        Dim retorno As String = mensagem
        Try
            ' Each bracketed placeholder is replaced by its value's string form. Dates use
            ' MM/yyyy, and the previous month comes from AddMonths(-1), so a January due date
            ' yields December of the prior year. Numbers are converted with the current culture's
            ' default formatting.
            retorno = Replace(retorno, "[Nº da parcela]", numeroParcela)
            retorno = Replace(retorno, "[Total de parcela]", totalParcelas)
            retorno = Replace(retorno, "[Mês/Ano vencimento]", dataParcela.ToString("MM/yyyy"))
            retorno = Replace(retorno, "[Mês/Ano ant. vencimento]", dataParcela.AddMonths(-1).ToString("MM/yyyy"))
            retorno = Replace(retorno, "[Qtde item venda]", quantidadeItem)
            retorno = Replace(retorno, "[Preço unit. item venda]", precoUnitItem)

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Consulta se existe vinculo do codigo de outras informações com Produto/Serviço
    ''' </summary>
    Public Function ConsultarOutrasInformacoesNFEmPrdSrv(ByVal numToInf As Integer) As PrdSrv
        Dim retorno As New PrdSrv()

        Try

            ' Loads every product/service row whose NumToinf_psc equals the code. An empty result
            ' means the code is unused.
            With retorno
                .Where.NumToinf_psc.Value = numToInf
                .Query.Load()
            End With

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna o resultado que contém a situação da exclusão da Outras Infomações quando a classe é usada via DPR
    ''' </summary>
    Public Function ValidarEExcluirCodigoOutrasInf(codigo As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao()
        Dim info As New TabOutrasInformacoesNFInfo()
        Dim mensagem As New StringBuilder()
        Dim produtos As String = ""
        Dim psc As New PrdSrv

        Try

            psc = ConsultarOutrasInformacoesNFEmPrdSrv(codigo)

            ' Walks the default view to EOF, building one "number-description" line per linked
            ' product for the error message.
            Do While Not psc.DefaultView.EOF
                produtos &= psc.NumProd_psc & "-" & psc.Descricao_psc & vbCrLf
                psc.DefaultView.MoveNext()
            Loop

            ' Any linked product blocks deletion. The message shows the code with its description,
            ' which costs a second lookup by key.
            If psc.RowCount > 0 Then
                mensagem.AppendLine($"Não é possível excluir o código [{codigo} - {ConsultarPorChave(codigo).Descr_toinf}], pois está sendo usado pelo(s) produto(s) : ").ToString
                mensagem.AppendLine(produtos)
                retorno.AddMensagem(mensagem.ToString)
                retorno.Sucesso = False

            Else
                ' Only the key is filled in before the delete.
                info.Num_toinf = codigo
                ExcluirCodigo(info)
                retorno.Sucesso = True

            End If
            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Exclusão"
    ''' <summary>
    ''' Realiza a exclusão de Código de Outras Informações
    ''' </summary>
    Public Sub ExcluirCodigo(ByVal info As TabOutrasInformacoesNFInfo)

        Try

            ' The Using block disposes the entity once the delete returns.
            Using ent As New TabOutrasInformacoesNF
                ent.Delete(info)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Gravar"

    ''' <summary>
    ''' Realiza cadastro ou atualização de do cadastro Outras Informações
    ''' </summary>
    Public Function Gravar(ByVal Info As TabOutrasInformacoesNFInfo) As ResultadoExecucao

        Dim tabRetorno As New TabOutrasInformacoesNF
        Dim retorno As New ResultadoExecucao
        retorno.Sucesso = False

        Try
            ' The read by key decides between update and insert: an existing row with Info's key
            ' is altered, otherwise a new row is inserted.
            tabRetorno = Me.ConsultarPorChave(Info.Num_toinf)

            If tabRetorno.RowCount > 0 Then
                tabRetorno.Alter(Info)

            Else
                tabRetorno.Insert(Info)

            End If

            ' Sucesso is set only after the write returns; any failure is rethrown to the caller.
            retorno.Sucesso = True
            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
End Class
