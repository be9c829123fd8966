' Reads and saves the LancRendimentoLojista revenue entries and builds the monthly reports over
' them. ConsultarLancRendimentoLojista, ConsultarLocalizacao, ConsultarAtividades and
' RetornaProdutosLojistas load repositories with filters and joins. GravarLancRendimentoLojista
' loads any existing row for the entry's key, runs ValidarGravacaoLancRendimentoLojista, then
' calls InserirLancRendimentoLojista or AlterarLancRendimentoLojista inside the thread's
' transaction; both write a GerAnexo comment describing the change. BuscarLancRendimentosLojista
' turns repository-generated SQL into one text statement, using RetornaLojasAgrupadas and the two
' list helpers for its fragments, and returns an ADO Recordset. RetornaSituacaoLancamentos reduces
' one month of entries to a status string.
Imports UAUADODB
Imports System.Text

<ComClass()>
Public Class GerShopping
#Region "Enums"

    ''' <summary>
    ''' Identifies who is saving an entry. Lojista may only set ValLojista_lrj and Auditor only
    ''' ValAferido_lrj, while Geral may send both on insert.
    ''' </summary>
    Public Enum EnumUsuarioOrigem
        Lojista = 1
        Auditor = 2
        Geral = 3
    End Enum

#End Region

    ''' <summary>
    ''' ComClass needs a public parameterless constructor so the class can be created through COM.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#Region "Métodos"

    ''' <summary>
    ''' Each filter is applied only when it has a value: codEmpresa and NumVenda above zero, CodObra
    ''' not empty, and both dates set. With no filter given, every row is loaded. The loaded
    ''' repository is returned to the caller.
    ''' </summary>
    Public Function ConsultarLancRendimentoLojista(ByVal codEmpresa As Integer, ByVal CodObra As String, ByVal NumVenda As Integer, dataIniLancamento As Date,
                                                   dataFimLancamento As Date) As Repositorio.LancRendimentoLojista

        Dim repLancRendimento As New Repositorio.LancRendimentoLojista
        Try
            With repLancRendimento
                If codEmpresa > 0 Then
                    .Where.Empresa_lrj.Value = codEmpresa
                End If
                If CodObra <> "" Then
                    .Where.Obra_lrj.Value = CodObra
                End If
                If NumVenda > 0 Then
                    .Where.NumVend_lrj.Value = NumVenda
                End If
                ' A single date is ignored, so a half-open range is not possible. For a range 01
                ' to 31 of a month, the query gets DataLanc_lrj >= first AND DataLanc_lrj <= last.
                ' TearOff gives a second condition on the same column; setting .Where.DataLanc_lrj
                ' again would replace the lower bound instead of adding the upper one.
                If dataIniLancamento <> Nothing And dataFimLancamento <> Nothing Then
                    'Data início
                    .Where.DataLanc_lrj.Operator = DAL.WhereParameter.Operand.MAIOR_OU_IGUAL
                    .Where.DataLanc_lrj.Value = dataIniLancamento
                    'Data Fim
                    With repLancRendimento.Where.TearOff.DataLanc_lrj
                        .Operator = DAL.WhereParameter.Operand.MENOR_OU_IGUAL
                        .Value = dataFimLancamento
                    End With
                End If
                ' "AND" joins all the conditions set above.
                .Query.Load("AND")
            End With

            Return repLancRendimento

        Catch ex As Exception
            ' Rethrows with the original stack so callers see the repository's own exception.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads the FatorLocalizacaoCrd rows of one company. The inner join to Empresas on Empresa_flc
    ''' = Codigo_emp drops rows whose company is missing from Empresas. The company filter is always
    ''' applied, even when empresa is 0.
    ''' </summary>
    Public Function ConsultarLocalizacao(empresa As Integer) As Repositorio.FatorLocalizacaoCrd
        Try
            'Recordset para retorno
            Dim repFatorLocalizacao As Repositorio.FatorLocalizacaoCrd = New Repositorio.FatorLocalizacaoCrd
            With repFatorLocalizacao
                'Joins
                .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_flc.JoinColumn = "Codigo_emp"
                'Where
                .Where.Empresa_flc.Operator = DAL.WhereParameter.Operand.IGUAL
                .Where.Empresa_flc.Value = empresa

                'Carrega tudo de uma vez só
                .Query.Load("AND")

            End With
            Return repFatorLocalizacao

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Lists only active activities (AtInat_atvs = 0) with their mix and segment descriptions. The
    ''' inner join drops activities without a CategoriaMix row. The left join keeps activities
    ''' without a segment, with Desc_seg NULL.
    ''' </summary>
    Public Function ConsultarAtividades() As Repositorio.AtividadeShopping
        Try
            'Recordset para retorno
            Dim repAtividades As Repositorio.AtividadeShopping = New Repositorio.AtividadeShopping
            With repAtividades
                'Colunas exibidas
                .Query.AddResultColumn("Desc_mix")
                .Query.AddResultColumn("Desc_seg")
                .Query.AddResultColumn("Cod_atvs")
                .Query.AddResultColumn("Desc_atvs")
                'Joins
                .Joins.Add("CategoriaMix", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("CategoriaMix").NumMix_atvs.JoinColumn = "Num_mix"
                .Joins.Add("CategoriaSegmento", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("CategoriaSegmento").NumSeg_atvs.JoinColumn = "Num_seg"
                'Where
                .Where.AtInat_atvs.Operator = DAL.WhereParameter.Operand.IGUAL
                .Where.AtInat_atvs.Value = 0

                'Carrega tudo de uma vez só
                .Query.Load("AND")

            End With
            Return repAtividades

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the validation result whether or not anything was written. When Sucesso is False, no
    ''' transaction is opened and no row changes. Database failures surface as
    ''' ExceptionValidacaoUAU, not as a False result.
    ''' </summary>
    Public Function GravarLancRendimentoLojista(ByRef infoLancRendimentoLojista As Repositorio.LancRendimentoLojistaInfo, _
                                                ByVal usuarioOrigem As EnumUsuarioOrigem, ByVal usuarioLogado As String, _
                                                ByVal tipoUsuario As Byte, Optional ByVal usuarioCliente As String = "") As ResultadoExecucao
        Dim repLancRendimentoLojista As New Repositorio.LancRendimentoLojista
        Dim resultado As New ResultadoExecucao
        ' The manager is taken per thread, so writes made by the helpers on this thread fall
        ' inside the same Begin/Commit pair.
        Dim transacao As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
        Try
            With repLancRendimentoLojista
                ' The four-part key (empresa, obra, venda, launch date) decides whether an entry
                ' already exists.
                .Where.Empresa_lrj.Value = infoLancRendimentoLojista.Empresa_lrj
                .Where.Obra_lrj.Value = infoLancRendimentoLojista.Obra_lrj
                .Where.NumVend_lrj.Value = infoLancRendimentoLojista.NumVend_lrj
                .Where.DataLanc_lrj.Value = infoLancRendimentoLojista.DataLanc_lrj
                .Query.Load("AND")
            End With
            ' No row for the key means insert; a found row means alter. The found row is also
            ' handed to the validator and to AlterarLancRendimentoLojista as the old values.
            Dim insere As Boolean = (repLancRendimentoLojista.RowCount = 0)
            resultado = ValidarGravacaoLancRendimentoLojista(infoLancRendimentoLojista, repLancRendimentoLojista, usuarioOrigem)
            If resultado.Sucesso Then
                ' The transaction starts only after validation passes, so a rejected save never
                ' opens one.
                transacao.BeginTransaction()
                If insere Then
                    Call InserirLancRendimentoLojista(infoLancRendimentoLojista, usuarioLogado)
                Else
                    Call AlterarLancRendimentoLojista(infoLancRendimentoLojista, repLancRendimentoLojista, usuarioLogado, tipoUsuario, usuarioCliente)
                End If
                transacao.CommitTransaction()
            End If
            Return resultado

        Catch ex As Exception
            ' Any failure, from the initial load through the comment writes, is rolled back and
            ' reported with the original message under ErroLogInconsistencia.
            transacao.RollbackTransaction()
            Throw New ExceptionValidacaoUAU(ex.Message, Nothing, EnumErrosUAU.ErroLogInconsistencia)
        End Try
    End Function

    ''' <summary>
    ''' Gathers every failing rule into the result instead of stopping at the first one. Sucesso
    ''' starts True and any failed rule sets it False. Required fields are checked first: empresa
    ''' and venda must be non-zero, obra non-empty and the launch date non-null. The role rules then
    ''' depend on whether repLancRendimento found an existing row.
    ''' </summary>
    Private Function ValidarGravacaoLancRendimentoLojista(ByVal infoLancRendimento As Repositorio.LancRendimentoLojistaInfo, ByVal repLancRendimento As Repositorio.LancRendimentoLojista, ByVal usuarioOrigem As EnumUsuarioOrigem) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = True

        Try
            If infoLancRendimento.Empresa_lrj = 0 Then
                resultado.AddMensagem("A empresa deve ser informada. Verifique!")
                resultado.Sucesso = False
            End If
            If infoLancRendimento.Obra_lrj = "" Then
                resultado.AddMensagem("A obra deve ser informada. Verifique!")
                resultado.Sucesso = False
            End If
            If infoLancRendimento.NumVend_lrj = 0 Then
                resultado.AddMensagem("O número de venda deve ser informado. Verifique!")
                resultado.Sucesso = False
            End If
            If infoLancRendimento.IsColumnNull("DataLanc_lrj") Then
                resultado.AddMensagem("A data de lançamento deve ser informada. Verifique!")
                resultado.Sucesso = False
            End If
            ' For an existing row, the role rules apply only when the incoming Status_lrj is "1".
            ' With any other status, either role may change both values. Example: a Lojista sends
            ' ValAferido_lrj 100 while the stored value is 80, so the change is rejected. If
            ' ValAferido_lrj is left null in the incoming row, nothing is checked.
            If repLancRendimento.RowCount > 0 Then
                'Verifica se é uma alteração
                If infoLancRendimento.Status_lrj = "1" Then
                    'Lojista
                    If usuarioOrigem = EnumUsuarioOrigem.Lojista Then
                        If Not infoLancRendimento.IsColumnNull("ValAferido_lrj") Then
                            If infoLancRendimento.ValAferido_lrj <> repLancRendimento.ValAferido_lrj Then
                                resultado.AddMensagem("Lojistas podem alterar somente os seus próprios valores. Verifique!")
                                resultado.Sucesso = False
                            End If
                        End If
                    End If
                    'Auditor
                    If usuarioOrigem = EnumUsuarioOrigem.Auditor Then
                        If Not infoLancRendimento.IsColumnNull("ValLojista_lrj") Then
                            If infoLancRendimento.ValLojista_lrj <> repLancRendimento.ValLojista_lrj Then
                                resultado.AddMensagem("Auditores podem alterar somente os seus próprios valores. Verifique!")
                                resultado.Sucesso = False
                            End If
                        End If
                    End If
                End If
            Else
                'Verifica se os lojistas enviaram dados para auditor
                If Not infoLancRendimento.IsColumnNull("ValAferido_lrj") And Not infoLancRendimento.IsColumnNull("ValLojista_lrj") Then
                    If usuarioOrigem <> EnumUsuarioOrigem.Geral Then
                        resultado.AddMensagem("Lojistas e auditores podem inserir somente os seus próprios valores. Verifique!")
                        resultado.Sucesso = False
                    End If
                End If
                'Auditor
                If usuarioOrigem = EnumUsuarioOrigem.Auditor Then
                    If Not infoLancRendimento.IsColumnNull("ValLojista_lrj") Then
                        resultado.AddMensagem("Auditores podem inserir somente os seus próprios valores. Verifique!")
                        resultado.Sucesso = False
                    End If
                End If
                'Lojista
                If usuarioOrigem = EnumUsuarioOrigem.Lojista Then
                    If Not infoLancRendimento.IsColumnNull("ValAferido_lrj") Then
                        resultado.AddMensagem("Lojistas podem inserir somente os seus próprios valores. Verifique!")
                        resultado.Sucesso = False
                    End If
                End If
            End If
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts the row, then records a comment keyed by status. 0 means disapproval, 1 approval and
    ''' 2 abono; any other status, such as 3, writes no comment. The key is "LANCRENDIMENTOLOJISTA
    ''' venda-obra-data" in upper case, with the date converted by the current culture. Example:
    ''' venda 12 and obra "ab01" give "LANCRENDIMENTOLOJISTA 12-AB01-&lt;date&gt;".
    ''' AlterarLancRendimentoLojista builds the same key, so all comments of one entry share it.
    ''' </summary>
    Private Sub InserirLancRendimentoLojista(ByVal infoLancRendimento As Repositorio.LancRendimentoLojistaInfo, ByVal usuarioLogado As String)
        Dim repLancRendimento As New Repositorio.LancRendimentoLojista
        Dim mensagemAlteracao As String
        Dim com As New GerAnexo

        Try
            repLancRendimento.Insert(infoLancRendimento)
            'Adicionando o comentário de alteração
            mensagemAlteracao = ""
            Select Case infoLancRendimento.Status_lrj
                Case 0
                    mensagemAlteracao = "Foi realizada a desaprovação do rendimento pelo usuário " & usuarioLogado
                Case 1
                    mensagemAlteracao = "Foi realizada a aprovação do rendimento pelo usuário " & usuarioLogado
                Case 2
                    mensagemAlteracao = "Foi realizado o abono do rendimento pelo usuário " & usuarioLogado
            End Select
            If mensagemAlteracao <> "" Then
                'Inserindo o comentário
                com.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("LANCRENDIMENTOLOJISTA " & CType(infoLancRendimento.NumVend_lrj, String) & "-" & infoLancRendimento.Obra_lrj & "-" & CType(infoLancRendimento.DataLanc_lrj, String)), mensagemAlteracao, Date.Now, usuarioLogado, infoLancRendimento.Empresa_lrj, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                'Atualizando os vínculos do comentário
                com.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("LANCRENDIMENTOLOJISTA " & CType(infoLancRendimento.NumVend_lrj, String) & "-" & infoLancRendimento.Obra_lrj & "-" & CType(infoLancRendimento.DataLanc_lrj, String)), CStr(CInt(infoLancRendimento.Empresa_lrj)), True)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Alters the stored row and writes at most one comment describing the change. LancRendimento
    ''' is the row loaded by GravarLancRendimentoLojista and serves as the old values. The four
    ''' lines below turn nulls into 0 on both sides before Alter. As a result, a stored null
    ''' compared with an incoming 0 counts as no change, and an incoming null is saved as 0.
    ''' </summary>
    Private Sub AlterarLancRendimentoLojista(ByVal infoLancRendimento As Repositorio.LancRendimentoLojistaInfo, _
                                             ByVal LancRendimento As Repositorio.LancRendimentoLojista, _
                                             ByVal usuarioLogado As String, ByVal tipoUsuario As Byte, _
                                             Optional ByVal usuarioCliente As String = "")

        Dim mensagemAlteracao As String
        Dim comentario As New GerAnexo

        'Inicializando os campos com valor 0 para fins de comparação
        If LancRendimento.IsColumnNull("ValAferido_lrj") Then LancRendimento.ValAferido_lrj = 0
        If LancRendimento.IsColumnNull("ValLojista_lrj") Then LancRendimento.ValLojista_lrj = 0
        If infoLancRendimento.IsColumnNull("ValAferido_lrj") Then infoLancRendimento.ValAferido_lrj = 0
        If infoLancRendimento.IsColumnNull("ValLojista_lrj") Then infoLancRendimento.ValLojista_lrj = 0

        Try
            ' The comparisons below read LancRendimento as the old values and infoLancRendimento
            ' as the new ones.
            LancRendimento.Alter(infoLancRendimento)

            'Adicionando o comentário de alteração
            mensagemAlteracao = ""
            'Mudança do valor do lojista
            If LancRendimento.ValLojista_lrj <> infoLancRendimento.ValLojista_lrj Then
                mensagemAlteracao = "Foi alterado o valor de rendimento do lojista:" & vbCrLf & "Valor antigo: " & CType(LancRendimento.ValLojista_lrj, String) & "   Novo valor: " & CType(infoLancRendimento.ValLojista_lrj, String)
            End If
            'Mudança do valor do auditor
            If LancRendimento.ValAferido_lrj <> infoLancRendimento.ValAferido_lrj Then
                mensagemAlteracao = "Foi alterado o valor de rendimento do auditor:" & vbCrLf & "Valor antigo: " & CType(LancRendimento.ValAferido_lrj, String) & "   Novo valor: " & CType(infoLancRendimento.ValAferido_lrj, String)
            End If
            'Aprovação
            If LancRendimento.Status_lrj <> infoLancRendimento.Status_lrj And infoLancRendimento.Status_lrj = "1" Then
                mensagemAlteracao = "Foi realizada a aprovação do rendimento pelo usuário " & usuarioLogado
            End If
            If LancRendimento.Status_lrj <> infoLancRendimento.Status_lrj And infoLancRendimento.Status_lrj = "0" Then
                mensagemAlteracao = "Foi realizada a desaprovação do rendimento pelo usuário " & usuarioLogado
            End If
            If LancRendimento.Status_lrj <> infoLancRendimento.Status_lrj And infoLancRendimento.Status_lrj = "2" Then
                mensagemAlteracao = "Foi realizado o abono do rendimento pelo usuário " & usuarioLogado
            End If
            ' If() turns a Nothing usuarioCliente into "". For tipoUsuario 1 the client user line
            ' is appended even when no change was found, so that line alone is enough to write a
            ' comment.
            If tipoUsuario = 1 And If(usuarioCliente, "") <> "" Then
                mensagemAlteracao = mensagemAlteracao & vbCrLf & "Usuário cliente: " & usuarioCliente
            End If
            If mensagemAlteracao.Length > 0 Then
                'Inserindo o comentário
                comentario.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("LANCRENDIMENTOLOJISTA " & CType(infoLancRendimento.NumVend_lrj, String) & "-" & infoLancRendimento.Obra_lrj & "-" & CType(infoLancRendimento.DataLanc_lrj, String)), mensagemAlteracao, Date.Now, usuarioLogado, infoLancRendimento.Empresa_lrj, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                'Atualizando os vínculos do comentário
                comentario.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("LANCRENDIMENTOLOJISTA " & CType(infoLancRendimento.NumVend_lrj, String) & "-" & infoLancRendimento.Obra_lrj & "-" & CType(infoLancRendimento.DataLanc_lrj, String)), CStr(CInt(infoLancRendimento.Empresa_lrj)), True)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds one SQL text listing contracts with their summed revenue for the month given by mes
    ''' and ano. repContratos supplies the SELECT and joins. V is the UNION of Vendas and
    ''' VendasRecebidas and IV the UNION of ItensVenda and ItensRecebidas, both used as derived
    ''' tables. The text after them adds the month's entries, the WHERE filters and the GROUP BY.
    ''' The statement runs through repContratos and returns an ADO Recordset.
    ''' </summary>
    Public Function BuscarLancRendimentosLojista(empresa As String, _
                                                 obra As String, _
                                                 mes As String, _
                                                 ano As String, _
                                                 ByVal filtraPessoa As Boolean, _
                                                 ByVal codigoPessoa As Integer, _
                                                 ByVal tipoUsuario As Integer, _
                                                 ByVal filtraUsuario As Boolean, _
                                                 ByVal usuario As String, _
                                                 ByVal codigoProduto As Integer, _
                                                 ByVal contratoAtivo As Byte, _
                                                 Optional ByVal agrupaIdent As Boolean = False _
                                                 ) As Recordset

        Dim builder As New System.Text.StringBuilder
        Dim rs As New Recordset()

        Dim repContratos As New Repositorio.vendaShopping
        Dim repItensVenda As New Repositorio.ItensVenda
        Dim repItensRecebidas As New Repositorio.ItensRecebidas
        Dim repVendas As New Repositorio.Vendas
        Dim repVendasRecebidas As New Repositorio.VendasRecebidas

        Try

            Dim condicaoUsr As String = ""

            With repContratos
                .Query.Distinct = True

                .Query.AddResultColumn("Num_Ven", "NumeroVenda")
                .Query.AddResultColumn("ContratoCto_vsh")

                'Para ver todas as lojas e identificadores agrupados
                If agrupaIdent Then
                    ' The grouped form swaps the single store and identifier columns for
                    ' pipe-joined lists. Those subqueries refer to [IV], which is why the GROUP BY
                    ' later adds the IV key columns.
                    .Query.AddResultExpression(RetornaLojasAgrupadas())
                Else
                    .Query.AddResultColumn("NumLojaShop_udt")
                    .Query.AddResultColumn("Identificador_unid", "Identificador")
                End If


                .Query.AddResultColumn("NomeFant_Pes", "NomeFantasia")

                .Query.AddResultColumn("CodAtividade_vsh", "Atividade")
                .Query.AddResultColumn("Desc_atvs", "DescAtividade")
                ' Per entry, takes the auditor value when it is non-null and non-zero, otherwise
                ' the tenant value, then sums over the month. Example: entries (tenant 100,
                ' auditor 0) and (tenant 100, auditor 90) give 100 + 90 = 190. A contract with no
                ' entry in the month gets NULL.
                .Query.AddResultExpression("SUM(CASE WHEN ISNULL([LancRendimentoLojista].[ValAferido_lrj], 0) = 0 THEN [LancRendimentoLojista].[ValLojista_lrj] ELSE [LancRendimentoLojista].[ValAferido_lrj] END) AS [SomaRendimentos]")
                ' These columns are returned as NULL; this method puts no value in them.
                .Query.AddResultExpression("NULL                             AS [Status]")

                .Query.AddResultColumn("AluguelPercent_vsh", "PercentualAluguel")
                .Query.AddResultExpression("NULL                             AS [ValorParcelaAluguel]")
                .Query.AddResultColumn("ValPercenFPP_vsh", "PercentualFPP")
                .Query.AddResultExpression("NULL                             AS [ValorParcelaFPP]")

                .Query.AddResultColumn("Obra_Ven", "CodigoObra")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("Empresa_ven", "CodigoEmpresa")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("PlanoIndexador_Ven", "PlanoIndexador")

                .Query.AddResultColumn("Cliente_Ven", "CodigoCliente")
                .Query.AddResultColumn("Desc_seg", "DescSegmento")
                .Query.AddResultColumn("TipoReceitaInformada_vsh", "TipoReceita")

                .Query.AddResultColumn("DataIniContrato_Ven")
                .Query.AddResultColumn("DataFimContrato_Ven")
                .Query.AddResultColumn("ValorTot_Ven")

                .Query.AddResultColumn("Prod_unid")
                .Query.AddResultColumn("Descricao_psc")
                .Query.AddResultColumn("Status_Ven")

                ' repVendas and repVendasRecebidas only generate SQL text and are never loaded.
                ' Both column lists must stay in the same order and count, because UNION pairs
                ' columns by position. The result takes the names of the first SELECT, which is
                ' why joins and filters use the Vendas names (Empresa_ven, Num_Ven...) on [V].
                With repVendas
                    .Query.AddResultColumn("Empresa_ven")
                    .Query.AddResultColumn("Obra_Ven")
                    .Query.AddResultColumn("Num_Ven")
                    .Query.AddResultColumn("PlanoIndexador_Ven")
                    .Query.AddResultColumn("Cliente_Ven")
                    .Query.AddResultColumn("Status_Ven")
                    .Query.AddResultColumn("DataIniContrato_Ven")
                    .Query.AddResultColumn("DataFimContrato_Ven")
                    .Query.AddResultColumn("ValorTot_Ven")

                End With

                With repVendasRecebidas
                    .Query.AddResultColumn("Empresa_vrec")
                    .Query.AddResultColumn("Obra_VRec")
                    .Query.AddResultColumn("Num_VRec")
                    .Query.AddResultColumn("PlanoIndexador_VRec")
                    .Query.AddResultColumn("Cliente_VRec")
                    .Query.AddResultColumn("Status_VRec")
                    .Query.AddResultColumn("DataIniContrato_Vrec")
                    .Query.AddResultColumn("DataFimContrato_Vrec")
                    .Query.AddResultColumn("ValorTot_VRec")

                End With

                'Union's para linhas de contratos duplicadas
                With builder
                    ' UNION, not UNION ALL, so a contract present in both tables appears once.
                    .AppendFormat("{0} UNION {1}", repVendas.Query.GenerateSQL("AND"), repVendasRecebidas.Query.GenerateSQL("AND"))
                End With

                ' Query do Join 
                .Joins.Add(builder.ToString(), "V", DAL.JoinParameter.enumJoinType.LeftJoin, True) '*
                ' V is matched to vendaShopping on empresa, obra and venda number.
                .Joins("V").Empresa_vsh.JoinColumn = "Empresa_ven"
                .Joins("V").Obra_vsh.JoinColumn = "Obra_Ven"
                .Joins("V").NumVend_vsh.JoinColumn = "Num_Ven"

                With repItensVenda
                    .Query.AddResultColumn("Empresa_itv")
                    .Query.AddResultColumn("NumVend_Itv")
                    .Query.AddResultColumn("Obra_Itv")
                    .Query.AddResultColumn("Produto_Itv")
                    .Query.AddResultColumn("CodPerson_Itv")
                End With

                With repItensRecebidas
                    .Query.AddResultColumn("Empresa_itr")
                    .Query.AddResultColumn("NumVend_Itr")
                    .Query.AddResultColumn("Obra_Itr")
                    .Query.AddResultColumn("Produto_Itr")
                    .Query.AddResultColumn("CodPerson_Itr")
                End With

                ' The builder is emptied and reused for the items UNION.
                builder.Remove(0, builder.Length)
                With builder
                    .AppendFormat("{0} UNION {1}", repItensVenda.Query.GenerateSQL("AND"), repItensRecebidas.Query.GenerateSQL("AND"))
                End With


                'Query do Join 
                .Joins.Add(builder.ToString(), "IV", DAL.JoinParameter.enumJoinType.LeftJoin, True) '*
                ' IV is joined to V, not to vendaShopping, using the Vendas parameter names that V
                ' exposes. Because UnidadePer later joins IV with an inner join, contracts without
                ' items still drop out despite these left joins.
                .Joins("IV").AddJoinCondition(.Joins("V"), Repositorio._Vendas.Parameters.Empresa_ven, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Empresa_itv"
                .Joins("IV").AddJoinCondition(.Joins("V"), Repositorio._Vendas.Parameters.Obra_Ven, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Obra_Itv"
                .Joins("IV").AddJoinCondition(.Joins("V"), Repositorio._Vendas.Parameters.Num_Ven, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "NumVend_Itv"

                ' Query do Join com os clientes dos contratos
                .Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' The inner join drops contracts whose client has no Pessoas row.
                .Joins("Pessoas").AddJoinCondition(.Joins("V"), Repositorio._Vendas.Parameters.Cliente_Ven, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Cod_pes"

                ' Query do Join 
                .Joins.Add("AtividadeShopping", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("AtividadeShopping").CodAtividade_vsh.JoinColumn = "Cod_atvs"
                .Joins.Add("CategoriaSegmento", DAL.JoinParameter.enumJoinType.LeftJoin)
                ' The segment hangs off the activity, and the left join keeps activities without a
                ' segment.
                .Joins("CategoriaSegmento").AddJoinCondition(.Joins("AtividadeShopping"), Repositorio._AtividadeShopping.Parameters.NumSeg_atvs, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Num_seg"

                ' Query do Join 
                .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").AddJoinCondition(.Joins("V"), Repositorio._Vendas.Parameters.Empresa_ven, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Codigo_emp"

                .Joins.Add("Obras", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").AddJoinCondition(.Joins("V"), Repositorio._Vendas.Parameters.Obra_Ven, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Cod_obr"
                .Joins("Obras").AddJoinCondition(.Joins("V"), Repositorio._Vendas.Parameters.Empresa_ven, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Empresa_obr"

                .Joins.Add("UnidadePer", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' Units are matched to items on empresa, obra, person number and product, so one
                ' contract yields one row per unit until GROUP BY.
                .Joins("UnidadePer").AddJoinCondition(.Joins("IV"), Repositorio._ItensVenda.Parameters.Empresa_itv, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Empresa_unid"
                .Joins("UnidadePer").AddJoinCondition(.Joins("IV"), Repositorio._ItensVenda.Parameters.Obra_Itv, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Obra_unid"
                .Joins("UnidadePer").AddJoinCondition(.Joins("IV"), Repositorio._ItensVenda.Parameters.CodPerson_Itv, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "NumPer_unid"
                .Joins("UnidadePer").AddJoinCondition(.Joins("IV"), Repositorio._ItensVenda.Parameters.Produto_Itv, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Prod_unid"


                '' Query do Join 
                .Joins.Add("UnidadeDetalhe", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("UnidadeDetalhe").AddJoinCondition(.Joins("UnidadePer"), Repositorio._UnidadePer.Parameters.Empresa_unid, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Empresa_udt"
                .Joins("UnidadeDetalhe").AddJoinCondition(.Joins("UnidadePer"), Repositorio._UnidadePer.Parameters.Prod_unid, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Prod_udt"
                .Joins("UnidadeDetalhe").AddJoinCondition(.Joins("UnidadePer"), Repositorio._UnidadePer.Parameters.NumPer_unid, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "NumPer_udt"

                '' Query do Join 
                .Joins.Add("PrdSrv", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("PrdSrv").AddJoinCondition(.Joins("UnidadePer"), Repositorio._UnidadePer.Parameters.Prod_unid, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "NumProd_psc"


                ' The user restriction applies only when filtraUsuario is set and tipoUsuario is
                ' 0. It limits rows to works linked to the user in ObrUsr and to the single
                ' product codigoProduto. Apostrophes in usuario are doubled before it goes into
                ' the text condition.
                If filtraUsuario AndAlso tipoUsuario = 0 Then
                    'Busca todas as empresas e obras que o usuário pode visualizar
                    .Joins.Add("ObrUsr", DAL.JoinParameter.enumJoinType.InnerJoin)
                    .Joins("ObrUsr").AddJoinCondition(.Joins("Obras"), Repositorio._Obras.Parameters.Empresa_obr, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Emp_uo"
                    .Joins("ObrUsr").AddJoinCondition(.Joins("Obras"), Repositorio._Obras.Parameters.Cod_obr, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Obr_uo"
                    condicaoUsr = " AND [ObrUsr].[Usr_uo] = '" + Replace(usuario, "'", "''") + "' AND " & " [UnidadePer].[Prod_unid] = " & codigoProduto & " "
                End If
            End With

            ' The builder is emptied again for the final statement.
            builder.Remove(0, builder.Length)

            With builder
                ' repContratos has no Where values, so its generated text is expected to end at
                ' the joins. That lets the LEFT JOIN and WHERE below be appended directly.
                .AppendFormat("{0}", repContratos.Query.GenerateSQL("AND"))
                ' Joining in the ON clause keeps contracts without entries in the month. mes and
                ' ano are compared as quoted text, which SQL Server converts to numbers; for
                ' example, mes "3" matches March.
                .AppendLine("       LEFT JOIN [LancRendimentoLojista]  AS [LancRendimentoLojista] ")
                .AppendLine("            ON  [vendaShopping].[Empresa_vsh] = [LancRendimentoLojista].[Empresa_lrj] ")
                .AppendLine("            AND [vendaShopping].[Obra_vsh] = [LancRendimentoLojista].[Obra_lrj] ")
                .AppendLine("            AND [vendaShopping].[NumVend_vsh] = [LancRendimentoLojista].[numvend_lrj] ")
                .AppendLine("            AND MONTH([LancRendimentoLojista].[DataLanc_lrj]) = '" & Replace(mes, "'", "''") & "'")
                .AppendLine("            AND YEAR([LancRendimentoLojista].[DataLanc_lrj]) = '" & Replace(ano, "'", "''") & "'")
                ' Rows are always limited to units whose UnidadeDetalhe contract type is 5.
                .AppendLine(" WHERE [UnidadeDetalhe].[TipoContrato_udt] = 5  ")

                ' contratoAtivo 1 keeps sales with status 0 or 4, 2 keeps all other statuses, and
                ' any other value skips the status filter.
                Select Case contratoAtivo
                    Case 1
                        .AppendLine(" and  [V].[Status_ven] in (0,4) ")
                    Case 2
                        .AppendLine(" and  [V].[Status_ven] not in (0,4) ")
                End Select

                ' empresa is a comma-separated list of integers, for example "1,3".
                If Not empresa = "" Then
                    .AppendLine(" AND [V].[Empresa_ven] IN (" & MontarListaInteiros(empresa) & ") ")
                End If
                ' obra lists codes separated by ',' (quote, comma, quote). The outer quotes are
                ' added here, and "00000" means no work filter.
                If Not obra = "" And Not obra = "00000" Then
                    .AppendLine("  AND [V].[Obra_Ven] IN ('" & MontarListaTexto(obra) & "') ")
                End If

                If filtraPessoa Then
                    .AppendLine(" AND [V].[Cliente_ven] = " & codigoPessoa & " ")
                End If

                ' condicaoUsr is empty unless the user restriction was set up above.
                .AppendLine(condicaoUsr)

                ' Every selected column that is not aggregated must be listed here. A column added
                ' to the result above also has to be added to this list, or SQL Server rejects the
                ' statement.
                .AppendLine(" Group By [V].[Num_ven], [vendaShopping].[ContratoCto_vsh], [UnidadeDetalhe].[NumLojaShop_udt], [Pessoas].[NomeFant_Pes], [vendaShopping].[CodAtividade_vsh],")
                .AppendLine(" [AtividadeShopping].[Desc_atvs],[vendaShopping].[AluguelPercent_vsh], [vendaShopping].[ValPercenFPP_vsh],[V].[obra_ven], [Obras].[descr_obr], [V].[empresa_ven], [Empresas].[Desc_emp],")
                .AppendLine(" [V].[PlanoIndexador_Ven],[V].[Cliente_Ven],[UnidadePer].[Identificador_unid], [CategoriaSegmento].[Desc_seg], [vendaShopping].[TipoReceitaInformada_vsh], [V].[DataIniContrato_Ven], [V].[DataFimContrato_Ven], [V].[ValorTot_Ven],")
                .AppendLine(" [UnidadePer].[Prod_unid], [PrdSrv].[Descricao_psc], [V].[Status_Ven] ")

                ' The correlated subqueries of RetornaLojasAgrupadas read these IV columns, so
                ' they must be grouped as well.
                If agrupaIdent Then .AppendLine(",[IV].Empresa_itv, [IV].Obra_Itv, [IV].NumVend_Itv")

                rs = repContratos.LoadSqlRecordset(.ToString())

            End With

            Return rs

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits on commas, trims each item and parses it as Integer, then rewrites it in invariant
    ''' culture. Example: " 1, 02,3" becomes "1,2,3". An empty or non-numeric item, such as a
    ''' trailing comma, throws FormatException, so only numbers reach the SQL text.
    ''' </summary>
    Private Shared Function MontarListaInteiros(ByVal lista As String) As String
        Dim itens As String() = lista.Split(","c)
        For i As Integer = 0 To itens.Length - 1
            itens(i) = Integer.Parse(itens(i).Trim()).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Next
        Return String.Join(",", itens)
    End Function

    ''' <summary>
    ''' Splits on the ',' separator, doubles apostrophes inside each item and joins again with ','.
    ''' Example: "A01','B'2" becomes "A01','B''2", which the caller wraps as IN ('A01','B''2'). Text
    ''' without the separator stays a single item.
    ''' </summary>
    Private Shared Function MontarListaTexto(ByVal lista As String) As String
        Dim itens As String() = lista.Split(New String() {"','"}, StringSplitOptions.None)
        For i As Integer = 0 To itens.Length - 1
            itens(i) = Replace(itens(i), "'", "''")
        Next
        Return String.Join("','", itens)
    End Function

    ''' <summary>
    ''' Returns distinct products (Prod_unid, Descricao_psc) by tipoUsuario. 0 gives products of
    ''' contract-type-5 units in works linked to usuario through ObrUsr. 1 gives products on sale
    ''' items of sales with TipoVenda_Ven 5 whose client is codigoPessoa. Any other value returns
    ''' the repository without loading it.
    ''' </summary>
    Public Function RetornaProdutosLojistas(ByVal usuario As String, tipoUsuario As Integer, codigoPessoa As Integer) As Repositorio.UnidadePer
        Dim repProdUsuLoj As New Repositorio.UnidadePer

        Dim builder As New System.Text.StringBuilder

        Dim repItensVenda As New Repositorio.ItensVenda
        Dim repItensRecebidas As New Repositorio.ItensRecebidas
        Dim repVendas As New Repositorio.Vendas
        Dim repVendasRecebidas As New Repositorio.VendasRecebidas

        Try
            Select Case tipoUsuario
                Case 0
                    With repProdUsuLoj
                        .Query.Distinct = True
                        .Query.AddResultColumn("Prod_unid")
                        .Query.AddResultColumn("Descricao_psc")

                        .Joins.Add("PrdSrv", DAL.JoinParameter.enumJoinType.InnerJoin)
                        .Joins("PrdSrv").Prod_unid.JoinColumn = "NumProd_psc"

                        .Joins.Add("UnidadeDetalhe", DAL.JoinParameter.enumJoinType.InnerJoin)
                        .Joins("UnidadeDetalhe").Empresa_unid.JoinColumn = "Empresa_udt"
                        .Joins("UnidadeDetalhe").Prod_unid.JoinColumn = "Prod_udt"
                        .Joins("UnidadeDetalhe").NumPer_unid.JoinColumn = "NumPer_udt"

                        .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.InnerJoin)
                        .Joins("Empresas").Empresa_unid.JoinColumn = "Codigo_emp"

                        .Joins.Add("Obras", DAL.JoinParameter.enumJoinType.InnerJoin)
                        .Joins("Obras").Empresa_unid.JoinColumn = "Empresa_obr"
                        .Joins("Obras").Obra_unid.JoinColumn = "Cod_obr"

                        .Joins.Add("ObrUsr", DAL.JoinParameter.enumJoinType.InnerJoin)
                        .Joins("ObrUsr").Empresa_unid.JoinColumn = "Emp_uo"
                        .Joins("ObrUsr").Obra_unid.JoinColumn = "Obr_uo"


                        ' These filters go in as command parameters, not as concatenated text.
                        .Query.AddWhereParemeter(DAL.WhereParameter.Conj.[AND], "TipoContrato_udt", SqlDbType.Int, DAL.WhereParameter.Operand.IGUAL, 5)
                        .Query.AddWhereParemeter(DAL.WhereParameter.Conj.[AND], "Usr_uo", SqlDbType.VarChar, DAL.WhereParameter.Operand.IGUAL, usuario)

                        .Query.Load("AND")

                    End With
                Case 1
                    With repProdUsuLoj
                        .Query.Distinct = True
                        .Query.AddResultColumn("Prod_unid")
                        .Query.AddResultColumn("Descricao_psc")

                        .Joins.Add("PrdSrv", DAL.JoinParameter.enumJoinType.InnerJoin)
                        .Joins("PrdSrv").Prod_unid.JoinColumn = "NumProd_psc"

                        'ItensVenda
                        With repItensVenda
                            .Query.AddResultColumn("Empresa_itv")
                            .Query.AddResultColumn("NumVend_Itv")
                            .Query.AddResultColumn("Obra_Itv")
                            .Query.AddResultColumn("Produto_Itv")
                            .Query.AddResultColumn("CodPerson_Itv")
                        End With
                        'ItensRecebidas
                        With repItensRecebidas
                            .Query.AddResultColumn("Empresa_itr")
                            .Query.AddResultColumn("NumVend_Itr")
                            .Query.AddResultColumn("Obra_Itr")
                            .Query.AddResultColumn("Produto_Itr")
                            .Query.AddResultColumn("CodPerson_Itr")
                        End With
                        With builder
                            ' The items UNION is used as derived table IV, with column names taken
                            ' from ItensVenda.
                            .AppendFormat("{0} UNION {1}", repItensVenda.Query.GenerateSQL("AND"), repItensRecebidas.Query.GenerateSQL("AND"))
                        End With
                        'Query ItensVenda e ItensRecebidas
                        .Joins.Add(builder.ToString(), "IV", DAL.JoinParameter.enumJoinType.InnerJoin, True)
                        ' IV is matched to the unit only by product code.
                        .Joins("IV").Prod_unid.JoinColumn = "Produto_Itv"

                        'Vendas
                        With repVendas
                            .Query.AddResultColumn("Empresa_ven")
                            .Query.AddResultColumn("Obra_Ven")
                            .Query.AddResultColumn("Num_Ven")
                            .Query.AddResultColumn("Cliente_Ven")
                            .Query.AddResultColumn("TipoVenda_Ven")
                            .Query.AddResultColumn("Status_Ven")
                        End With
                        'VendasRecebidas
                        With repVendasRecebidas
                            .Query.AddResultColumn("Empresa_vrec")
                            .Query.AddResultColumn("Obra_VRec")
                            .Query.AddResultColumn("Num_VRec")
                            .Query.AddResultColumn("Cliente_VRec")
                            .Query.AddResultColumn("TipoVenda_VRec")
                            .Query.AddResultColumn("Status_VRec")
                        End With
                        'Query Vendas e VendasRecebidas
                        builder.Remove(0, builder.Length)
                        With builder
                            .AppendFormat("{0} UNION {1}", repVendas.Query.GenerateSQL("AND"), repVendasRecebidas.Query.GenerateSQL("AND"))
                        End With
                        .Joins.Add(builder.ToString(), "V", DAL.JoinParameter.enumJoinType.InnerJoin, True)
                        ' V is joined through IV, linking each product to its sale and, below, to
                        ' the client.
                        .Joins("V").AddJoinCondition(.Joins("IV"), Repositorio._ItensVenda.Parameters.Empresa_itv, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Empresa_ven"
                        .Joins("V").AddJoinCondition(.Joins("IV"), Repositorio._ItensVenda.Parameters.Obra_Itv, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Obra_Ven"
                        .Joins("V").AddJoinCondition(.Joins("IV"), Repositorio._ItensVenda.Parameters.NumVend_Itv, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Num_Ven"

                        'Pessoas 
                        .Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.InnerJoin)
                        .Joins("Pessoas").AddJoinCondition(.Joins("V"), Repositorio._Vendas.Parameters.Cliente_Ven, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Cod_pes"

                        .Query.AddWhereParemeter(DAL.WhereParameter.Conj.[AND], "TipoVenda_Ven", SqlDbType.Int, DAL.WhereParameter.Operand.IGUAL, 5)
                        .Query.AddWhereParemeter(DAL.WhereParameter.Conj.[AND], "Cliente_ven", SqlDbType.VarChar, DAL.WhereParameter.Operand.IGUAL, codigoPessoa)
                        .Query.Load("AND")
                    End With
            End Select

            Return repProdUsuLoj

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only the month and year of mes are used. The result is a fixed string such as "1 -
    ''' Aprovado", and every path without a full, clean month ends in "0 - Reprovado". Counts come
    ''' from one query: status-0 rows, status-3 rows, all rows, and the database server's current
    ''' day of month.
    ''' </summary>
    Public Function RetornaSituacaoLancamentos(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal mes As Date) As String
        Dim hql As New StringBuilder
        Dim rs As New Recordset
        Dim resultado As String
        Dim repLancRendimentoLojistaria As New Repositorio.LancRendimentoLojista

        Try
            'Variáveis
            Dim situacaoReprovado As String = "0 - Reprovado"
            Dim situacaoAprovado As String = "1 - Aprovado"
            Dim situacaoAndamento As String = "2 - Em andamento"
            resultado = ""

            'Comando SQL
            hql.Append("SELECT SUM(CASE WHEN lrl.Status_lrj = 0 THEN 1 Else 0 END) AS somareprovados, ")
            hql.Append("SUM(CASE WHEN lrl.Status_lrj = 3 THEN 1 ELSE 0 END) AS somaaguardando, ")
            hql.Append("DAY(GETDATE()) AS diascorridos, ")
            hql.Append("COUNT(1) AS diaslancados, ")
            hql.Append("MONTH(lrl.DataLanc_lrj)  AS mes, ")
            hql.Append("YEAR(lrl.DataLanc_lrj)   AS ano ")
            hql.Append("FROM   LancRendimentoLojista  AS lrl ")
            hql.Append("Where lrl.Empresa_lrj = " & empresa & " ")
            hql.Append("AND lrl.Obra_lrj = '" & Replace(obra, "'", "''") & "' ")
            hql.Append("AND lrl.numvend_lrj = " & venda & " ")
            ' "MM" yields text such as '03', which SQL Server compares with the MONTH value 3.
            hql.Append("AND MONTH(lrl.DataLanc_lrj) = '" & mes.ToString("MM") & "' ")
            hql.Append("AND YEAR(lrl.DataLanc_lrj) = '" & mes.ToString("yyyy") & "' ")
            hql.Append("GROUP BY MONTH(lrl.DataLanc_lrj), YEAR(lrl.DataLanc_lrj) ")

            rs = repLancRendimentoLojistaria.LoadSqlRecordset(hql.ToString, , CommandTypeEnum.adCmdText)

            ' A month without any entry returns Reprovado.
            If Not rs.EOF Then
                If rs.Fields("somareprovados").Value & "" <> "" Then
                    'Alguns lançamentos estão reprovados
                    If CType(rs.Fields("somareprovados").Value, Integer) > 0 Then
                        resultado = situacaoReprovado
                    Else
                        'Não há lançamentos reprovados
                        'Se a data requisitada for a data atual
                        If mes.ToString("MM/yyyy") = Date.Now.ToString("MM/yyyy") Then
                            If CType(rs.Fields("diascorridos").Value, Integer) = CType(rs.Fields("diaslancados").Value, Integer) Then
                                resultado = situacaoAndamento
                            Else
                                resultado = situacaoReprovado
                            End If
                        Else
                            'Não é a data atual de hoje
                            'Verifica se o mês está completo
                            If CType(rs.Fields("diaslancados").Value, Integer) = DateTime.DaysInMonth(CType(mes.ToString("yyyy"), Integer), CType(mes.ToString("MM"), Integer)) Then
                                If CType(rs.Fields("somaaguardando").Value, Integer) > 0 Then
                                    resultado = situacaoReprovado
                                Else
                                    'Se o mês estiver completo e todos aprovados
                                    resultado = situacaoAprovado
                                End If
                            Else
                                resultado = situacaoReprovado
                            End If
                        End If
                    End If
                Else
                    resultado = situacaoReprovado
                End If
            Else
                resultado = situacaoReprovado
            End If
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna as lojas unificadas em uma unica string.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RetornaLojasAgrupadas() As String

        ' Returns a select-list fragment of two correlated subqueries. It only works inside a
        ' query that has an [IV] alias, as in BuscarLancRendimentosLojista. Each subquery
        ' concatenates values followed by '|' using FOR XML PATH(''), ordered by Prod_unid, and
        ' .value turns the XML into VARCHAR(MAX). Example: identifiers 101 and 102 give
        ' "101|102|".
        Dim querySQL As New System.Text.StringBuilder

        querySQL.Append(" COALESCE( ( SELECT CAST(A.Identificador_unid AS VARCHAR(30)) + '|' AS [text()]")
        querySQL.Append(" FROM( ( SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv FROM   itensvenda ")
        querySQL.Append(" UNION SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, CodPerson_Itr FROM   itensrecebidas ) AS B")
        querySQL.Append(" INNER JOIN UnidadePer A ON B.Empresa_itv = A.Empresa_unid AND B.Obra_Itv = A.Obra_unid ")
        querySQL.Append(" AND B.CodPerson_Itv = A.NumPer_unid AND B.Produto_Itv = A.Prod_unid)")
        ' Correlates with the outer [IV] row on empresa and obra, and on venda through B. This is
        ' why the outer GROUP BY must include those IV columns.
        querySQL.Append(" WHERE [IV].Empresa_itv = A.Empresa_unid AND [IV].Obra_Itv = A.Obra_unid AND [IV].NumVend_Itv = B.NumVend_Itv")
        querySQL.Append(" ORDER BY Prod_unid FOR XML PATH(''), TYPE ).value('.[1]', 'VARCHAR(MAX)'), '|') AS [Identificador],")
        ' The second list takes the store number from UnidadeDetalhe. It falls back to '' when
        ' empty, whereas the identifier list above falls back to '|'.
        querySQL.Append(" COALESCE(( SELECT CAST(C.NumLojaShop_udt AS VARCHAR(30)) + '|' AS [text()]")
        querySQL.Append(" FROM((SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv FROM itensvenda")
        querySQL.Append(" UNION SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, CodPerson_Itr FROM itensrecebidas) AS B")
        querySQL.Append(" INNER JOIN UnidadePer A ON B.Empresa_itv = A.Empresa_unid AND B.Obra_Itv = A.Obra_unid")
        querySQL.Append(" AND B.CodPerson_Itv = A.NumPer_unid AND B.Produto_Itv = A.Prod_unid")
        querySQL.Append(" INNER JOIN UnidadeDetalhe C ON C.Empresa_udt = A.Empresa_unid")
        querySQL.Append(" AND C.Prod_udt = A.Prod_unid AND C.NumPer_udt = A.NumPer_unid )")
        querySQL.Append(" WHERE  [IV].Empresa_itv = A.Empresa_unid AND [IV].Obra_Itv = A.Obra_unid AND [IV].NumVend_Itv = B.NumVend_Itv")
        querySQL.Append(" ORDER BY Prod_unid FOR XML PATH(''), TYPE ).value('.[1]', 'VARCHAR(MAX)'), '' ) AS [NumLojaShop_udt]")

        Return querySQL.ToString

    End Function

#End Region

End Class
