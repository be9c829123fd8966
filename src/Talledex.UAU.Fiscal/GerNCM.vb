Imports Talledex.UAU.DAL

''' <summary>
''' ComClass exposes the public members to COM clients, so renaming them or changing their
''' signatures changes the COM interface.
''' </summary>
<ComClass()>
Public Class GerNCM

#Region " TabNCM "

    ''' <summary>
    ''' Consulta um objeto TabNCM por sua chave primária.
    ''' </summary>
    ''' <param name="codigoNCM">Código NCM</param>
    ''' <returns>Instância de TabNCM carregada</returns>
    Public Function ConsultarNCMPorChave(ByVal codigoNCM As String) As Repositorio.TabNCM

        Dim infoNCM As New Repositorio.TabNCM
        Try
            infoNCM.LoadByPrimaryKey(codigoNCM)
            Return infoNCM
        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Consulta um objeto TabNCM
    ''' </summary>
    ''' <param name="statusNcm">Status NCM, considerar -1 para NCM ativo ou inativo (valor default).</param>
    ''' <returns>Instância de TabNCM carregada</returns>
    Public Function ConsultarNCM(Optional ByVal statusNcm As Integer = -1, _
                                 Optional ByVal montarSqlParaFiltro As Boolean = False) As Repositorio.TabNCM

        Dim infoNCM As New Repositorio.TabNCM

        Try

            With infoNCM

                ' StatusNCM is a display label: 0 shows as active, any other value as inactive.
                .Query.AddResultExpression("CASE WHEN AtInat_ncm = 0 THEN '0 - Ativo' ELSE '1 - Inativo' END", "StatusNCM")
                ' -1 means no status filter, returning active and inactive codes.
                If statusNcm <> -1 Then
                    .Where.AtInat_ncm.Value = statusNcm
                    ' The integer goes straight into the SQL text instead of a parameter.
                    .Where.AtInat_ncm.UseParameter = False
                End If
                ' With montarSqlParaFiltro True, nothing is loaded. The caller gets the object
                ' with its filter and result expression set but no rows.
                If montarSqlParaFiltro = False Then
                    .Query.AddOrderBy(Repositorio.TabNCM.ColumnNames.Codigo_ncm, WhereParameter.Dir.ASC)
                    .Query.Load()
                End If
                Return infoNCM
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Grava TabNCM
    ''' </summary>
    ''' <param name="Info">Objeto com as informações que serão gravadas.</param>
    ''' <returns>Objeto ResultadoExecucao</returns>
    Public Function GravarNCM(ByVal Info As Repositorio.TabNCMInfo) As Comp.ResultadoExecucao

        Dim infoNCM As New Repositorio.TabNCM
        Dim resExecucao As New Comp.ResultadoExecucao
        resExecucao.Sucesso = False

        Try

            ' Upsert by key. The row count after the key lookup decides between Alter and Insert.
            infoNCM = ConsultarNCMPorChave(Info.Codigo_ncm)

            If infoNCM.RowCount > 0 Then
                infoNCM.Alter(Info)
            Else
                infoNCM.Insert(Info)
            End If
            resExecucao.Sucesso = True
            Return resExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Insere TabNCM com dados mínimos para seu cadastro
    ''' </summary>
    ''' <param name="codigoNCM">Código do NCM a ser inserido</param>
    ''' <returns>Objeto ResultadoExecucao</returns>
    Public Function InserirNCMParaImportacao(ByVal codigoNCM As String) As Comp.ResultadoExecucao

        Dim infoNCM As New Repositorio.TabNCM
        Dim resExecucao As New Comp.ResultadoExecucao
        Dim infoNCMamostra As New Repositorio.TabNCMInfo
        resExecucao.Sucesso = False

        Try

            infoNCM = ConsultarNCMPorChave(codigoNCM)
            ' An existing code returns Sucesso False with a message rather than an error, so False
            ' here does not mean a failure.
            If infoNCM.RowCount > 0 Then
                resExecucao.AddMensagem("Ncm existente, não será necessário inserir!")
                Return resExecucao
            Else
                ' Status 0 is active, matching the CASE in ConsultarNCM.
                infoNCMamostra.AtInat_ncm = 0
                infoNCMamostra.Codigo_ncm = codigoNCM
                infoNCMamostra.DataCad_ncm = Date.Now
                infoNCMamostra.Descr_ncm = "Cadastrado via importação nota fiscal de entrada"
                infoNCMamostra.UsrCad_ncm = "Root"
                infoNCM.Insert(infoNCMamostra)
            End If

            resExecucao.Sucesso = True
            Return resExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Exclui TabNCM
    ''' </summary>
    ''' <param name="info">Objeto com as informações que serão excluídas.</param>
    Public Sub ExcluirNCM(ByVal info As Repositorio.TabNCMInfo)

        Try

            Using NCMTopClient As New Repositorio.TabNCM

                ' Deletes without the dependency checks. ExcluirRegistroNCM runs them first.
                NCMTopClient.Delete(info)

            End Using

        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Verifica se o NCM informado está presente nos insumos gerais cadastrados
    ''' </summary>
    Private Function VerificarExistenciaInsumosGeralPorNCM(ByVal codNCM As String) As Comp.ResultadoExecucao
        Dim InfoInsumosGeral As New Repositorio.InsumosGeral
        Dim resExecucao As New Comp.ResultadoExecucao
        Try
            resExecucao.Sucesso = False
            ' Only existence matters, so at most one row is loaded.
            InfoInsumosGeral.Query.Top = 1
            InfoInsumosGeral.Where.NCM_Ins.Value = codNCM
            InfoInsumosGeral.Query.Load()

            ' Sucesso True means a row references the NCM. Mensagem names the table group for the
            ' delete message.
            If InfoInsumosGeral.RowCount > 0 Then
                resExecucao.Mensagem = "Insumos gerais"
                resExecucao.Sucesso = True
            End If

            Return resExecucao

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o NCM informado está presente nas composições cadastradas
    ''' </summary>
    Private Function VerificarExistenciaComposicaoPorNCM(ByVal codNCM As String) As Comp.ResultadoExecucao
        Dim InfoComposicao As New Repositorio.Composicoes
        Dim resExecucao As New Comp.ResultadoExecucao
        Try
            resExecucao.Sucesso = False
            InfoComposicao.Query.Top = 1
            InfoComposicao.Where.NCM_comp.Value = codNCM
            InfoComposicao.Query.Load()

            If InfoComposicao.RowCount > 0 Then
                resExecucao.Mensagem = "Composições gerais"
                resExecucao.Sucesso = True
            End If

            Return resExecucao

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o NCM informado está presente nos produtos gerais cadastrados
    ''' </summary>
    Private Function VerificarExistenciaProdutosGeraisPorNCM(ByVal codNCM As String) As Comp.ResultadoExecucao
        Dim InfoProdutosGerais As New Repositorio.PrdSrv
        Dim resExecucao As New Comp.ResultadoExecucao
        Try
            resExecucao.Sucesso = False
            InfoProdutosGerais.Query.Top = 1
            InfoProdutosGerais.Where.NCM_psc.Value = codNCM
            InfoProdutosGerais.Query.Load()

            If InfoProdutosGerais.RowCount > 0 Then
                resExecucao.Mensagem = "Produtos gerais"
                resExecucao.Sucesso = True
            End If

            Return resExecucao

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o NCM informado está presente nos itens de nota fiscal de saída cadastrados
    ''' </summary>
    Private Function VerificarExistenciaItensNotaFiscalSaidaPorNCM(ByVal codNCM As String) As Comp.ResultadoExecucao
        Dim InfoItensNFS As New Repositorio.ItensNotaFiscalProduto
        Dim resExecucao As New Comp.ResultadoExecucao
        Try
            resExecucao.Sucesso = False
            InfoItensNFS.Query.Top = 1
            InfoItensNFS.Where.NCM_infp.Value = codNCM
            InfoItensNFS.Query.Load()

            If InfoItensNFS.RowCount > 0 Then
                resExecucao.Mensagem = "Item de NF de saída"
                resExecucao.Sucesso = True
            End If

            Return resExecucao

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o NCM informado está presente nos itens de nota fiscal de entrada cadastrados
    ''' </summary>
    Private Function VerificarExistenciaItensNotaFiscalEntradaPorNCM(ByVal codNCM As String) As Comp.ResultadoExecucao
        Dim InfoItensNFE As New Repositorio.ItensNotaFiscalEntProduto
        Dim resExecucao As New Comp.ResultadoExecucao
        Try
            resExecucao.Sucesso = False
            InfoItensNFE.Query.Top = 1
            InfoItensNFE.Where.NCM_infep.Value = codNCM
            InfoItensNFE.Query.Load()

            If InfoItensNFE.RowCount > 0 Then
                resExecucao.Mensagem = "Item de NF de entrada"
                resExecucao.Sucesso = True
            End If

            Return resExecucao

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o NCM informado está presente nos benefícios cadastrados
    ''' </summary>
    Private Function VerificarExistenciaBeneficioPorNCM(ByVal codNCM As String) As Comp.ResultadoExecucao
        Dim InfoBeneficio As New Repositorio.TabNCMBeneficio
        Dim resExecucao As New Comp.ResultadoExecucao
        Try
            resExecucao.Sucesso = False
            InfoBeneficio.Query.Top = 1
            InfoBeneficio.Where.NCM_ncmb.Value = codNCM
            InfoBeneficio.Query.Load()

            If InfoBeneficio.RowCount > 0 Then
                resExecucao.Mensagem = "Benefício NCM"
                resExecucao.Sucesso = True
            End If

            Return resExecucao

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o NCM informado está cadastrado e, opcionalmente, se está ativo
    ''' </summary>
    Public Function ValidarNcmPorCodigo(ByVal codNCM As String, Optional ByVal validarNcmAtivo As Boolean = True) As Comp.ResultadoExecucao

        Dim InfoNCM As New Repositorio.TabNCM
        Dim resExecucao As New Comp.ResultadoExecucao

        Try

            InfoNCM.Where.Codigo_ncm.Value = codNCM
            InfoNCM.Query.Load()
            ' Starts as valid. Only a missing code, or an inactive one when validarNcmAtivo is
            ' True, turns it False.
            resExecucao.Sucesso = True
            If InfoNCM.RowCount > 0 Then
                ' Only status 1 counts as inactive. The first loaded row is the one checked.
                If validarNcmAtivo And InfoNCM.AtInat_ncm = 1 Then
                    resExecucao.Mensagem = "NCM inativo!"
                    resExecucao.Sucesso = False
                End If

            Else
                resExecucao.Mensagem = "NCM não cadastrado!"
                resExecucao.Sucesso = False
            End If
            Return resExecucao

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica se o NCM informado está presente nas atividades de receita bruta cadastrados
    ''' </summary>
    Private Function VerificarExistenciaAtividadeReceitaBrutaPorNCM(ByVal codNCM As String) As Comp.ResultadoExecucao
        Dim InfoReceitaBruta As New Repositorio.AtividadeReceitaBruta
        Dim resExecucao As New Comp.ResultadoExecucao
        Try
            resExecucao.Sucesso = False
            InfoReceitaBruta.Query.Top = 1
            InfoReceitaBruta.Where.NCM_arb.Value = codNCM
            InfoReceitaBruta.Query.Load()

            If InfoReceitaBruta.RowCount > 0 Then
                resExecucao.Mensagem = "Atividade receita bruta"
                resExecucao.Sucesso = True
            End If

            Return resExecucao

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o NCM informado está presente nos Insumos Gerais e em sequencia nas Composições Gerais
    ''' Verifica se o NCM informado está presente em PrdSrv em sequencia nos Itens Nota Fiscal Entrada
    ''' Verifica se o NCM informado está presente em PrdSrv em sequencia nos Itens Nota Fiscal Saída
    ''' Verifica se o NCM informado está presente em TabNCMBeneficio e em sequencia nos Atividades Rc Bruta (ncmxatbr), caso exista, a mensagem é apresentada e apenas não permite excluir.
    ''' </summary>
    Private Function VerificarExistenciaDeRegistrosRelacionadosAoNCM(ByVal codNCM As String) As Comp.ResultadoExecucao
        Dim resExecucao As New Comp.ResultadoExecucao
        Try
            ' The names found are joined one per line. Each lookup's Mensagem is trimmed when read,
            ' so the line breaks are put in here.
            Dim strPendencia As String = String.Join(vbNewLine, New String() {VerificarExistenciaInsumosGeralPorNCM(codNCM).Mensagem,
                                         VerificarExistenciaComposicaoPorNCM(codNCM).Mensagem,
                                         VerificarExistenciaProdutosGeraisPorNCM(codNCM).Mensagem,
                                         VerificarExistenciaItensNotaFiscalEntradaPorNCM(codNCM).Mensagem,
                                         VerificarExistenciaItensNotaFiscalSaidaPorNCM(codNCM).Mensagem,
                                         VerificarExistenciaBeneficioPorNCM(codNCM).Mensagem,
                                         VerificarExistenciaAtividadeReceitaBrutaPorNCM(codNCM).Mensagem}.Where(Function(m) m <> "").ToArray())
            ' Each lookup returns an empty Mensagem when it finds no row. So the joined text is
            ' blank only when none of the seven tables references the code. All seven queries
            ' always run.
            If Trim(strPendencia) <> "" Then
                ' Sucesso True means the NCM is in use, and deletion must be blocked.
                resExecucao.Sucesso = True
                resExecucao.Mensagem = strPendencia
            End If

            Return resExecucao

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validações internas, antes de excluir o registro de NCM
    ''' </summary>
    ''' <param name="codNCM">Código do NCM a ser excluído</param>
    ''' <returns>Objeto ResultadoExecucao</returns>
    Public Function ExcluirRegistroNCM(ByVal codNCM As String) As Comp.ResultadoExecucao
        Dim resExecucao As New Comp.ResultadoExecucao
        Dim Info As New Repositorio.TabNCMInfo
        Dim strPendencia As New System.Text.StringBuilder
        Try
            resExecucao = VerificarExistenciaDeRegistrosRelacionadosAoNCM(codNCM)
            ' A positive check from VerificarExistenciaDeRegistrosRelacionadosAoNCM blocks the
            ' delete. The result is replaced so the caller sees Sucesso False with the full
            ' message.
            If resExecucao.Sucesso Then
                ' Costs one more query to fetch the description for the message.
                strPendencia.AppendLine("Não é possível excluir o NCM [" & codNCM & " - " & ConsultarNCMPorChave(codNCM).Descr_ncm & "], pois existe relacionamento com o(s) registro(s):" & vbNewLine & resExecucao.Mensagem)
                resExecucao = New Comp.ResultadoExecucao
                resExecucao.Mensagem = strPendencia.ToString
                resExecucao.Sucesso = False
            Else
                Info.Codigo_ncm = codNCM
                ' Dependencies were checked just above. ExcluirNCM itself deletes without
                ' checking.
                ExcluirNCM(Info)
                resExecucao.Sucesso = True
            End If

            Return resExecucao

        Catch
            Throw
        End Try
    End Function


#End Region

#Region " TabNCMBeneficio "

    ''' <summary>
    ''' Consulta um objeto TabNCMBeneficio por sua chave primária.
    ''' </summary>
    ''' <param name="numeroNCMBeneficio">Número/Código do NCM Beneficio</param>
    ''' <returns>Instância de TabNCMBeneficio carregada</returns>
    Public Function ConsultarNCMBeneficioPorChave(ByVal numeroNCMBeneficio As Integer) As Repositorio.TabNCMBeneficio

        Dim infoNCMBeneficio As New Repositorio.TabNCMBeneficio
        Try
            infoNCMBeneficio.LoadByPrimaryKey(numeroNCMBeneficio)
            Return infoNCMBeneficio
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Grava TabNCMBeneficio
    ''' </summary>
    ''' <param name="Info">Objeto com as informações que serão gravadas.</param>
    ''' <returns>Objeto ResultadoExecucao</returns>
    Public Function GravarNCMBeneficio(ByVal Info As Repositorio.TabNCMBeneficioInfo) As Comp.ResultadoExecucao

        Dim infoNCMBeneficio As New Repositorio.TabNCMBeneficio
        Dim resExecucao As New Comp.ResultadoExecucao
        resExecucao.Sucesso = False

        Try

            ' Num_ncmb above zero means an existing benefit to alter. Otherwise a new one is
            ' inserted. The period overlap is checked only by ValidarGravacaoBeneficioNCM, which
            ' this method does not call.
            If Info.Num_ncmb > 0 Then
                infoNCMBeneficio.Alter(Info)
            Else
                infoNCMBeneficio.Insert(Info)
            End If

            resExecucao.Sucesso = True

            Return resExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Exclui TabNCMBeneficio
    ''' </summary>
    ''' <param name="info">Objeto com as informações que serão excluídas.</param>
    Public Sub ExcluirNCMBeneficio(ByVal info As Repositorio.TabNCMBeneficioInfo)

        Try

            Using NCMBeneficioTopClient As New Repositorio.TabNCMBeneficio

                NCMBeneficioTopClient.Delete(info)

            End Using

        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Consulta um registro de NCM Beneficio por NCM, UF e Nação
    ''' </summary>
    ''' <param name="numeroNCM">Código do NCM a ser consultado</param>
    ''' <param name="codigoUF">Código da UF a ser consultada</param>
    ''' <param name="codigoNacao">Código da Nação a ser consultada</param>
    ''' <returns>Instância de TabNCM carregada</returns>
    Public Function ConsultarNcmBeneficioPorNcmUF(ByVal numeroNCM As String, ByVal codigoUF As String, ByVal codigoNacao As String) As Repositorio.TabNCM

        Try
            Dim infoTabNcm As New Repositorio.TabNCM
            Dim infoNCMBeneficio As New Repositorio.TabNCMBeneficio
            Dim infoCadUF As New Repositorio.CadastroUF

            With infoTabNcm
                .Query.AddResultColumn(Repositorio.TabNCM.ColumnNames.Codigo_ncm, "CodigoNcm")
                .Query.AddResultColumn(Repositorio.TabNCM.ColumnNames.Descr_ncm, "DescricaoNcm")
                .Query.AddResultColumn(Repositorio.CadastroUF.ColumnNames.Desc_uf, "CodUfNcm")
                .Query.AddResultColumn(Repositorio.CadastroUF.ColumnNames.CodNacao_uf, "CodNacaoNcm")
                ' NCMs with no benefit in force come back with Beneficio 0 and Num_ncmb 0 instead
                ' of nulls.
                .Query.AddResultExpression("(CASE WHEN NCM_ncmb IS NULL THEN 0 ELSE 1 END)", "Beneficio")
                .Query.AddResultExpression("(CASE WHEN Num_ncmb IS NULL THEN 0 ELSE Num_ncmb END)", infoNCMBeneficio.ColumnNames.Num_ncmb)
                .Query.AddResultColumn(Repositorio.TabNCMBeneficio.ColumnNames.DataInicio_ncmb, "DataIniBenef")
                .Query.AddResultColumn(Repositorio.TabNCMBeneficio.ColumnNames.DataFim_ncmb, "DataFimBenef")

                .Joins.Add("CadastroUF", JoinParameter.enumJoinType.Left)
                .Joins("CadastroUF").AddJoinCondition(.Joins("CadastroUF"), infoCadUF.Parameters.AtInat_uf, WhereParameter.Operand.Equal).JoinColumn = infoCadUF.ColumnNames.AtInat_uf

                .Joins.Add("Nacao", JoinParameter.enumJoinType.Inner)
                .Joins("Nacao").AddJoinCondition(.Joins("CadastroUF"), infoCadUF.Parameters.CodNacao_uf, WhereParameter.Operand.Equal).JoinColumn = "Codigo_Nacao"

                .Joins.Add("TabNCMBeneficio", JoinParameter.enumJoinType.Left)
                .Joins("TabNCMBeneficio").Codigo_ncm.JoinColumn = infoNCMBeneficio.ColumnNames.NCM_ncmb
                .Joins("TabNCMBeneficio").AddJoinCondition(.Joins("CadastroUF"), infoCadUF.Parameters.Desc_uf, WhereParameter.Operand.Equal).JoinColumn = infoNCMBeneficio.ColumnNames.UF_ncmb
                .Joins("TabNCMBeneficio").AddJoinCondition(.Joins("CadastroUF"), infoCadUF.Parameters.CodNacao_uf, WhereParameter.Operand.Equal).JoinColumn = infoNCMBeneficio.ColumnNames.CodNacao_ncmb
                ' Restricts the benefit join to rows with no end date, so only the benefit in
                ' force is paired with each NCM and UF.
                .Joins("TabNCMBeneficio").AddJoinCondition(.Joins("TabNCMBeneficio"), infoNCMBeneficio.Parameters.DataFim_ncmb, WhereParameter.Operand.Equal).Operator = WhereParameter.Operand.IsNull

                ' Like comparison, so a pattern in numeroNCM matches several codes.
                .Where.Codigo_ncm.Operator = WhereParameter.Operand.Like
                .Where.Codigo_ncm.Value = numeroNCM


                ' A blank UF skips both the UF and the nation filters, and codigoNacao is then
                ' ignored.
                If Trim(codigoUF) <> "" Then
                    .Query.AddConjunction(WhereParameter.Conj.AND)
                    .Query.OpenParenthesis()

                    infoCadUF.Where.Desc_uf.Operator = WhereParameter.Operand.Like
                    infoCadUF.Where.Desc_uf.Value = codigoUF
                    .Query.AddWhereParemeter(infoCadUF.Where.Desc_uf)

                    infoCadUF.Where.CodNacao_uf.Operator = WhereParameter.Operand.Like
                    infoCadUF.Where.CodNacao_uf.Value = codigoNacao
                    .Query.AddWhereParemeter(infoCadUF.Where.CodNacao_uf)

                    .Query.CloseParenthesis()
                End If
                ' Rows are ordered by UF description first, then by NCM code.
                .Query.AddOrderBy(Repositorio.CadastroUF.ColumnNames.Desc_uf, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(Repositorio.TabNCM.ColumnNames.Codigo_ncm, WhereParameter.Dir.ASC)

                .Query.Load()

                Return infoTabNcm
            End With
        Catch
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Consulta o histórico de benefício por NCM, UF e Nação
    ''' </summary>
    ''' <param name="numeroNCM">Código do NCM a ser consultado</param>
    ''' <param name="codigoUF">Código da UF a ser consultada</param>
    ''' <param name="codigoNacao">Código da Nação a ser consultada</param>
    ''' <returns>Os históricos de benefício encerrados do NCM informado</returns>
    Public Function ConsultarHistoricoBeneficioPorNcmUF(ByVal numeroNCM As String, ByVal codigoUF As String, ByVal codigoNacao As String) As Repositorio.TabNCMBeneficio

        Try
            Dim infoNCMBeneficio As New Repositorio.TabNCMBeneficio

            With infoNCMBeneficio
                .Query.AddResultColumn(Repositorio.TabNCMBeneficio.ColumnNames.NCM_ncmb, "CodigoNcm")
                .Query.AddResultColumn(Repositorio.TabNCMBeneficio.ColumnNames.Num_ncmb, "Num_ncmb")
                .Query.AddResultColumn(Repositorio.TabNCM.ColumnNames.Descr_ncm, "DescricaoNcm")
                .Query.AddResultColumn(Repositorio.TabNCMBeneficio.ColumnNames.UF_ncmb, "CodUfNcm")
                .Query.AddResultColumn(Repositorio.TabNCMBeneficio.ColumnNames.CodNacao_ncmb, "CodNacaoNcm")
                ' Same column aliases as ConsultarNcmBeneficioPorNcmUF, so both results can be
                ' read by the same column names. A history row always has Beneficio 1.
                .Query.AddResultColumn("1", "Beneficio")
                .Query.AddResultColumn(Repositorio.TabNCMBeneficio.ColumnNames.DataInicio_ncmb, "DataIniBenef")
                .Query.AddResultColumn(Repositorio.TabNCMBeneficio.ColumnNames.DataFim_ncmb, "DataFimBenef")

                .Joins.Add("TabNCM", JoinParameter.enumJoinType.Inner)
                .Joins("TabNCM").NCM_ncmb.JoinColumn = Repositorio.TabNCM.ColumnNames.Codigo_ncm

                .Where.NCM_ncmb.Operator = WhereParameter.Operand.Like
                .Where.NCM_ncmb.Value = numeroNCM
                ' A blank UF skips the UF and nation filters, as in ConsultarNcmBeneficioPorNcmUF.
                If Trim(codigoUF) <> "" Then
                    .Where.UF_ncmb.Operator = WhereParameter.Operand.Like
                    .Where.UF_ncmb.Value = codigoUF

                    .Where.CodNacao_ncmb.Operator = WhereParameter.Operand.Like
                    .Where.CodNacao_ncmb.Value = codigoNacao
                End If
                ' Only closed benefits are history. The benefit in force has no end date.
                .Where.DataFim_ncmb.Operator = WhereParameter.Operand.IsNotNull

                .Query.AddOrderBy(.ColumnNames.UF_ncmb, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(.ColumnNames.NCM_ncmb, WhereParameter.Dir.ASC)
                .Query.Load()
                Return infoNCMBeneficio
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o benefício do NCM de acordo com UF, Nação e Data de início
    ''' </summary>
    ''' <param name="numeroNCM">Código do NCM a ser consultado</param>
    ''' <param name="codigoUF">Código da UF a ser consultada</param>
    ''' <param name="codigoNacao">Código da Nação a ser consultada</param>
    ''' <param name="dataInicio">Data de início do benefício</param>
    ''' <returns>Instância de TabNCMBeneficio carregada</returns>
    Public Function ConsultarBeneficioNCMPorChaveUnica(ByVal numeroNCM As String, ByVal codigoUF As String, ByVal codigoNacao As String, ByVal dataInicio As String) As Repositorio.TabNCMBeneficio
        Try
            Dim infoNCMBeneficio As New Repositorio.TabNCMBeneficio

            With infoNCMBeneficio
                ' Exact match on NCM, UF, nation and start date.
                .Where.NCM_ncmb.Value = numeroNCM
                .Where.UF_ncmb.Value = codigoUF
                .Where.CodNacao_ncmb.Value = codigoNacao
                .Where.DataInicio_ncmb.Value = dataInicio
                .Query.Load()
                Return infoNCMBeneficio
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Verifica se o período do benefício de NCM informado conflita com outro benefício já cadastrado do mesmo NCM, UF e Nação
    ''' </summary>
    ''' <param name="infoNCMBeneficio">Objeto TabNcmBeneficio</param>
    ''' <returns>Objeto ResultadoExecucao</returns>
    Private Function VerificarExistenciaBeneficioPorNCMPeriodo(ByVal infoNCMBeneficio As Repositorio.TabNCMBeneficioInfo) As Comp.ResultadoExecucao
        Dim resExecucao As New Comp.ResultadoExecucao
        Try
            Dim infoExist As New Repositorio.TabNCMBeneficio
            'Verificando se contempla no mesmo NCM a mesma UF e país algum benefício com data de início e fim
            'Termino1 > Inicio2 E Inicio1 < Termino2

            'Dados a serem comparados
            infoExist.Where.NCM_ncmb.Value = infoNCMBeneficio.NCM_ncmb
            infoExist.Where.UF_ncmb.Value = infoNCMBeneficio.UF_ncmb
            infoExist.Where.CodNacao_ncmb.Value = infoNCMBeneficio.CodNacao_ncmb

            'Valor para exclusão
            infoExist.Where.Num_ncmb.Operator = WhereParameter.Operand.Different
            ' Excludes the benefit being edited so it never conflicts with itself. A new benefit
            ' has Num_ncmb 0 or less, as GravarNCMBeneficio treats it, so this filter only skips
            ' rows with that number.
            infoExist.Where.Num_ncmb.Value = infoNCMBeneficio.Num_ncmb


            '###Se a nova data de inicio do benefício for igual à data de início de um benefício já cadastrado###
            infoExist.Query.AddWhereParemeter(WhereParameter.Conj.AND, "((DataInicio_ncmb", SqlDbType.VarChar, WhereParameter.Operand.Equal, infoNCMBeneficio.DataInicio_ncmb.ToString("MM/dd/yyyy"))

            infoExist.Query.CloseParenthesis()

            ' Dates go in as month-first text, e.g. 3 February 2024 becomes "02/03/2024".
            infoExist.Query.AddWhereParemeter(WhereParameter.Conj.OR, "(DataInicio_ncmb", SqlDbType.VarChar, WhereParameter.Operand.LessOrEqual, infoNCMBeneficio.DataInicio_ncmb.ToString("MM/dd/yyyy"))
            infoExist.Query.AddWhereParemeter(WhereParameter.Conj.AND, "DataFim_ncmb", SqlDbType.VarChar, WhereParameter.Operand.GreaterOrEqual, infoNCMBeneficio.DataInicio_ncmb.ToString("MM/dd/yyyy"))
            infoExist.Query.CloseParenthesis()

            If infoNCMBeneficio.IsColumnNull(Repositorio.TabNCMBeneficio.ColumnNames.DataFim_ncmb) Then

                ' New benefit has no end date: any other open-ended benefit with a different start
                ' conflicts. The same-start case is already caught by the first clause.
                infoExist.Query.AddWhereParemeter(WhereParameter.Conj.OR, "(DataInicio_ncmb", SqlDbType.VarChar, WhereParameter.Operand.Different, infoNCMBeneficio.DataInicio_ncmb.ToString("MM/dd/yyyy"))
                infoExist.Query.AddWhereParemeter(WhereParameter.Conj.AND, "DataFim_ncmb", SqlDbType.VarChar, WhereParameter.Operand.IsNull, "")
                infoExist.Query.CloseParenthesis()


                ' With an open-ended new benefit, any closed benefit starting after the new start
                ' also conflicts. Example: existing 10/01 to 12/31, new open from 03/01: rejected.
                infoExist.Query.AddWhereParemeter(WhereParameter.Conj.OR, "(DataInicio_ncmb", SqlDbType.VarChar, WhereParameter.Operand.GreaterThen, infoNCMBeneficio.DataInicio_ncmb.ToString("MM/dd/yyyy"))
                infoExist.Query.AddWhereParemeter(WhereParameter.Conj.AND, "DataFim_ncmb", SqlDbType.VarChar, WhereParameter.Operand.IsNotNull, "")
                infoExist.Query.CloseParenthesis()
            Else
                ' New benefit has an end date: an existing period that starts before the new end
                ' and ends on or after it overlaps the new end.
                infoExist.Query.AddWhereParemeter(WhereParameter.Conj.OR, "(DataInicio_ncmb", SqlDbType.VarChar, WhereParameter.Operand.LessThen, infoNCMBeneficio.DataFim_ncmb.ToString("MM/dd/yyyy"))
                infoExist.Query.AddWhereParemeter(WhereParameter.Conj.AND, "DataFim_ncmb", SqlDbType.VarChar, WhereParameter.Operand.GreaterOrEqual, infoNCMBeneficio.DataFim_ncmb.ToString("MM/dd/yyyy"))
                infoExist.Query.CloseParenthesis()


                ' Existing closed period whose end falls after the new start and not after the new
                ' end.
                infoExist.Query.AddWhereParemeter(WhereParameter.Conj.OR, "(DataFim_ncmb", SqlDbType.VarChar, WhereParameter.Operand.GreaterThen, infoNCMBeneficio.DataInicio_ncmb.ToString("MM/dd/yyyy"))
                infoExist.Query.AddWhereParemeter(WhereParameter.Conj.AND, "DataFim_ncmb", SqlDbType.VarChar, WhereParameter.Operand.LessOrEqual, infoNCMBeneficio.DataFim_ncmb.ToString("MM/dd/yyyy"))
                infoExist.Query.CloseParenthesis()

                ' An open-ended benefit that started on or before the new start covers it.
                infoExist.Query.AddWhereParemeter(WhereParameter.Conj.OR, "(DataInicio_ncmb", SqlDbType.VarChar, WhereParameter.Operand.LessOrEqual, infoNCMBeneficio.DataInicio_ncmb.ToString("MM/dd/yyyy"))
                infoExist.Query.AddWhereParemeter(WhereParameter.Conj.AND, "DataFim_ncmb", SqlDbType.VarChar, WhereParameter.Operand.IsNull, "")
                infoExist.Query.CloseParenthesis()

                ' An open-ended benefit starting before the new end overlaps the new period.
                infoExist.Query.AddWhereParemeter(WhereParameter.Conj.OR, "(DataInicio_ncmb", SqlDbType.VarChar, WhereParameter.Operand.LessThen, infoNCMBeneficio.DataFim_ncmb.ToString("MM/dd/yyyy"))
                infoExist.Query.AddWhereParemeter(WhereParameter.Conj.AND, "DataFim_ncmb", SqlDbType.VarChar, WhereParameter.Operand.IsNull, "")
                infoExist.Query.CloseParenthesis()

            End If

            ' Closes the outer group opened by "((DataInicio_ncmb". Adding or removing a clause
            ' above must keep the parentheses balanced.
            infoExist.Query.CloseParenthesis()

            infoExist.Query.Load()
            If infoExist.RowCount > 0 Then
                ' Only the current row of the result builds the message, even when several periods
                ' conflict.
                If Not infoExist.IsColumnNull(Repositorio.TabNCMBeneficio.ColumnNames.DataFim_ncmb) Then
                    resExecucao.Mensagem = "Já existe histórico de benefício para o NCM com período [" & infoExist.DataInicio_ncmb & " à " & infoExist.DataFim_ncmb & "]."
                Else
                    resExecucao.Mensagem = "Já existe benefício vigente para o NCM com data de início [" & infoExist.DataInicio_ncmb & "]."
                End If

                ' Replaces the period message whenever either side is open-ended, so the specific
                ' dates are not shown in that case.
                If infoNCMBeneficio.IsColumnNull(Repositorio.TabNCMBeneficio.ColumnNames.DataFim_ncmb) Or infoExist.IsColumnNull(Repositorio.TabNCMBeneficio.ColumnNames.DataFim_ncmb) Then
                    resExecucao.Mensagem = "* A data de início do benefício vigente não pode ser inferior a data de início ou data fim de um histórico de benefício do mesmo NCM."
                End If

                ' Sucesso True here means a conflict was found. ValidarGravacaoBeneficioNCM reads
                ' only Mensagem.
                resExecucao.Sucesso = True
            End If

            Return resExecucao

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Formata mensagem com detalhes do NCM, UF e Nacao
    ''' </summary>
    ''' <param name="infoNCMBeneficio">Objeto TabNcmBeneficioInfo coletado da grade do usuário para validação</param>
    ''' <param name="strPendencia">Mensagem</param>
    ''' <returns>Objeto ResultadoExecucao com a mensagem formatada</returns>
    Private Function RetornaMensagemPendenciaNCM(ByVal infoNCMBeneficio As Repositorio.TabNCMBeneficioInfo, ByVal strPendencia As String) As Comp.ResultadoExecucao
        Try
            Dim geraLocalidade As New Comp.GerLocalidade
            Dim resExecucao As New Comp.ResultadoExecucao
            Dim strMsgErro As New System.Text.StringBuilder

            resExecucao.Sucesso = False

            ' Each detail line costs a lookup: the NCM description, the UF name by nation and UF,
            ' and the nation description.
            strMsgErro.AppendLine("Não foi possível confirmar a gravação do benefício.")
            strMsgErro.AppendLine("NCM    : " & infoNCMBeneficio.NCM_ncmb & " - " & Me.ConsultarNCMPorChave(infoNCMBeneficio.NCM_ncmb).Descr_ncm)
            strMsgErro.AppendLine("UF     : " & infoNCMBeneficio.UF_ncmb & " - " & geraLocalidade.ConsultarCadastroUFPorChave(infoNCMBeneficio.CodNacao_ncmb, infoNCMBeneficio.UF_ncmb).Nome_uf)
            strMsgErro.AppendLine("Nação  : " & infoNCMBeneficio.CodNacao_ncmb & " - " & geraLocalidade.ConsultarNacaoPorChave(infoNCMBeneficio.CodNacao_ncmb).Descr_Nacao)
            strMsgErro.AppendLine("Motivo : " & strPendencia)
            resExecucao.AddMensagem(strMsgErro.ToString)

            Return resExecucao

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Verifica se existe algum problema na gravação do beneficio de NCM do item selecionado da grade
    ''' </summary>
    ''' <param name="infoBeneficioNCM">Objeto TabNcmBeneficioInfo coletado da grade do usuário para validação</param>
    ''' <returns>Objeto ResultadoExecucao se encontrar algum erro</returns>
    Public Function ValidarGravacaoBeneficioNCM(ByVal infoBeneficioNCM As Repositorio.TabNCMBeneficioInfo) As Comp.ResultadoExecucao
        Dim resExecucao As New Comp.ResultadoExecucao
        Try
            Dim strPendencia As String
            ' Starts as valid and turns False only when some message was produced.
            resExecucao.Sucesso = True

            ' An unset Date equals Nothing (01/01/0001), so a missing start date is caught before
            ' the overlap query.
            If infoBeneficioNCM.DataInicio_ncmb = Nothing Then
                strPendencia = RetornaMensagemPendenciaNCM(infoBeneficioNCM, "A data de início deve ser informada.").Mensagem
            Else
                strPendencia = VerificarExistenciaBeneficioPorNCMPeriodo(infoBeneficioNCM).Mensagem
                ' The raw conflict text is wrapped with the NCM, UF and nation details before
                ' being returned.
                If strPendencia <> "" Then
                    strPendencia = RetornaMensagemPendenciaNCM(infoBeneficioNCM, strPendencia).Mensagem
                End If
            End If

            If Trim(strPendencia) <> "" Then
                resExecucao.Sucesso = False
                resExecucao.Mensagem = strPendencia
            End If

            Return resExecucao

        Catch
            Throw
        End Try
    End Function


#End Region

End Class
