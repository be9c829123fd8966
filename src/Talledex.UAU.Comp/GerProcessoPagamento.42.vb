' Holds payment-process operations that read and update the process parameter table
' (DadosProcParam) and the process installments (Parc_Proc), plus the fixed column map used to
' import payment processes. The provisioning updates depend on shared instance state:
' ValidarProvisionamentoDocumentoFiscal sets the field valorProvisionado to 1 when a fiscal
' document is linked and to 0 otherwise, and AtualizarProvisionamentoProcesso and
' AtualizarProvisionamentoParcela copy that field into installments, so the validation must run on
' the same instance right before the write. Validations report through ResultadoExecucao, and
' several depend on the general setting WProvisionamentoDocFiscal being exactly "Sim" and exempt
' process types 9 and 18. Every method rethrows any exception unchanged.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text

Partial Public Class GerProcessoPagamento
   Implements IDisposable

   ''' <summary>
   ''' Builds the mapping from each import column name (NomeOriginal) to the normalized name the
   ''' process uses, with a description. It holds 35 entries in a fixed order, and a new list is
   ''' built on every call, so a caller that changes the returned list does not affect later calls.
   ''' </summary>
   Private Function RetornarColunasIntProcPagamento() As List(Of CampoIntProcPagamento)
      Dim retorno As List(Of CampoIntProcPagamento)

      Dim lista As New List(Of CampoIntProcPagamento)
      Try
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "Num_proc", .NomeNormalizado = "NUMERO", .Comentario = "Número do processo de pagamento a ser gerado"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "Empresa_proc", .NomeNormalizado = "EMPRESA", .Comentario = "Código da empresa"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "Obra_proc", .NomeNormalizado = "OBRA", .Comentario = "Código da obra"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "CodForn_proc", .NomeNormalizado = "CODIGOFORNECEDOR", .Comentario = "Código do fornecedor"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "DtVencParc_Proc", .NomeNormalizado = "VENCIMENTO", .Comentario = "Data de pagamento"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "ChqNome_Proc", .NomeNormalizado = "NOMINALCHEQUE", .Comentario = "Nominal do processo de pagamento"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "InsumoProc_itsi", .NomeNormalizado = "ITEMPROCESSO", .Comentario = "Código do insumo que será o item do processo"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "ValorParc_proc", .NomeNormalizado = "VALOR", .Comentario = "Valor do item do processo de pagamento (valor do processo será o somatório dos itens)"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "Item_itsi", .NomeNormalizado = "ITEMPL", .Comentario = "Item do planejamento"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "PLMes_itsi", .NomeNormalizado = "MESPL", .Comentario = "Mês do planejamento"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "Prod_itsi", .NomeNormalizado = "PRODUTO", .Comentario = "Código do produto"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "Contrato_itsi", .NomeNormalizado = "CONTRATO", .Comentario = "Código do contrato"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "InsumoPL_itsi", .NomeNormalizado = "INSUMO", .Comentario = "Código do insumo planejado que será feito vinculo"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "Serv_itsi", .NomeNormalizado = "SERVICO", .Comentario = "Código do serviço planejado que será feito vinculo"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "HistLanc_Proc", .NomeNormalizado = "HISTORICOPAGAMENTO", .Comentario = "Histórico do lançamento contabil a pagar"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "HistLancPago_Proc", .NomeNormalizado = "HISTORICOCONTABIL", .Comentario = "Histórico do lançamento contabil pago"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "Obspag_Proc", .NomeNormalizado = "OBSERVPAGAMENTO", .Comentario = "Observação do processo de pagamento"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "GerarDocFiscal_Proc", .NomeNormalizado = "GERARDOCFISCAL", .Comentario = "Permite que o UAU gere automaticamente documento fiscal de acordo com o preenchimento da Espécie documento fiscal"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "GrupoRateioRecibo_proc", .NomeNormalizado = "GRUPORATEIORECIBO", .Comentario = "Permite a geração de documento fiscal  para um determinado grupo de rateio"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "Banco_Proc", .NomeNormalizado = "BANCO", .Comentario = "CNúmero do banco cadastrado na empresa do processo de pagamento"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "Conta_Proc", .NomeNormalizado = "CONTA", .Comentario = "Número da conta na empresa do processo de pagamento"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "ConvenioConta_Proc", .NomeNormalizado = "CONVENIO", .Comentario = "Convênio da conta"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "TipoChq_Proc", .NomeNormalizado = "TIPOEMISSAO", .Comentario = "Tipo de Emissão do processo de pagamento"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "EspecieDoc_proc", .NomeNormalizado = "ESPECIEDOC", .Comentario = "O tipo do documento fiscal que será gerado, pode ser RE - Recibo ou OU - Outros"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "FormaPgto_proc", .NomeNormalizado = "FORMAPAGAMENTO", .Comentario = "Informação da forma de pagamento da parcela"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "TipoPgto_proc", .NomeNormalizado = "TIPOPAGAMENTO", .Comentario = "Informação do tipo de pagamento da parcela"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "CodigoBarra_proc", .NomeNormalizado = "CODIGOBARRAS", .Comentario = "Código de barras para o pagamento"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "dtDocFiscal_Proc", .NomeNormalizado = "DTDOCFISCAL", .Comentario = "Data do documento fiscal (se não informado será assumido a data de geração do processo)"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "Comentario_ProcPar", .NomeNormalizado = "COMENTARIOPUBLICO", .Comentario = "Comentário a ser gerado e vinculado ao processo gerado"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "CodPesNovoBeneficiario_proc", .NomeNormalizado = "CODIGOBENEFICIARIO", .Comentario = "Código do novo beneficiário do pagamento"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "CategMovFin_item", .NomeNormalizado = "CATEGORIAMOVIMENTACAOFINANCEIRA", .Comentario = "Categoria de movimentação financeira"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "CodDepartamento_ProcPar", .NomeNormalizado = "DEPARTAMENTO", .Comentario = "Código do departamento"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "Replanejar_Automaticamente", .NomeNormalizado = "REPLANEJAR_AUTOMATICAMENTE", .Comentario = "Indica que a importação será realizada mesmo não havendo saldo de planejamento disponível, o UAU ajustará o custo utilizado no final do processo de importação"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "TipoDoc_Proc", .NomeNormalizado = "TIPOPROCESSO", .Comentario = "Tipo de origem do processo de pagamento (1 - Processo de pagamento ou 6 - Folha)"})
         lista.Add(New CampoIntProcPagamento() With {.NomeOriginal = "QtdeProc_item", .NomeNormalizado = "QUANTIDADE", .Comentario = "Quantidade do processo (deverá ser informada somente se for apropriar o custo por quantidade)"})

         ' retorno is assigned only after every entry has been added, and any failure is rethrown,
         ' so a partially filled list is never returned.
         retorno = lista
      Catch ex As Exception
         Throw
      End Try

      Return retorno
   End Function

   ''' <summary>
   ''' Validação realizada a partir da solicitação realizada pelo suporte através do chamado: 1083431.
   ''' </summary>
   Public Function ValidaFormaPagamentoObsoleta(formaPagamento As String) As String
      Dim mensagem As String
      Try
         mensagem = String.Empty

         ' Only the code "03" produces a message. Any other value, including Nothing, returns an
         ' empty string, so an empty result means the payment form raised no warning.
         Select Case formaPagamento
            Case "03"
               mensagem = "Conforme determinação da Febraban, a partir do dia 15/01/2024 não será mais possível criar novos pagamentos via Doc." & vbCrLf &
                   "Agendamentos já realizados serão aceitos até o dia 29/02/2024. Como alternativa, utilize a transferência via Pix ou TED."
         End Select

         Return mensagem
      Catch ex As Exception
         Throw
      End Try
   End Function


   ''' <summary>
   ''' Clears the NFe key and the error note and sets the NFe status to NULL for one process,
   ''' identified by company, work and process number.
   ''' </summary>
   Public Function RemoverChaveNFeDadosProcParam(codEmpresa As Int16, codObra As String, numeroProcesso As Integer) As ResultadoExecucao
      Dim dadosProcParamInfo As New DadosProcParamInfo
      Dim dadosProcParam As New DadosProcParam

      Dim resultado As New ResultadoExecucao
      Try
         ' The SQL is built with String.Format. Only codObra goes inside a string literal, so its
         ' single quotes are doubled (A'B becomes A''B) and Nothing becomes an empty string.
         ' Company and process number are numeric and are inserted as they are.
         dadosProcParam.ExecuteSql(
                                   String.Format(" UPDATE DadosProcParam
                                               SET ChaveNFe_ProcPar = ''
                                                  ,StatusNFe_ProcPar = NULL
                                                  ,ObservacaoErro_ProcPar = ''
                                             WHERE Empresa_ProcPar = {0}
                                               AND Obra_ProcPar = '{1}'
                                               AND NumProc_ProcPar = {2}",
                                              codEmpresa,
                                              If(codObra, "").Replace("'", "''"),
                                              numeroProcesso),
                                   Nothing,
                                   UAUADODB.CommandTypeEnum.adCmdText,
                                   0
                                    )

         ' Success only means the statement did not throw. An update that matches no row still
         ' reports Sucesso True.
         resultado.Sucesso = True
         Return resultado

      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Retorna o Status Da geração da chave da Nota Fiscal, que irá definir a situação da Nota Fiscal.
   ''' </summary>
   ''' <returns>0-Default,1-Gerada,2-Erro,3-Não Gerada,4-Só nos parâmetros,5-Só em documentos</returns>
   Public Function RetornarStatusNFeDadosProcParam(codEmpresa As Int16, codObra As String, numeroProcesso As Integer) As Integer
      Dim dadosProcParam As New DadosProcParam

      Try
         dadosProcParam = ConsultarDadosProcParamPorChave(codEmpresa, codObra, numeroProcesso)
         If dadosProcParam.RowCount > 0 Then
            ' The stored status is returned as it is. The summary above lists the meaning of each
            ' value.
            Return dadosProcParam.StatusNFe_ProcPar
         Else
            ' When no parameter row exists for the key, 0 is returned, the same value the summary
            ' gives for the default status.
            Return 0
         End If
      Catch ex As Exception
         Throw
      End Try
   End Function

   Public Function ConsultarProcessoChaveNFeVinculadaNaoGeradaUAU(Optional EmpresaObra As String = "") As UAUADODB.Recordset
      Dim dadosProcParam As New DadosProcParam
      Dim sqlStr As New StringBuilder
      Try
         ' Lists processes that have a filled NFe key with status 1, excluding advances
         ' (Adiantamento_ProcPar = 1). Company and work are also returned as "code - description"
         ' labels for display.
         sqlStr.Append(" SELECT (CAST (Empresa_ProcPar AS VARCHAR) + ' - ' + desc_emp) AS Empresa, Obra_ProcPar + ' - ' + descr_obr AS Obra, ")
         sqlStr.Append(" Empresa_ProcPar, Obra_ProcPar, NumProc_ProcPar, ChaveNFe_ProcPar, StatusNFe_ProcPar, TipoDoc_Proc, ReterImposto_ProcPar, CodForn_Proc, Frete_ProcPar ")
         sqlStr.Append(" FROM DadosProcParam ")
         sqlStr.Append(" INNER JOIN Dados_Proc ON Empresa_proc = Empresa_ProcPar AND Obra_Proc = Obra_ProcPar AND Num_Proc = NumProc_ProcPar ")
         ' An empty EmpresaObra applies no filter. Otherwise the whole string is passed as one
         ' quoted argument to Fn_ListEmpObr with ',' as separator, with its quotes doubled, and
         ' the rows that function returns restrict both company and work code.
         If EmpresaObra <> "" Then
            sqlStr.Append(" INNER JOIN Fn_ListEmpObr('" & EmpresaObra.Replace("'", "''") & "',',') AS EmpObr ")
            sqlStr.Append(" ON  Empresa_ProcPar = EmpObr.Empresa ")
            sqlStr.Append(" AND Obra_ProcPar = EmpObr.obra ")
         End If
         sqlStr.Append(" INNER JOIN Empresas ON Codigo_emp = Empresa_ProcPar ")
         sqlStr.Append(" INNER JOIN Obras ON Cod_obr = Obra_ProcPar ")
         sqlStr.Append("                 AND Empresa_obr = Empresa_ProcPar ")
         ' Both NULL and empty keys are excluded, so only processes with an actual key are listed.
         sqlStr.Append(" WHERE  (ChaveNFe_ProcPar IS NOT NULL AND  ChaveNFe_ProcPar <> '') ")
         sqlStr.Append(" AND StatusNFe_ProcPar = 1 ")
         sqlStr.Append("AND Adiantamento_ProcPar <> 1")


         Return dadosProcParam.LoadSqlRecordset(sqlStr.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Função para atualizar o status da solicitação de geração da de chave de acesso da Nota Fiscal
   ''' </summary>
   Public Function AtualizarInfoChaveNFeStatus(empresa As Short, obra As String, numeroProcesso As Integer, chaveNFe As String, statusNfe As Byte, mensagemRetorno As String, usuario As String) As Boolean
      Dim gerProcessoPagamento As New GerProcessoPagamento
      Dim dadosProcParamInfo As New DadosProcParamInfo

      Try

         ' The current parameter row is loaded first. Only the key, status and error fields
         ' change, and the rest of the row is written back unchanged through
         ' AlterarDadosProcParam.
         dadosProcParamInfo = gerProcessoPagamento.ConsultarDadosProcParamPorChave(empresa, obra, numeroProcesso).GetInfoData()

         With dadosProcParamInfo
            Select Case statusNfe
               Case 1 'nota importada 
                  ' For status 1, an empty or Nothing incoming key keeps the key already stored,
                  ' and only the status is updated.
                  If Not String.IsNullOrEmpty(chaveNFe) Then .ChaveNFe_ProcPar = chaveNFe
                  .StatusNFe_ProcPar = statusNfe
               Case 2 'erro ao tentar importar a nota
                  ' For status 2, a comment is written on the process only when the previous
                  ' status was NULL or 1. A repeated error report, where the previous status is
                  ' already 2, adds no further comment.
                  If .IsColumnNull("StatusNFe_ProcPar") OrElse .StatusNFe_ProcPar = 1 Then
                     GravarComentarioGeracaoProcesso(empresa, obra, numeroProcesso, usuario, "A inclusão da nota foi feito pela chave de acesso [" & chaveNFe & "]")
                  End If
                  .ChaveNFe_ProcPar = String.Empty
                  .StatusNFe_ProcPar = statusNfe
               Case Else
                  ' Any status code other than 1 or 2 clears the key and sets the status column to
                  ' NULL.
                  .ChaveNFe_ProcPar = String.Empty
                  .SetColumnNull(.ColumnNames.StatusNFe_ProcPar)
            End Select

            ' The error note is overwritten in every branch, so an empty mensagemRetorno also
            ' erases an earlier error text.
            .ObservacaoErro_ProcPar = mensagemRetorno
         End With
         gerProcessoPagamento.AlterarDadosProcParam(dadosProcParamInfo)

         Return True
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Runs the provisioning validation first, then writes the flag it computed into every
   ''' installment of the process. The loop stops at the first failed write and returns that write's
   ''' result.
   ''' </summary>
   Public Function AtualizarProvisionamentoProcesso(empresa As Integer, obra As String, processo As Integer) As ResultadoExecucao
      Dim retorno As New ResultadoExecucao
      Dim parcelasProcesso As New Parc_Proc
      Dim parcelasInfo As New Parc_ProcInfo
      Try
         retorno = ValidarProvisionamentoDocumentoFiscal(empresa, obra, processo)
         If retorno.Sucesso = True Then
            parcelasProcesso = ConsultarParcelasPorProcesso(empresa, obra, processo, False)

            If parcelasProcesso.RowCount > 0 Then
               Do Until parcelasProcesso.DefaultView.EOF
                  parcelasInfo = parcelasProcesso.GetInfoData
                  ' Me.valorProvisionado was set by the validation call above. Writing it without
                  ' that call on this instance would store whatever value was left from an earlier
                  ' call.
                  parcelasInfo.ProvParc_Proc = Me.valorProvisionado
                  retorno = GravarParcProc(parcelasInfo)
                  If retorno.Sucesso = False Then
                     Return retorno
                  End If
                  parcelasProcesso.MoveNext()
               Loop
            End If
            retorno.LimparMensagem()
         End If

         retorno.Sucesso = True
         Return retorno
      Catch ex As Exception
         Throw
      Finally
         If retorno IsNot Nothing Then retorno = Nothing
         If parcelasProcesso IsNot Nothing Then parcelasProcesso = Nothing
      End Try
   End Function
   ''' <summary>
   ''' Sets the new beneficiary on every installment of the process and returns the numbers of the
   ''' changed installments, comma-separated, through strListaParcelasAlteradas. The first failed
   ''' write ends the loop and returns its result.
   ''' </summary>
   Public Function AtualizarNovoBeneficiarioTodasParcelas(empresa As Integer, obra As String, processo As Integer, novoBeneficiario As Integer, ByRef strListaParcelasAlteradas As String) As ResultadoExecucao
      Dim retorno As New ResultadoExecucao
      Dim parcelasProcesso As New Parc_Proc
      Dim parcelasInfo As New Parc_ProcInfo
      Try

         parcelasProcesso = ConsultarParcelasPorProcesso(empresa, obra, processo, True)
         If parcelasProcesso.RowCount > 0 Then
            ' The list is reset only when the process has installments. With none, the caller's
            ' ByRef value is left as it was.
            strListaParcelasAlteradas = ""
            Do Until parcelasProcesso.DefaultView.EOF
               ' A novoBeneficiario of zero or less writes nothing, but the loop still walks every
               ' row, and the list ends up empty.
               If novoBeneficiario > 0 Then
                  parcelasInfo = parcelasProcesso.GetInfoData
                  parcelasInfo.CodPesNovoBeneficiario_proc = novoBeneficiario
                  ' Each number is added with a leading comma. For example, installments 1 and 3
                  ' build ",1,3".
                  strListaParcelasAlteradas += "," & CInt(parcelasInfo.NumParc_Proc)

                  retorno = GravarParcProc(parcelasInfo)
                  If retorno.Sucesso = False Then
                     Return retorno
                  End If
               End If
               parcelasProcesso.MoveNext()
            Loop
            ' Mid from position 2 drops the leading comma, so ",1,3" becomes "1,3". An empty
            ' string stays empty.
            strListaParcelasAlteradas = Mid(strListaParcelasAlteradas, 2)
         End If

         retorno.LimparMensagem()
         retorno.Sucesso = True
         Return retorno
      Catch ex As Exception
         Throw
      Finally
         If retorno IsNot Nothing Then retorno = Nothing
         If parcelasProcesso IsNot Nothing Then parcelasProcesso = Nothing
      End Try
   End Function

   ''' <summary>
   ''' Single-installment version of AtualizarProvisionamentoProcesso. The parcela number is passed
   ''' to the validation so that both the advance check and the fiscal-document lookup look only at
   ''' this installment.
   ''' </summary>
   Public Function AtualizarProvisionamentoParcela(empresa As Integer, obra As String, processo As Integer, parcela As Integer) As ResultadoExecucao
      Dim retorno As New ResultadoExecucao
      Dim parcelasProcesso As New Parc_Proc
      Dim parcelasInfo As New Parc_ProcInfo
      Try

         retorno = ValidarProvisionamentoDocumentoFiscal(empresa, obra, processo, parcela)
         If retorno.Sucesso = True Then
            parcelasProcesso = ConsultarParcProcPorChave(empresa, obra, processo, parcela)
            ' If the installment is not found, nothing is written.
            If parcelasProcesso.RowCount > 0 Then
               parcelasInfo = parcelasProcesso.GetInfoData
               parcelasInfo.ProvParc_Proc = Me.valorProvisionado
               retorno = GravarParcProc(parcelasInfo)
               If retorno.Sucesso = False Then
                  Return retorno
               End If
            End If
            retorno.LimparMensagem()
         End If

         retorno.Sucesso = True
         Return retorno
      Catch ex As Exception
         Throw
      Finally
         If retorno IsNot Nothing Then retorno = Nothing
         If parcelasProcesso IsNot Nothing Then parcelasProcesso = Nothing
      End Try
   End Function


   ''' <summary>
   ''' Decides whether provisioning may be changed and, as a side effect, sets valorProvisionado for
   ''' the update methods above. parcela 0 means the whole process, and any other value means that
   ''' one installment.
   ''' </summary>
   Public Function ValidarProvisionamentoDocumentoFiscal(empresa As Integer, obra As String, processo As Integer, Optional parcela As Integer = 0) As ResultadoExecucao
      Dim retorno As New ResultadoExecucao
      Dim configuracoes As New GerConfiguracoesUAU
      Dim notaFiscalProcesso As New Notfisc_Proc
      Dim parcelas As New Parc_Proc
      Dim dadosProcesso As New Dados_Proc

      Try

         dadosProcesso = ConsultarDadosProcPorChave(empresa, obra, processo)
         ' When the process header is not found, the type and advance checks are skipped, and only
         ' the configuration check decides the result.
         If dadosProcesso.RowCount > 0 Then
            ' The message is assigned before it is known to apply and is cleared by LimparMensagem
            ' when the check passes. A failing return therefore carries the message of the check
            ' that failed.
            retorno.Sucesso = dadosProcesso.DefaultView.Fields("TipoDoc_Proc").Value <> TipoDocProc.Folha
            retorno.Mensagem = "Processos do tipo '18 - Módulo Folha de Pagamento' não podem ser alterados."
            If retorno.Sucesso = True Then
               retorno.LimparMensagem()
               retorno.Sucesso = dadosProcesso.DefaultView.Fields("TipoDoc_Proc").Value <> TipoDocProc.Patrimonio
               retorno.Mensagem = "Processos do tipo '9 - Inicialização de estoque' não podem ser alterados."
            Else
               Return retorno
            End If

            If retorno.Sucesso = True Then
               retorno.LimparMensagem()
               Select Case parcela
                  Case 0
                     parcelas = ConsultarParcelasPorProcesso(empresa, obra, processo, False)
                  Case Else
                     parcelas = ConsultarParcProcPorChave(empresa, obra, processo, parcela)
               End Select
               If parcelas.RowCount > 0 Then
                  ' Only the row the recordset is positioned on after the query is examined, which
                  ' is the first installment returned.
                  retorno.Sucesso = parcelas.DefaultView.Fields("ProvParc_Proc").Value <> GerProcessoPagamento.TipoDocProc.Adiantamento
                  retorno.Mensagem = "Processos definidos como operação '2 - Adiantamento' não podem ser alterados."
               End If
               If retorno.Sucesso = False Then
                  Return retorno
               End If
            Else
               Return retorno
            End If
         End If

         'valida se é obrigatório informar o provisionamento
         retorno.Sucesso = (configuracoes.ConsultarConfigGerais("ConfGeral", "WProvisionamentoDocFiscal", "-1") = "Sim")
         retorno.LimparMensagem()
         ' Marks the configuration step as the source of this result.
         retorno.CampoValidado = "ConfGeral"

         If retorno.Sucesso = True Then
            Select Case parcela
               Case 0
                  notaFiscalProcesso = ConsultarNotFiscProc(empresa, obra, processo)
               Case Else
                  notaFiscalProcesso = ConsultarNotFiscParcela(empresa, obra, processo, parcela)
            End Select
            'Seta o valor para dizer se existe ou não uma nota fiscal vinculada aquele processo
            'não haverá validação, basta a nota fiscal existir para realizar o prov
            valorProvisionado = 0

            If notaFiscalProcesso.RowCount > 0 Then
               valorProvisionado = 1
            End If
         End If
         Return retorno

      Catch ex As Exception
         Throw
      Finally
         If retorno IsNot Nothing Then retorno = Nothing
         If configuracoes IsNot Nothing Then configuracoes = Nothing
         If notaFiscalProcesso IsNot Nothing Then notaFiscalProcesso = Nothing
         If parcelas IsNot Nothing Then parcelas = Nothing
         If dadosProcesso IsNot Nothing Then dadosProcesso = Nothing

      End Try
   End Function

   ''' <summary>
   ''' Valida a exclusão de um processo que irá realizar uma alteração no tipo de processo
   ''' </summary>
   Public Function ValidarExclusaoProcessoTipoOperacao(empresa As Integer, obra As String, processo As Integer, tipoProcesso As Byte, Optional parcela As Integer = 0) As ResultadoExecucao
      Dim retorno As New ResultadoExecucao
      Dim configuracoes As New GerConfiguracoesUAU

      Dim parcelas As List(Of Parc_ProcInfo)
      Try

         Select Case parcela
            Case 0
               ' parcela 0 loads every installment of the process, and any other value loads only
               ' that installment. Either way the rows become a list of info objects.
               parcelas = ConsultarParcelasPorProcesso(empresa, obra, processo, False).GetToList(Of Parc_ProcInfo)
            Case Else
               parcelas = ConsultarParcProcPorChave(empresa, obra, processo, parcela).GetToList(Of Parc_ProcInfo)
         End Select

         'Filtra as parcelas provisionadas que possuem documento fiscal vinculado
         parcelas = parcelas.FindAll(Function(x)
                                        ' Keeps only installments marked as provisioned (1) that
                                        ' have a non-empty fiscal document in DocFiscal_Proc.
                                        Return x.ProvParc_Proc = 1 AndAlso Not IsDBNull(x.DocFiscal_Proc) AndAlso Not String.IsNullOrEmpty(x.DocFiscal_Proc)
                                     End Function)

         ' Exclusion is blocked only when all three conditions hold: at least one such installment
         ' remains, the process type is neither 9 nor 18, and the setting is "Sim".
         If parcelas.Count <> 0 AndAlso Not {9, 18}.Contains(tipoProcesso) AndAlso configuracoes.ConsultarConfigGerais("ConfGeral", "WProvisionamentoDocFiscal", "-1") = "Sim" Then
            retorno.Mensagem = "A configuração do sistema 'relacionar provisionamento de processos ao vínculo com documento fiscal' está definida como 'sim', " & Environment.NewLine &
                                "neste caso, para excluir parcela(s) do processo, não poderá existir nenhuma parcela com documento fiscal vinculado."
         End If

         ' Sucesso is derived from the message alone, so an empty message means the exclusion is
         ' allowed.
         retorno.Sucesso = (retorno.Mensagem.Trim = "")
         Return retorno
      Catch ex As Exception
         Throw
      End Try
   End Function


   ''' <summary>
   ''' Valida a confirmação de um processo que irá realizar uma alteração no tipo de processo
   ''' </summary>
   Public Function ValidarConfirmacaoProcessoTipoOperacao(empresa As Integer, obra As String, processo As Integer, tipoProcesso As Byte, Optional parcela As Integer = 0) As ResultadoExecucao
      Dim retorno As New ResultadoExecucao
      Dim configuracoes As New GerConfiguracoesUAU

      Dim adiantamento As Boolean

      Try

         Select Case parcela
            Case 0
               Dim parcelas As New Parc_Proc
               parcelas = ConsultarParcelasPorProcesso(empresa, obra, processo, False)
               ' The filter keeps installments whose ProvParc_Proc is 0. Any row left sets
               ' adiantamento to True for the whole process.
               parcelas.Filter = "ProvParc_Proc = 0"
               adiantamento = parcelas.RowCount > 0
            Case Else
               ' For a single installment, the flag is True when that installment's ProvParc_Proc
               ' is 0.
               adiantamento = ConsultarParcProcPorChave(empresa, obra, processo, parcela).GetInfoData.ProvParc_Proc = 0
         End Select

         ' Confirmation is blocked only when the setting is "Sim", the flag is True and the
         ' process type is neither 9 nor 18.
         If configuracoes.ConsultarConfigGerais("ConfGeral", "WProvisionamentoDocFiscal", "-1") = "Sim" And adiantamento And Not {9, 18}.Contains(tipoProcesso) Then
            retorno.Mensagem = "A configuração do sistema 'relacionar provisionamento de processos ao vínculo com documento fiscal' está definida como 'sim'. " & Environment.NewLine &
                               Environment.NewLine &
                               "Sendo assim, só será possível confirmar se todas parcelas do processo estão com o tipo de operação 'PROVISIONADO' ou se a parcela for de 'ADIANTAMENTO'."
         End If

         ' As in the exclusion check, success simply means no message was set.
         retorno.Sucesso = (retorno.Mensagem.Trim = "")
         Return retorno
      Catch ex As Exception
         Throw
      End Try
   End Function


End Class
