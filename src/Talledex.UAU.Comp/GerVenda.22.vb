Imports Talledex.UAU.Repositorio
Imports UAU.Seguranca
Imports UAU.Helper
Imports Talledex.UAU.Repositorio.InadimpRecupInfo
Imports UAU.Utils.Excel
Imports System.Web
Imports UAUADODB

Imports UAU.Helpers.Converters.Utils
Imports UAU.Pagamentos.DTO.Consultas

Partial Public Class GerVenda : Implements IDisposable

    Public Sub ExcluirVinculoSecuritizacao(empresa As Int16,
                                           obra As String,
                                           venda As Double,
                                           chaveParcelas As String,
                                           ByRef parcDesvSecuritizadas As String)

        Dim sql As New Text.StringBuilder
        Dim objSecuritizacao As New SecuritizacaoParcelaVenda
        Dim rsConsulta As New ADODB.Recordset
        Dim msgParc As New Text.StringBuilder

        Try
            sql.Append("SELECT Empresa_parven, NumParc_parven, NumParcGer_parven, TipoParc_parven FROM SecuritizacaoParcelaVenda ")
            sql.Append("WHERE Empresa_parven = " & empresa)
            sql.Append("   AND Obra_parven = '" & Replace(obra, "'", "''") & "'")
            sql.Append("   AND NumVend_parven = " & venda)
            sql.Append("   AND '|' + TipoParc_parven  + '|' + CAST(NumParc_parven AS VARCHAR) + '|' + CAST(NumParcGer_parven AS VARCHAR) + '|'  IN (" & chaveParcelas & ")")

            rsConsulta = objSecuritizacao.LoadSqlRecordset(sql.ToString, Nothing, ADODB.CommandTypeEnum.adCmdText)

            If Not rsConsulta.EOF Then

                sql = New Text.StringBuilder
                sql.Append("DELETE FROM SecuritizacaoParcelaVenda ")
                sql.Append("WHERE Empresa_parven = " & empresa)
                sql.Append("   AND Obra_parven = '" & Replace(obra, "'", "''") & "'")
                sql.Append("   AND NumVend_parven = " & venda)
                sql.Append("   AND '|' + TipoParc_parven  + '|' + CAST(NumParc_parven AS VARCHAR) + '|' + CAST(NumParcGer_parven AS VARCHAR) + '|'  IN (" & chaveParcelas & ")")
                objSecuritizacao.ExecuteSql(sql.ToString, Nothing, ADODB.CommandTypeEnum.adCmdText, 0)

            End If

            If parcDesvSecuritizadas IsNot Nothing Then

                While Not rsConsulta.EOF

                    msgParc.Append(vbCrLf & "Emp: " & empresa.ToString & vbCrLf &
                                    "Obra: " & obra.ToString & vbCrLf &
                                    "Venda: " & venda.ToString & vbCrLf &
                                    "Num. parc.: " & rsConsulta.Fields("NumParc_parven").Value.ToString & vbCrLf &
                                    "Num. parc. ger.: " & rsConsulta.Fields("NumParcGer_parven").Value.ToString & vbCrLf &
                                    "Tipo: '" & rsConsulta.Fields("TipoParc_parven").Value.ToString & "'")
                    rsConsulta.MoveNext()

                End While

                If Not String.IsNullOrEmpty(msgParc.ToString) Then
                    parcDesvSecuritizadas = msgParc.ToString
                End If

            End If

        Catch ex As Exception
            Throw
        Finally
            objSecuritizacao = Nothing
            rsConsulta = Nothing
        End Try

    End Sub

    Public Function ExcluirSecuritizacaoParcelaVenda(empresa As Int16,
                                                     obra As String,
                                                     numVenda As Integer,
                                                     numParc As Integer,
                                                     NumParcGer As Integer,
                                                     tipoParc As String) As String

        Dim sql As New System.Text.StringBuilder

        Try
            sql.Append("DELETE FROM SecuritizacaoParcelaVenda ")
            sql.Append("WHERE Empresa_parven =  " & empresa)
            sql.Append("   AND Obra_parven = '" & Replace(obra, "'", "''") & "'")
            sql.Append("   AND NumVend_parven = " & numVenda)
            sql.Append("   AND NumParc_parven = " & numParc)
            sql.Append("   AND NumParcGer_parven = " & NumParcGer)
            sql.Append("   AND TipoParc_parven = '" & Replace(tipoParc, "'", "''") & "'")

            Return sql.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna o conteúdo sql a ser gerado para a grava&ccedil;&atilde;o do hist&oacute;rico da(s) unidade(s) quando do cancelamento da venda ou altera&ccedil;&atilde;o para venda de obra
    ''' </summary>
    ''' <param name="CodigoEmpresa">Empresa da venda</param>
    ''' <param name="Obra">Obra da venda</param>
    ''' <param name="numVenda">N&uacute;mero da venda</param>
    ''' <param name="UltimoStatus">&Uacute;ltimo status da unidade antes da altera&ccedil;&atilde;o</param>
    ''' <param name="UsrLogin">Usu&aacute;rio logado no sistema</param>
    ''' <param name="MotivoStatus">Motivo da opera&ccedil;&atilde;o (Cancelamento ou altera&ccedil;&atilde;o de venda para obra) que ser&aacute; gravado no hist&oacute;rico da unidade.<br />Para facilitar a sele&ccedil;&atilde;o do motivo utilize as constantes existentes no enum GerVenda.EnumMensagemStatusUnidade ou, por exemplo para as mensagens pasadas por parametro via C#, pode-se usar o m&eacute;todo GerVenda.RetornarTelaAlterouPersonalizacao</param>
    ''' <param name="Executar">Flag para identificar se o c&oacute;digo ser&aacute; executado ou retornado o conte&uacute;do sql. No caso de Executar = true o m&eacute;todo retorna vazio, no caso de Executar = false o conte&uacute;do do sql ser&aacute; retornado</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Function GravarHistoricoUnidVendas(ByVal CodigoEmpresa As Int32, ByVal Obra As String, ByVal numVenda As Double,
                                                ByVal UltimoStatus As Int16, ByVal UsrLogin As String,
                                                ByVal MotivoStatus As EnumMensagemStatusUnidade, ByVal Executar As Boolean) As String
        Dim objHist As New HistStatusPerson
        Dim sql As New System.Text.StringBuilder
        Try
            sql.Append("INSERT INTO HistStatusPerson ")
            sql.Append("	(NumProd_hst, Empresa_hst, NumPer_hst, Num_hst, Login_hst, DtAlt_hst, UltStatus_hst, Obs_hst) ")
            sql.Append("SELECT	UnidadePer.Prod_unid, UnidadePer.Empresa_unid, UnidadePer.NumPer_unid, (ISNULL(MAX(HistStatusPerson.Num_hst), 0) +1) AS Num_hst, ")
            sql.AppendFormat("'{0}', ", Replace(UsrLogin, "'", "''"))
            sql.AppendFormat("'{0}', ", Format(Date.Now, "MM/dd/yyyy HH:mm:ss"))
            sql.AppendFormat("{0}, ", UltimoStatus)
            sql.AppendFormat("'{0}' ", MensagemStatusUnidade.RetornaMotivo(MotivoStatus))
            sql.Append("FROM   Vendas ")
            sql.Append("INNER JOIN ItensVenda ")
            sql.Append("    ON  Vendas.Empresa_ven = ItensVenda.Empresa_itv ")
            sql.Append("    AND Vendas.Obra_Ven = ItensVenda.Obra_Itv ")
            sql.Append("    AND Vendas.Num_Ven = ItensVenda.NumVend_Itv ")
            sql.Append("INNER JOIN UnidadePer ")
            sql.Append("    ON  ItensVenda.Produto_Itv = UnidadePer.Prod_unid ")
            sql.Append("    AND ItensVenda.CodPerson_Itv = UnidadePer.NumPer_unid ")
            sql.Append("    AND ItensVenda.Empresa_itv = UnidadePer.Empresa_unid ")
            sql.Append("LEFT JOIN HistStatusPerson")
            sql.Append("	ON HistStatusPerson.Empresa_hst = UnidadePer.Empresa_unid")
            sql.Append("	AND HistStatusPerson.NumProd_hst = UnidadePer.Prod_unid")
            sql.Append("	AND HistStatusPerson.NumPer_hst = UnidadePer.NumPer_unid ")
            sql.AppendFormat("WHERE  Vendas.Empresa_ven = {0}", CodigoEmpresa)
            sql.AppendFormat("	AND Vendas.Obra_Ven = '{0}' ", Replace(Obra, "'", "''"))
            sql.AppendFormat("	AND Vendas.Num_Ven = {0} ", numVenda)
            sql.AppendFormat(
                    " AND {0} NOT IN (SELECT TOP 1 UltStatus_hst FROM HistStatusPerson ", UltimoStatus)
            sql.Append(" WHERE HistStatusPerson.NumPer_hst = UnidadePer.NumPer_unid ")
            sql.Append("       AND HistStatusPerson.NumProd_hst = UnidadePer.Prod_unid")
            sql.Append("       And Empresa_hst = Vendas.Empresa_ven ")
            sql.Append(" ORDER BY Num_hst DESC)")
            sql.Append("GROUP BY UnidadePer.Empresa_unid, UnidadePer.Prod_unid, UnidadePer.NumPer_unid")
            If Executar Then
                objHist.ExecuteSql(sql.ToString, Nothing, ADODB.CommandTypeEnum.adCmdText, Nothing)
                Return String.Empty
            Else
                Return sql.ToString
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna o conteúdo sql a ser gerado para a grava&ccedil;&atilde;o do hist&oacute;rico da(s) unidade(s) quando do cancelamento da venda migrada ou altera&ccedil;&atilde;o da venda migrada para venda de obra
    ''' </summary>
    ''' <param name="CodigoEmpresa">Empresa da venda</param>
    ''' <param name="Obra">Obra da venda</param>
    ''' <param name="numVendaRec">N&uacute;mero da venda</param>
    ''' <param name="UltimoStatus">&Uacute;ltimo status da unidade antes da altera&ccedil;&atilde;o</param>
    ''' <param name="UsrLogin">Usu&aacute;rio logado no sistema</param>
    ''' <param name="MotivoStatus">Motivo da opera&ccedil;&atilde;o (Cancelamento ou altera&ccedil;&atilde;o de venda para obra) que ser&aacute; gravado no hist&oacute;rico da unidade.<br />Para facilitar a sele&ccedil;&atilde;o do motivo utilize as constantes existentes no enum GerVenda.EnumMensagemStatusUnidade ou, por exemplo para as mensagens pasadas por parametro via C#, pode-se usar o m&eacute;todo GerVenda.RetornarTelaAlterouPersonalizacao</param>
    ''' <param name="Executar">Flag para identificar se o c&oacute;digo ser&aacute; executado ou retornado o conte&uacute;do sql. No caso de Executar = true o m&eacute;todo retorna vazio, no caso de Executar = false o conte&uacute;do do sql ser&aacute; retornado</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Function GravarHistoricoUnidVendasRec(ByVal CodigoEmpresa As Int32, ByVal Obra As String, ByVal numVendaRec As Double,
                                                ByVal UltimoStatus As Int16, ByVal UsrLogin As String,
                                                ByVal MotivoStatus As EnumMensagemStatusUnidade, ByVal Executar As Boolean) As String
        Dim objHist As New HistStatusPerson
        Dim sql As New System.Text.StringBuilder
        Try
            sql.Append("INSERT INTO HistStatusPerson ")
            sql.Append("	(NumProd_hst, Empresa_hst, NumPer_hst, Num_hst, Login_hst, DtAlt_hst, UltStatus_hst, Obs_hst) ")
            sql.Append("SELECT	UnidadePer.Prod_unid, UnidadePer.Empresa_unid, UnidadePer.NumPer_unid, (ISNULL(MAX(HistStatusPerson.Num_hst), 0) +1) AS Num_hst, ")
            sql.AppendFormat("'{0}', ", Replace(UsrLogin, "'", "''"))
            sql.AppendFormat("'{0}', ", Format(Date.Now, "MM/dd/yyyy HH:mm:ss"))
            sql.AppendFormat("{0}, ", UltimoStatus)
            sql.AppendFormat("'{0}' ", MensagemStatusUnidade.RetornaMotivo(MotivoStatus))
            sql.Append("FROM   VendasRecebidas ")
            sql.Append("INNER JOIN ItensRecebidas ")
            sql.Append("    ON  VendasRecebidas.Empresa_VRec = ItensRecebidas.Empresa_Itr ")
            sql.Append("    AND VendasRecebidas.Obra_VRec = ItensRecebidas.Obra_Itr ")
            sql.Append("    AND VendasRecebidas.Num_VRec = ItensRecebidas.NumVend_Itr ")
            sql.Append("INNER JOIN UnidadePer ")
            sql.Append("    ON  ItensRecebidas.Produto_Itr = UnidadePer.Prod_unid ")
            sql.Append("    AND ItensRecebidas.CodPerson_Itr = UnidadePer.NumPer_unid ")
            sql.Append("    AND ItensRecebidas.Empresa_Itr = UnidadePer.Empresa_unid ")
            sql.Append("LEFT JOIN HistStatusPerson")
            sql.Append("	ON HistStatusPerson.Empresa_hst = UnidadePer.Empresa_unid")
            sql.Append("	AND HistStatusPerson.NumProd_hst = UnidadePer.Prod_unid")
            sql.Append("	AND HistStatusPerson.NumPer_hst = UnidadePer.NumPer_unid ")
            sql.AppendFormat("WHERE  VendasRecebidas.Empresa_VRec = {0}", CodigoEmpresa)
            sql.AppendFormat("  AND VendasRecebidas.Obra_VRec = '{0}' ", Replace(Obra, "'", "''"))
            sql.AppendFormat("	AND VendasRecebidas.Num_VRec = {0} ", numVendaRec)
            sql.AppendFormat("	AND {0} NOT IN (SELECT TOP 1 UltStatus_hst FROM HistStatusPerson", UltimoStatus)
            sql.Append(" WHERE HistStatusPerson.NumPer_hst = UnidadePer.NumPer_unid ")
            sql.Append("       And Empresa_hst = VendasRecebidas.Empresa_VRec ")
            sql.Append("       AND HistStatusPerson.NumProd_hst = UnidadePer.Prod_unid ")
            sql.Append(" ORDER BY Num_hst DESC)")
            sql.Append("GROUP BY UnidadePer.Empresa_unid, UnidadePer.Prod_unid, UnidadePer.NumPer_unid")
            If Executar Then
                objHist.ExecuteSql(sql.ToString, Nothing, ADODB.CommandTypeEnum.adCmdText, Nothing)
                Return String.Empty
            Else
                Return sql.ToString
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function RetornarTelaAlterouPersonalizacao(ByVal EnumTipo As GerVenda.EnumMensagemStatusUnidade) As String
        Return MensagemStatusUnidade.RetornaMotivo(EnumTipo)
    End Function

    Public Function VendaValidaParaManutencaoWeb(ByVal empresa As Integer, ByVal Obra As String, ByVal venda As Integer, ByVal usrLogado As String) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim objFiltro As New Repositorio.VendaHist
        Dim vendaPend As New VendaPendente
        Dim rsVendas As New ADODB.Recordset
        Dim objUsuarios As New GerUsuarios

        resultadoExecucao.Sucesso = False
        resultadoExecucao.Continua = False
        resultadoExecucao.LimparMensagem()

        Try
            'Ver se o usuário logado tem permissão sobre a obra da venda
            If objUsuarios.UsuarioTemPermObra(usrLogado, empresa, Obra) = False Then
                resultadoExecucao.AddMensagem("Não será possível realizar a renegociação da venda, pois o usuário " &
                                              usrLogado.ToUpper & " não possui permissão para acesso a obra!")
            Else
                'Verificar se pode alterar: Não pode existir simulação de distrato
                If VendaPossuiSimulacaoDeDistrato(empresa, Obra, venda).RowCount > 0 Then
                    resultadoExecucao.AddMensagem("Não será possível realizar a renegociação da venda, pois a mesma possuí simulação de distrato!")
                End If

                'Verificar se pode alterar: Não pode ter manutenção de venda pendente
                Dim venTipoPend As New DTOParmsVendaHistPendente
                venTipoPend.Empresa = empresa
                venTipoPend.Obra = Obra
                venTipoPend.NumeroVenda = venda
                venTipoPend.TipoValidacao = EnTipoValidacao.Contrato

                If VendaHistPendente(venTipoPend).Pendente = True Then
                    resultadoExecucao.AddMensagem("Não será possível realizar a renegociação da venda, pois a mesma possuí manutenção de venda pendente!")
                End If

                'Verificar se pode alterar: Não pode possuir parcelas em recebimento
                If ConsultarParcelasEmRecebimento(empresa, Obra, venda) Then
                    resultadoExecucao.AddMensagem("Não será possível realizar a renegociação da venda, pois a mesma possuí parcelas em recebimento!")
                End If

                'Verificar se pode alterar: Não pode existir registro para a venda na tabela de Bloqueio
                If VendaBloqueadaEmManutencao(empresa, Obra, venda) Then
                    resultadoExecucao.AddMensagem("Não será possível realizar a renegociação da venda, pois a mesma está bloqueada para manutenção!")
                End If

                'Verifica no cadastro de vendas se o status = 0 – Normal
                rsVendas = Me.ConsultarVenda(empresa, Obra, venda)

                If rsVendas.EOF Then
                    resultadoExecucao.AddMensagem("Não será possível realizar a renegociação da venda, pois a mesma está com status diferente de 0 - Normal!")
                Else
                    If rsVendas.Fields("TipoVenda_Ven").Value <> 0 Then
                        resultadoExecucao.AddMensagem("Não será possível realizar a renegociação da venda, pois a mesma está não é uma venda do tipo 0 - Venda!")
                    End If
                End If
            End If

            If String.IsNullOrEmpty(resultadoExecucao.Mensagem) Then
                resultadoExecucao.Sucesso = True
                resultadoExecucao.Continua = True
            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarParcelasEmRecebimento(empresa As Int16, obra As String, venda As Int32) As Boolean
        Dim objcp As New ContasReceber
        Try
            objcp.Query.AddResultColumn(ContasReceber.ColumnNames.Status_Prc)
            objcp.Where.Status_Prc.Value = 1
            objcp.Where.Empresa_prc.Value = empresa
            objcp.Where.Obra_Prc.Value = obra
            objcp.Where.NumVend_prc.Value = venda
            objcp.Query.Load("AND")

            Return objcp.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function VendaBloqueadaEmManutencao(empresa As Int16, obra As String, venda As Int32) As Boolean
        Dim objbloq As New VendasBloqManut
        Try
            objbloq.Query.AddResultColumn(VendasBloqManut.ColumnNames.Empresa_vbloq)
            objbloq.Where.Empresa_vbloq.Value = empresa
            objbloq.Where.Obra_vbloq.Value = obra
            objbloq.Where.Num_Vbloq.Value = venda
            objbloq.Query.Load("AND")

            Return objbloq.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Essa rotina é responsável por gerenciar o bloqueio da venda para a manutenção via SCW.
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="venda">Número da venda a ser bloqueada</param>
    ''' <param name="usuarioLogado">Usuário logado</param>
    ''' <param name="desbloquearVenda">Boolean definindo se a ação é para desbloquear a venda</param>
    ''' <remarks>Quando não passado TRUE no parâmetro <c>desbloquearVenda</c> a rotina executa apenas para bloquear a venda. Portanto ela verificará se a venda já está bloqueada para manutenção via SCW, e caso não, bloqueia a mesma</remarks>
    Public Sub GerenciaBloqueioVendaEmManutenco(empresa As Int16, obra As String, venda As Int32, usuarioLogado As String, desbloquearVenda As Boolean)

        Dim objbloq As New VendasBloqManut
        Dim objbloqinfo As New VendasBloqManutInfo

        Try
            If desbloquearVenda = False Then
                If Not Me.VendaBloqueadaEmManutencao(empresa, obra, venda) Then
                    objbloqinfo.Empresa_vbloq = empresa
                    objbloqinfo.Obra_vbloq = obra
                    objbloqinfo.Num_Vbloq = venda
                    objbloqinfo.DataCad_vbloq = System.DateTime.Now
                    objbloqinfo.UsrCad_vbloq = usuarioLogado
                    objbloq.Insert(objbloqinfo)
                End If
            Else
                objbloq.Delete(empresa, venda, obra)
            End If

        Catch ex As Exception
            ' não queremos parar o processo de alteração da venda se não for possível inserir o registro na tabela de bloqueio
        End Try

    End Sub

    Public Function VendaPossuiParcelaSecuritizada(empresa As Int16, obra As String, venda As Int32) As Boolean
        Dim objpc As New SecuritizacaoParcelaVenda
        Try
            objpc.Query.AddResultColumn(SecuritizacaoParcelaVenda.ColumnNames.Empresa_parven)
            objpc.Where.Empresa_parven.Value = empresa
            objpc.Where.Obra_parven.Value = obra
            objpc.Where.NumVend_parven.Value = venda
            objpc.Query.Load("AND")

            Return objpc.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub ExecutaRotinaRecupInadimp(sql As String)
        Dim objinad As New Repositorio.InadimpRecup
        Try
            objinad.ExecuteSql(sql, Nothing, ADODB.CommandTypeEnum.adCmdText, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AtualizarDadosVenda(acrescimo As Double, desconto As Double, empresa As Short, obra As String, numVen As Integer, Optional valorItens As Double = 0.0)
        Dim objVnd As New Vendas
        Dim sql As New Text.StringBuilder
        Try
            sql.Append(" UPDATE Vendas ")
            sql.Append(" SET    Acrescimo_Ven     = Acrescimo_Ven + " & Str(acrescimo) & ", ")
            sql.Append("        Desconto_Ven      = Desconto_Ven + " & Str(desconto))

            If valorItens > 0.0 Then
                sql.Append(",        ValorTot_Ven      = " & Str(valorItens))
            End If

            sql.Append(" WHERE  Empresa_ven       = " & empresa)
            sql.Append("        AND Obra_Ven      = '" & Replace(obra, "'", "''") & "' ")
            sql.Append("        AND Num_Ven       = " & numVen)

            objVnd.ExecuteSql(sql.ToString, Nothing, ADODB.CommandTypeEnum.adCmdText, Nothing)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub AtualizarDadosVendaRec(acrescimo As Double, desconto As Double, empresa As Short, obra As String, numVen As Integer, Optional valorItens As Double = 0.0)
        Dim objVnd As New VendasRecebidas
        Dim sql As New Text.StringBuilder
        Try
            sql.Append(" UPDATE VendasRecebidas ")
            sql.Append(" SET    Acrescimo_VRec     = Acrescimo_VRec + " & Str(acrescimo) & ", ")
            sql.Append("        Desconto_VRec      = Desconto_VRec + " & Str(desconto))

            If valorItens > 0.0 Then
                sql.Append(",        ValorTot_Vrec      = " & Str(valorItens))
            End If

            sql.Append(" WHERE  Empresa_vrec       = " & empresa)
            sql.Append("        AND Obra_VRec      = '" & Replace(obra, "'", "''") & "' ")
            sql.Append("        AND Num_VRec       = " & numVen)

            objVnd.ExecuteSql(sql.ToString, Nothing, ADODB.CommandTypeEnum.adCmdText, Nothing)
        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
