' Validates the mandatory fields configured for a reference price list, checks whether the list is
' tied to corporate agreements, and records or removes approvals.
' ValidaCamposObrigatoriosNaAprovacao reads the list's required column names through
' CamposObrigatoriosToList, which wraps ConsultarCamposObrigatoriosPorCodigoLista. It then loads
' the list's suppliers and items and reports every required column left as Nothing.
' ValidaCamposObrigatoriosPorFornItem runs the same null checks on lists the caller supplies.
' Every method rethrows exceptions unchanged, so failures reach the caller instead of a failed
' ResultadoExecucao.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerListaPrecoReferencia

    ''' <summary>
    ''' tipoValidacao 0 checks only the supplier rows for the CIF and FOB minimums, and 1 checks
    ''' only the item rows for Multiplo. Any other value adds no text and returns success. Each
    ''' field produces at most one line however many rows lack it, and no supplier or item codes are
    ''' named.
    ''' </summary>
    Public Function ValidaCamposObrigatoriosPorFornItem(numLista As Integer, camposObrigatoriosDaLista As List(Of String), fornecedores As List(Of ListaPrecoReferFornInfo), itens As List(Of ItensListaPrecoReferFornInfo), Optional tipoValidacao As Byte = 0) As ResultadoExecucao

        Dim sbMensagem As New System.Text.StringBuilder
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = True
            ' With no required fields configured, success returns at once and neither fornecedores
            ' nor itens is read.
            If camposObrigatoriosDaLista.Count = 0 Then Return resultado

            ' Fifteen spaces of indentation for each message line. The item message uses it twice,
            ' giving thirty spaces.
            Dim espacos As String = "               "

            If tipoValidacao = 0 Then

                '-- GridLista_ValorMinPedCIF_lprf --
                If camposObrigatoriosDaLista.Contains("ValorMinPedCIF_lprf") Then
                    ' GetValueColumn is read by the literal column name, so the text in
                    ' camposObrigatoriosDaLista must match it exactly for the check to run.
                    If fornecedores.FindAll(Function(x) IsNothing(x.GetValueColumn("ValorMinPedCIF_lprf"))).Count > 0 Then
                        sbMensagem.AppendLine(String.Format("{0}Valor mínimo CIF deve ser informado.", espacos))
                    End If

                End If
                '================================================

                '-- GridLista_ValorMinPedFOB_lprf --
                If camposObrigatoriosDaLista.Contains("ValorMinPedFOB_lprf") Then
                    If fornecedores.FindAll(Function(x) IsNothing(x.GetValueColumn("ValorMinPedFOB_lprf"))).Count > 0 Then
                        sbMensagem.AppendLine(String.Format("{0}Valor mínimo FOB deve ser informado.", espacos))
                    End If
                End If
                '================================================

            ElseIf tipoValidacao = 1 Then

                '-- GridItens_Multiplo_ilprf --
                If camposObrigatoriosDaLista.Contains("Multiplo_ilprf") Then
                    If itens.FindAll(Function(x) IsNothing(x.GetValueColumn("Multiplo_ilprf"))).Count > 0 Then
                        sbMensagem.AppendLine(String.Format("{0}{1}Múltiplo deve ser informado.", espacos, espacos))
                    End If
                End If
                '================================================

            End If

            ' Sucesso is false exactly when at least one check appended a line, and Mensagem then
            ' holds every line, each ending in a newline.
            If sbMensagem.Length > 0 Then
                resultado.Sucesso = False
                resultado.Mensagem = sbMensagem.ToString
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the required fields, suppliers and items for numLista from the database and builds a
    ''' detailed report. For example, if items A1 and A2 of supplier 10 and item B1 of supplier 20
    ''' lack Multiplo, the text gets "Fornecedor: 10" then "Itens: A1, A2", followed by "Fornecedor:
    ''' 20" then "Itens: B1".
    ''' </summary>
    Public Function ValidaCamposObrigatoriosNaAprovacao(numLista As Integer) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim sbMensagem As New System.Text.StringBuilder

        Try
            resultado.Sucesso = True

            ' Returning here when no fields are required skips both supplier and item queries.
            Dim camposObrigatoriosDaLista As List(Of String) = CamposObrigatoriosToList(numLista)
            If camposObrigatoriosDaLista.Count = 0 Then Return resultado

            Dim fornecedores As List(Of ListaPrecoReferFornInfo) = ConsultarListaPrecoReferenciaFornecedor(numLista, False).GetToList(Of ListaPrecoReferFornInfo)()
            Dim itens As List(Of ItensListaPrecoReferFornInfo) = ConsultarItensListaPrecoReferenciaFornecedores(numLista).GetToList(Of ItensListaPrecoReferFornInfo)()
            Dim itensFiltradosCampoObrig As List(Of ItensListaPrecoReferFornInfo)
            Dim fornecedoresComItemSemMultiplo As List(Of Integer)

            ' Five spaces here: supplier lines are indented once and item lines twice, giving ten
            ' spaces.
            Dim espacos As String = "     "

            '-- GridLista_ValorMinPedCIF_lprf --
            If camposObrigatoriosDaLista.Contains("ValorMinPedCIF_lprf") Then
                If fornecedores.FindAll(Function(x) IsNothing(x.GetValueColumn("ValorMinPedCIF_lprf"))).Count > 0 Then
                    ' A line holding a single space comes before each field's block and separates
                    ' it from the previous one.
                    sbMensagem.AppendLine(" ")
                    sbMensagem.AppendLine("O campo 'Valor mínimo CIF' é obrigatório para a lista e deve ser preenchido.")
                    ' The same null filter is run again to gather the offending supplier codes,
                    ' which are joined with ", ".
                    sbMensagem.AppendLine(String.Format("{0}Fornecedor(es): {1}", espacos, String.Join(", ", fornecedores.FindAll(Function(x) IsNothing(x.GetValueColumn("ValorMinPedCIF_lprf"))).Select(Function(x) x.CodForn_lprf).ToList())))

                End If
            End If

            '-- GridLista_ValorMinPedFOB_lprf --
            If camposObrigatoriosDaLista.Contains("ValorMinPedFOB_lprf") Then
                If fornecedores.FindAll(Function(x) IsNothing(x.GetValueColumn("ValorMinPedFOB_lprf"))).Count > 0 Then
                    sbMensagem.AppendLine(" ")
                    sbMensagem.AppendLine("O campo 'Valor mínimo FOB' é obrigatório para a lista e deve ser preenchido.")
                    sbMensagem.AppendLine(String.Format("{0}Fornecedor(es): {1}", espacos, String.Join(", ", fornecedores.FindAll(Function(x) IsNothing(x.GetValueColumn("ValorMinPedFOB_lprf"))).Select(Function(x) x.CodForn_lprf).ToList())))
                End If
            End If

            '-- GridItens_Multiplo_ilprf --
            If camposObrigatoriosDaLista.Contains("Multiplo_ilprf") Then
                itensFiltradosCampoObrig = itens.FindAll(Function(x) IsNothing(x.GetValueColumn("Multiplo_ilprf")))

                If itensFiltradosCampoObrig.Count > 0 Then
                    sbMensagem.AppendLine(" ")
                    sbMensagem.AppendLine("O campo 'Múltiplo' é obrigatório para a lista e deve ser preenchido.")

                    ' Grouping by supplier code and taking each group's first key gives the
                    ' distinct suppliers in the order they first appear among the filtered items.
                    fornecedoresComItemSemMultiplo = itensFiltradosCampoObrig.GroupBy(Function(x) x.CodForn_ilprf).Select(Function(y) y.First().CodForn_ilprf).ToList()

                    For Each fornecedor In fornecedoresComItemSemMultiplo
                        sbMensagem.AppendLine(String.Format("{0}Fornecedor: {1}", espacos, fornecedor))
                        ' For each supplier, lists only that supplier's filtered items by
                        ' CodIns_ilprf.
                        sbMensagem.AppendLine(String.Format("{0}{1}Itens: {2}", espacos, espacos, String.Join(", ", itensFiltradosCampoObrig.Where(Function(i) i.CodForn_ilprf = fornecedor).Select(Function(i) i.CodIns_ilprf).ToList())))
                    Next
                End If
            End If

            ' After this block Mensagem holds only the accumulated per-field report.
            If sbMensagem.Length > 0 Then
                resultado.Sucesso = False
                resultado.Mensagem = "Há campos obrigatórios que devem ser preenchidos antes de prosseguir com a análise."
                resultado.Mensagem = String.Format("Código da lista: {0}", numLista)
                resultado.Mensagem = sbMensagem.ToString
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sucesso = True here means at least one agreement is linked, so the list cannot be deleted,
    ''' and Mensagem carries the reason. With no linked agreement neither property is set here.
    ''' </summary>
    Public Function ValidarVinculoComAcordoCorporativoPorNumLista(numLista As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim acordo As New AcordoListaPrecoReferencia
        Try
            acordo.LoadDefaultView(MontarConsultaAcordoListaPrecoReferenciaPorNumLista(numLista))
            ' Not EOF means the query returned at least one linked agreement row.
            If Not acordo.DefaultView.EOF Then
                resultado.Sucesso = True
                resultado.Mensagem = String.Format("A lista de preço referência nº {0} não pode ser excluída, pois está vinculada a um ou mais acordos corporativos.", numLista)
            End If
        Catch ex As Exception
            Throw
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' Builds a SELECT of the corporate agreements linked to the list through
    ''' AcordoListaPrecoReferencia, joined to Pessoas for the supplier name. The integer numLista is
    ''' formatted directly into the WHERE clause.
    ''' </summary>
    Public Function MontarConsultaAcordoListaPrecoReferenciaPorNumLista(numLista As Integer) As String
        Try
            Return String.Format("SELECT   ac.Num_ac
                                 ,ac.Objeto_ac
                                 ,ac.CodForn_ac
                                 ,Pessoas.nome_pes
                                 ,ac.DataCad_ac
                                 ,ac.UsrCad_ac
                                 ,ac.DataInicio_ac
                                 ,ac.DataTermino_ac
                                 ,ac.AtInat_ac
                                 ,ac.Confirmado_ac
                        FROM AcordoCorporativo ac
                           INNER JOIN Pessoas
	                           ON Pessoas.cod_pes = ac.CodForn_ac
                           INNER JOIN AcordoListaPrecoReferencia acprl
	                           ON acprl.NumAc_aclpr = ac.Num_ac
                           WHERE acprl.NumLista_aclpr = {0}", numLista)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' One approval row is kept per list and user pair. If that pair already exists, nothing is
    ''' inserted and Sucesso is False. Otherwise a row stamped with the current local time is
    ''' inserted and Sucesso is True.
    ''' </summary>
    Public Function GravarAprovacaoListaPrecoReferencia(numeroLista As Integer, usuarioAprovacao As String) As ResultadoExecucao
        Dim entidadeAprovacao As New AprovacaoListaPrecoReferenciaInfo
        Dim repositorio As New AprovacaoListaPrecoReferencia
        Dim resultado As New ResultadoExecucao

        Try
            repositorio.LoadByPrimaryKey(numeroLista, usuarioAprovacao)
            If repositorio.RowCount > 0 Then
                resultado.Sucesso = False
            Else

                entidadeAprovacao.NumLista_alpr = numeroLista
                entidadeAprovacao.Usr_alpr = usuarioAprovacao
                entidadeAprovacao.Data_alpr = Date.Now()

                repositorio.Insert(entidadeAprovacao)
                resultado.Sucesso = True
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sucesso becomes True once Delete returns. Because any exception is rethrown, the False set
    ''' at creation never reaches the caller.
    ''' </summary>
    Public Function ExcluirAprovacaoListaPrecoReferencia(AprovacaoListaPrecoReferenciaInfo As AprovacaoListaPrecoReferenciaInfo) As ResultadoExecucao
        Try
            Dim repositorio As New AprovacaoListaPrecoReferencia()
            Dim RetornoExecucao As New ResultadoExecucao() With {.Sucesso = False}

            repositorio.Delete(AprovacaoListaPrecoReferenciaInfo)
            RetornoExecucao.Sucesso = True
            Return RetornoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The string numLista is bound as an Int parameter with an equality filter on NumLista_lprio,
    ''' so it must hold a numeric value for the load to succeed.
    ''' </summary>
    Public Function ConsultarCamposObrigatoriosPorCodigoLista(numLista As String) As ListaPrecoReferenciaInfoObrigatorias
        Dim camposObrigatorios As New ListaPrecoReferenciaInfoObrigatorias
        Try

            With camposObrigatorios
                ' The conjunction "AND" passed to Load joins the where parameters added to the
                ' query; only one is added here.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumLista_lprio", Data.SqlDbType.Int, WhereParameter.Operand.EQUAL_, numLista)
                .Query.Load("AND")
            End With

            Return camposObrigatorios
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Converts the required-field rows into plain column names such as "ValorMinPedCIF_lprf". The
    ''' validators match these names against their literal checks.
    ''' </summary>
    Private Function CamposObrigatoriosToList(numLista As Integer) As List(Of String)
        Dim camposObrigatoriosLista As New List(Of String)

        Try
            ' The integer list number is passed to a String parameter, and the recordset's default
            ' view is converted to a DataSet whose first table is read.
            Dim dsMovimento As DataSet = MetodosGerais.ConverterRecordSetToDataSet(ConsultarCamposObrigatoriosPorCodigoLista(numLista).DefaultView)

            For Each row As DataRow In dsMovimento.Tables(0).AsEnumerable()
                ' Campo_lprio comes back as Object and is added through implicit conversion to
                ' String.
                camposObrigatoriosLista.Add(row("Campo_lprio"))
            Next

            Return camposObrigatoriosLista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the item, supplier and supplier-name query for one list. A non-empty campos string is
    ''' appended after nome_pes with a leading comma. For example, campos "Multiplo_ilprf" yields
    ''' ",Multiplo_ilprf" in the column list. An empty campos adds nothing.
    ''' </summary>
    Private Function ConsultarListaPrecoRefParaValidacaoCamposObrig(numLista As Integer, campos As String) As UAUADODB.Recordset
        Dim Sql As New Text.StringBuilder
        Dim sqlEntity As New SqlClientEntity
        Try
            Sql.Append(String.Format("   SELECT NumLista_ilprf,
                                   CodIns_ilprf,
                                   CodForn_lprf,
                                   nome_pes
                                   {0}       
                            FROM ItensListaPrecoReferForn
                            INNER JOIN ListaPrecoReferForn ON CodForn_ilprf = CodForn_lprf
                            INNER JOIN Pessoas ON cod_pes = CodForn_lprf
                            WHERE NumLista_ilprf = {1}", If(campos <> "", $",{campos}", ""), numLista))

            ' The SQL runs as plain command text with no parameter collection, so both campos and
            ' numLista are part of the statement text itself.
            Return sqlEntity.LoadSqlRecordset(Sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
