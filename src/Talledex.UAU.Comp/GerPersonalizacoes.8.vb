' Keeps the owner set of a unit personalization, keyed by company, product and personalization
' number, and its history of earlier owner sets. IncluirProprietariosDaUnidade compares the
' submitted owners with the stored ones and sorts them into kept, new and removed. Inside one
' transaction it then snapshots the stored set into history, deletes the removed owners, stamps
' user and dates, alters the kept owners and inserts the new ones. The history queries share one
' base query builder, and atualizarDataVigenciaHistoricoProprietario moves one snapshot to another
' vigência day. Repository cursors are rewound with MoveFirst before reading because earlier loops
' leave them at EOF.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerPersonalizacoes

#Region "[Proprietários da unidade]"

    ''' <summary>
    ''' Compares the owners in repositorio with the owners already stored for the company, product
    ''' and personalization of its first row. A failed validation result is returned unchanged.
    ''' Otherwise every write, from the history snapshot to the last insert, runs in one
    ''' transaction. Any exception rolls it back, adds the exception text to resultado and is
    ''' rethrown. usuarioLogado is stamped on every inserted or altered row.
    ''' </summary>
    Public Function IncluirProprietariosDaUnidade(ByRef repositorio As UnidadeProprietario, ByVal usuarioLogado As String) As ResultadoExecucao
        Const methodName As String = "IncluirProprietariosDaUnidade"

        Dim resultado As ResultadoExecucao
        Dim proprietarioBusca As New UnidadeProprietarioInfo
        Dim repositorioProprietario As New UnidadeProprietario
        Dim repositorioProprietarioHistInfo As New UnidadeProprietarioHistInfo
        Dim listaExclusao As New List(Of UnidadeProprietarioInfo)
        Dim listaInclusao As New List(Of UnidadeProprietarioInfo)
        Dim listaAlteracao As New List(Of UnidadeProprietarioInfo)
        Dim listaProprietariosNovaPersonalizacao As New List(Of UnidadeProprietarioInfo)
        Dim listaProprietariosAnteriorPersonalizacao As New List(Of UnidadeProprietarioInfo)
        Dim listaProprietarios As New List(Of UnidadeProprietarioInfo)
        Dim existeAlteracaoPercentual As Boolean
        Dim tm As TransactionMgr = Nothing

        resultado = validaInclusaoProprietario(repositorio)

        If resultado.Sucesso = False Then
            Return resultado
        End If

        ' The first submitted row supplies the keys for the lookup and also serves as the equality
        ' comparer for every set operation below, so all submitted rows are expected to share its
        ' company, product and personalization.
        repositorio.DefaultView.MoveFirst()

        'Proprietário da nova personalização
        proprietarioBusca = repositorio.GetInfoData

        ' Loads the stored owner rows into repositorioProprietario, filtered by company, product
        ' and personalization combined with AND.
        With repositorioProprietario
            .Query.AddResultColumn("CobrarCPMF_unp")
            .Query.AddResultColumn("CodPes_unp")
            .Query.AddResultColumn("DataCad_unp")
            .Query.AddResultColumn("DataVigencia_unp")
            .Query.AddResultColumn("Empresa_unp")
            .Query.AddResultColumn("NumPer_unp")
            .Query.AddResultColumn("ParticipaSecuritizacao_unp")
            .Query.AddResultColumn("ParticipaCalcReceita_unp")
            .Query.AddResultColumn("PorcImovel_unp")
            .Query.AddResultColumn("Prod_unp")
            .Query.AddResultColumn("UsrCad_unp")
            .Query.AddResultColumn("NumSec_unp")
            .Query.AddResultColumn("RateiaBoleto_unp")
            .Query.AddResultColumn("EmpresaCalcReceita_unp")


            'Proprietários da personalização anterior
            .Where.Empresa_unp.Value = proprietarioBusca.Empresa_unp
            .Where.Prod_unp.Value = proprietarioBusca.Prod_unp
            .Where.NumPer_unp.Value = proprietarioBusca.NumPer_unp
            .Query.Load("AND")

            repositorio.DefaultView.MoveFirst()

            ' Reads the submitted rows from repositorio, not from the query just loaded, so
            ' listaProprietariosAnteriorPersonalizacao holds the incoming owner set.
            Do While repositorio.DefaultView.EOF = False
                listaProprietariosAnteriorPersonalizacao.Add(repositorio.GetInfoData)
                repositorio.DefaultView.MoveNext()
            Loop
        End With

        ' Rewinds only when rows were loaded. With none, EOF stays true, listaProprietarios stays
        ' empty and every submitted owner ends up in listaInclusao.
        If repositorioProprietario.DefaultView.EOF = False Then

            repositorioProprietario.DefaultView.MoveFirst()

        End If

        'Lista dos proprietários já gravados na personalização
        Do While repositorioProprietario.DefaultView.EOF = False
            listaProprietarios.Add(repositorioProprietario.GetInfoData)
            repositorioProprietario.DefaultView.MoveNext()
        Loop

        'Verifica os proprietários existentes que já eram proprietários e que serão mantidos nessa personalização
        listaAlteracao = listaProprietariosAnteriorPersonalizacao.Intersect(listaProprietarios, proprietarioBusca).ToList

        'Verifica os proprietários que são novos na personalização e que devem ser incluídos
        listaInclusao = listaProprietariosAnteriorPersonalizacao.Except(listaAlteracao, proprietarioBusca).ToList

        'Reúne todos os proprietários, gravados e informados
        listaProprietariosNovaPersonalizacao = listaProprietariosNovaPersonalizacao.Union(listaProprietarios, proprietarioBusca).ToList

        ' Example: stored {A,B} and submitted {B,C} give listaAlteracao {B}, the submitted
        ' instance because Intersect yields elements of its first sequence, listaInclusao {C}, the
        ' union {A,B,C} and so listaExclusao {A}. Equality here is whatever the comparer
        ' implemented by proprietarioBusca decides.
        listaProprietariosNovaPersonalizacao = listaProprietariosNovaPersonalizacao.Union(listaProprietariosAnteriorPersonalizacao, proprietarioBusca).ToList

        'Verifica quais proprietários foram excluídos da personalização
        listaExclusao = listaProprietariosNovaPersonalizacao.Except(listaInclusao.Union(listaAlteracao, proprietarioBusca), proprietarioBusca).ToList

        ' Each owner being removed is checked by ValidaExlusaoUnidadeProprietario before any
        ' write. The first failure is returned as it is, so nothing is changed and no transaction
        ' is started.
        If listaExclusao.Count > 0 Then
            For Each proprietarioEntity In listaExclusao
                resultado = ValidaExlusaoUnidadeProprietario(proprietarioEntity)
                If resultado.Sucesso = False Then
                    Return resultado
                End If
            Next
        End If

        'verifica se houve alteração do percentual de algum dos proprietários existente
        existeAlteracaoPercentual = False
        ' A kept owner counts as a percentage change when its stored row, found with Equals, has a
        ' different PorcImovel_unp from the submitted one. One difference sets the flag for the
        ' whole set.
        For Each proprietarioEntity In listaAlteracao
            Dim proprietarioPersonalizacaoAtual As UnidadeProprietarioInfo
            proprietarioPersonalizacaoAtual = listaProprietarios.Find(Function(x) x.Equals(proprietarioEntity))
            If Not proprietarioPersonalizacaoAtual Is Nothing Then
                If Not proprietarioPersonalizacaoAtual.PorcImovel_unp.Equals(proprietarioEntity.PorcImovel_unp) Then
                    existeAlteracaoPercentual = True
                End If
            End If
        Next

        Try
            resultado.Sucesso = True
            ' iniciar a transação
            tm = DAL.TransactionMgr.ThreadTransactionMgr()
            tm.BeginTransaction()


            ' History is written only when the set really changes and stored rows exist to
            ' snapshot. It runs before the deletions and alterations so the snapshot holds the
            ' stored values. The cursor is rewound because the loop that filled listaProprietarios
            ' left it at EOF.
            If (listaExclusao.Count > 0 Or existeAlteracaoPercentual = True Or listaInclusao.Count > 0) AndAlso listaProprietarios.Count > 0 Then
                repositorioProprietario.DefaultView.MoveFirst()
                IncluirHistoricoDoProprietarioDaUnidade(repositorioProprietario)
            End If

            ' The history snapshot above already contains the owners being removed, so this
            ' deletion adds no history of its own.
            If listaExclusao.Count > 0 Then
                'exclui os proprietários que não estão mais na personalização
                ExcluirProprietariosPorPersonalizacaoSemGerarHistorico(listaExclusao)
            End If

            'Atualiza usuário e datas dos proprietários que serão incluídos ou alterados
            For Each proprietarioEntity In listaInclusao.Union(listaAlteracao, proprietarioBusca).ToList
                ' Union returns the same objects held in listaInclusao and listaAlteracao
                ' (reference types, as the Is Nothing test shows), so these stamps reach the Alter
                ' and Insert loops below.
                proprietarioEntity.UsrCad_unp = usuarioLogado
                ' Today's date at midnight. Dropping the time matches the way the history code
                ' compares vigência dates by day only.
                Dim dataAtual As DateTime = New DateTime(Now.Year, Now.Month, Now.Day, 0, 0, 0)
                proprietarioEntity.DataCad_unp = dataAtual
                ' Vigência restarts at today only when an owner was added, removed or changed
                ' percentage. Otherwise each row keeps the DataVigencia_unp it was submitted with.
                If listaExclusao.Count > 0 Or existeAlteracaoPercentual = True Or listaInclusao.Count > 0 Then
                    proprietarioEntity.DataVigencia_unp = dataAtual
                End If
            Next

            'Faz as alterações dos proprietários existentes
            For Each proprietario In listaAlteracao
                ' Writes each kept owner's submitted values, including any new percentage and the
                ' stamps set above.
                repositorioProprietario.Alter(proprietario)
            Next

            'Inclui os novos proprietários
            For Each proprietario In listaInclusao
                repositorioProprietario.Insert(proprietario)
            Next

            ' The commit follows all writes. The early returns above happen before
            ' BeginTransaction and so need no rollback.
            tm.CommitTransaction()

            Return resultado

        Catch ex As Exception
            resultado.AddMensagem(ex.ToString)
            tm.RollbackTransaction()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies every row of repositorio, starting from the first, into the history table as one
    ''' snapshot that shares a single history number. Returns with Sucesso False when repositorio is
    ''' Nothing or empty. The caller in this class ignores the returned value.
    ''' </summary>
    Private Function IncluirHistoricoDoProprietarioDaUnidade(ByVal repositorio As UnidadeProprietario) As ResultadoExecucao
        Const methodName As String = "IncluirHistoricoDoProprietarioDaUnidade"

        Dim resultado As New ResultadoExecucao
        Dim proprietarioHist As New UnidadeProprietarioHist
        Dim proprietarioBusca As New UnidadeProprietarioInfo
        Dim proprietarioHistInfo As New UnidadeProprietarioHistInfo
        Dim numeroHistorico As Integer
        Try
            resultado.Sucesso = False

            If repositorio Is Nothing Then
                Return resultado
            End If

            If repositorio.DefaultView.EOF = True Then
                Return resultado
            End If

            repositorio.DefaultView.MoveFirst()

            'Proprietário da nova personalização
            proprietarioBusca = repositorio.GetInfoData

            'Busca o último número de histórico da tabela de histórico de proprietários
            With proprietarioHist
                ' Finds the highest NumHist_unph already stored for the first row's company,
                ' product, personalization and vigência day, grouped by those keys, so numbering
                ' counts separately for each vigência date.
                .Aggregate.NumHist_unph.Function = DAL.AggregateParameter.Func.Max
                .Aggregate.NumHist_unph.Alias = "MaiorHistorico"
                .Where.Empresa_unph.Value = proprietarioBusca.Empresa_unp
                .Where.Prod_unph.Value = proprietarioBusca.Prod_unp
                .Where.NumPer_unph.Value = proprietarioBusca.NumPer_unp
                .Where.DataVigencia_unph.Value = New DateTime(proprietarioBusca.DataVigencia_unp.Year, proprietarioBusca.DataVigencia_unp.Month, proprietarioBusca.DataVigencia_unp.Day, 0, 0, 0)

                .Query.AddGroupBy("Empresa_unph")
                .Query.AddGroupBy("Prod_unph")
                .Query.AddGroupBy("NumPer_unph")
                .Query.AddGroupBy("DataVigencia_unph")
                .Query.Load("AND")
            End With

            ' When no group matches, this is the first snapshot for that day and it is numbered 1.
            ' Otherwise a stored maximum of 3, for example, gives 4 to every row inserted below.
            If proprietarioHist.DefaultView.EOF = True Then
                numeroHistorico = 1
            Else
                numeroHistorico = Integer.Parse(proprietarioHist.GetColumn("MaiorHistorico")) + 1
            End If

            While repositorio.DefaultView.EOF = False
                proprietarioHistInfo = New UnidadeProprietarioHistInfo
                proprietarioBusca = repositorio.GetInfoData()

                ' A null CPMF flag is written as 0 in history rather than null.
                If proprietarioBusca.IsColumnNull(proprietarioBusca.ColumnNames.CobrarCPMF_unp) Then
                    proprietarioHistInfo.CobrarCPMF_unph = 0
                Else
                    proprietarioHistInfo.CobrarCPMF_unph = proprietarioBusca.CobrarCPMF_unp
                End If

                proprietarioHistInfo.CodPes_unph = proprietarioBusca.CodPes_unp
                proprietarioHistInfo.DataCad_unph = proprietarioBusca.DataCad_unp
                ' Vigência is cut to midnight so it matches the day-only filter above and the one
                ' in atualizarDataVigenciaHistoricoProprietario.
                proprietarioHistInfo.DataVigencia_unph = New DateTime(proprietarioBusca.DataVigencia_unp.Year, proprietarioBusca.DataVigencia_unp.Month, proprietarioBusca.DataVigencia_unp.Day, 0, 0, 0)
                proprietarioHistInfo.Empresa_unph = proprietarioBusca.Empresa_unp
                proprietarioHistInfo.NumPer_unph = proprietarioBusca.NumPer_unp
                proprietarioHistInfo.PorcImovel_unph = proprietarioBusca.PorcImovel_unp
                proprietarioHistInfo.Prod_unph = proprietarioBusca.Prod_unp
                proprietarioHistInfo.UsrCad_unph = proprietarioBusca.UsrCad_unp
                proprietarioHistInfo.NumHist_unph = numeroHistorico
                proprietarioHistInfo.ParticipaSecuritizacao_unph = proprietarioBusca.ParticipaSecuritizacao_unp
                proprietarioHistInfo.ParticipaCalcReceita_unph = proprietarioBusca.ParticipaCalcReceita_unp

                ' Unlike the CPMF flag, a null EmpresaCalcReceita stays null in the history row.
                If Not proprietarioBusca.IsColumnNull(proprietarioBusca.ColumnNames.EmpresaCalcReceita_unp) Then
                    proprietarioHistInfo.EmpresaCalcReceita_unph = proprietarioBusca.EmpresaCalcReceita_unp
                Else
                    proprietarioHistInfo.SetColumnNull(proprietarioHistInfo.ColumnNames.EmpresaCalcReceita_unph)
                End If

                proprietarioHist.Insert(proprietarioHistInfo)
                repositorio.MoveNext()
            End While

            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.AddMensagem(ex.ToString)
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Sets Sucesso to True first, which overwrites any earlier failure on resultado. It then adds
    ''' one message and sets False for each key equal to zero, since comparing an Integer with
    ''' Nothing tests for 0. It changes and returns the same object, so callers may ignore the
    ''' return value.
    ''' </summary>
    Private Function validaPersonalizacao(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Personalizacao As Integer, ByVal resultado As ResultadoExecucao) As ResultadoExecucao
        resultado.Sucesso = True

        If Empresa = Nothing Then
            resultado.AddMensagem("A empresa deve ser informada.")
            resultado.Sucesso = False
        End If

        If Produto = Nothing Then
            resultado.AddMensagem("O produto deve ser informado.")
            resultado.Sucesso = False
        End If

        If Personalizacao = Nothing Then
            resultado.AddMensagem("A personalização deve ser informada.")
            resultado.Sucesso = False
        End If

        Return resultado

    End Function

    ''' <summary>
    ''' Builds, but does not load, a history query for one company and product. It is inner-joined
    ''' to Pessoas on CodPes_unph = Cod_pes to add Nome_pes, so a history row whose person has no
    ''' Pessoas row is left out. Callers add more filters and call Query.Load.
    ''' </summary>
    Private Function ConsultarHistoricoProprietarios(ByVal Empresa As Integer, ByVal Produto As Integer) As UnidadeProprietarioHist
        Const methodName As String = "ConsultarHistoricoProprietarios"

        Dim repositorio = New UnidadeProprietarioHist

        With repositorio
            .Query.AddResultColumn("CobrarCPMF_unph")
            .Query.AddResultColumn("CodPes_unph")
            .Query.AddResultColumn("DataCad_unph")
            .Query.AddResultColumn("DataVigencia_unph")
            .Query.AddResultColumn("Empresa_unph")
            .Query.AddResultColumn("NumPer_unph")
            .Query.AddResultColumn("ParticipaSecuritizacao_unph")
            .Query.AddResultColumn("PorcImovel_unph")
            .Query.AddResultColumn("Prod_unph")
            .Query.AddResultColumn("UsrCad_unph")
            .Query.AddResultColumn("NumHist_unph")
            .Query.AddResultColumn("Num_unph")
            .Query.AddResultColumn("ParticipaCalcReceita_unph")
            .Query.AddResultColumn("EmpresaCalcReceita_unph")
            .Query.AddResultColumn("Nome_pes")

            .Joins.Add("Pessoas", JoinParameter.enumJoinType.INNER_JOIN)
            .Joins("Pessoas").CodPes_unph.JoinColumn = "Cod_pes"

            .Where.Empresa_unph.Value = Empresa
            .Where.Prod_unph.Value = Produto
        End With

        Return repositorio

    End Function

    ''' <summary>
    ''' Adds the personalization filter to the shared base query and loads it, which returns every
    ''' history snapshot of that personalization with the owner names.
    ''' </summary>
    Public Function ConsultarHistoricoProprietariosPorPersonalizacao(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Personalizacao As Integer) As UnidadeProprietarioHist
        Dim repositorio As UnidadeProprietarioHist

        repositorio = ConsultarHistoricoProprietarios(Empresa, Produto)
        repositorio.Where.NumPer_unph.Value = Personalizacao

        repositorio.Query.Load("AND")

        Return repositorio
    End Function

    ''' <summary>
    ''' Moves one history snapshot, meaning all rows with the given history number and old vigência
    ''' day, to a new vigência day. It checks in order that keys and dates are present, that the new
    ''' day is not later than the current owners' vigência, and then runs
    ''' validaInclusaoHistoricoProprietario on the loaded snapshot. Each stage returns early with
    ''' its messages.
    ''' </summary>
    Public Function atualizarDataVigenciaHistoricoProprietario(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Personalizacao As Integer, numeroHistorico As Integer, dataVigenciaAnterior As DateTime, dataVigenciaAtual As DateTime) As ResultadoExecucao
        Const methodName As String = "atualizarDataVigenciaHistoricoProprietario"

        Dim resultado As New ResultadoExecucao
        Dim repositorio As UnidadeProprietarioHist
        Dim repositorioProprietario As UnidadeProprietario
        Dim sql As New StringBuilder
        Dim dataVigenciaAtualFormatada As DateTime
        Dim dataVigenciaProprietarioAtual As DateTime
        resultado = validaPersonalizacao(Empresa, Produto, Personalizacao, resultado)

        If numeroHistorico = 0 Then
            resultado.Sucesso = False
            resultado.AddMensagem("O número de histórico deve ser informado.")
        End If

        ' Comparing a DateTime with Nothing tests for DateTime.MinValue, so an unset date is
        ' rejected.
        If dataVigenciaAtual = Nothing Then
            resultado.Sucesso = False
            resultado.AddMensagem("A data de vigência atual deve ser informada.")
        End If

        If dataVigenciaAnterior = Nothing Then
            resultado.Sucesso = False
            resultado.AddMensagem("A data de vigência anterior deve ser informada.")
        End If

        If resultado.Sucesso = False Then
            Return resultado
        End If

        dataVigenciaAtualFormatada = New DateTime(dataVigenciaAtual.Year, dataVigenciaAtual.Month, dataVigenciaAtual.Day, 0, 0, 0)

        '(Task #158885) Criar validação para impedir a alteração da data de vigência de um proprietário anterior, quando já existir uma data igual a data de vigência de um proprietário da personalização atual. 
        repositorioProprietario = BuscarProprietariosPorPersonalizacao(Empresa, Produto, Personalizacao)

        ' Only the first current owner's vigência is compared, with its time dropped. With no
        ' current owners the check is skipped. A new day equal to the current vigência passes, and
        ' a day after it fails.
        If repositorioProprietario.DefaultView.EOF = False Then
            repositorioProprietario.DefaultView.MoveFirst()
            dataVigenciaProprietarioAtual = New DateTime(repositorioProprietario.GetInfoData.DataVigencia_unp.Year, repositorioProprietario.GetInfoData.DataVigencia_unp.Month, repositorioProprietario.GetInfoData.DataVigencia_unp.Day, 0, 0, 0)

            If dataVigenciaAtualFormatada > dataVigenciaProprietarioAtual Then
                resultado.Sucesso = False
                resultado.AddMensagem("A data de vigência do histórico não pode ser maior que a data de vigência de um proprietário atual.")
            End If
        End If

        If resultado.Sucesso = False Then
            Return resultado
        End If

        ' Loads the snapshot being moved for validaInclusaoHistoricoProprietario. That method
        ' shares resultado by reference, and its outcome is read back from Sucesso below.
        repositorio = ConsultarHistoricoProprietarios(Empresa, Produto)
        repositorio.Where.NumPer_unph.Value = Personalizacao
        repositorio.Where.NumHist_unph.Value = numeroHistorico
        repositorio.Where.DataVigencia_unph.Value = New DateTime(dataVigenciaAnterior.Year, dataVigenciaAnterior.Month, dataVigenciaAnterior.Day, 0, 0, 0)
        repositorio.Query.Load("AND")

        validaInclusaoHistoricoProprietario(Empresa, Produto, Personalizacao, numeroHistorico, dataVigenciaAtualFormatada, repositorio, resultado)

        If resultado.Sucesso = False Then
            Return resultado
        End If

        Try
            ' The update matches the snapshot by keys, history number and old day, so all owners
            ' of that snapshot move together. Both dates are written as MM/dd/yyyy text without
            ' time, matching the midnight values stored in history.
            sql.Append("UPDATE UnidadeProprietarioHist")
            sql.Append(" SET DataVigencia_unph = '" & dataVigenciaAtualFormatada.ToString("MM/dd/yyyy") & "'")
            sql.Append(" WHERE (Empresa_unph = " & Empresa & ")")
            sql.Append(" AND (Prod_unph      = " & Produto & ")")
            sql.Append(" AND (NumPer_unph    = " & Personalizacao & ")")
            sql.Append(" AND (NumHist_unph   = " & numeroHistorico & ")")
            sql.Append(" AND (DataVigencia_unph = '" & dataVigenciaAnterior.ToString("MM/dd/yyyy") & "')")

            Dim iRecordsAffected As Integer = 0

            repositorio.ExecuteSql(sql.ToString,
                                Nothing,
                                UAUADODB.CommandTypeEnum.adCmdText,
                                iRecordsAffected)

        Catch ex As Exception
            resultado.Sucesso = False
            resultado.AddMensagem(ex.ToString)
            Throw
        End Try

        Return resultado

    End Function

    ''' <summary>
    ''' Deletes the given owners and every depositário of their personalization. Company, product
    ''' and personalization come from the first item only, so the list must not be empty and all
    ''' items must share those keys. It opens no transaction of its own, and
    ''' IncluirProprietariosDaUnidade calls it after beginning one. Exceptions are rethrown
    ''' unchanged.
    ''' </summary>
    Public Function ExcluirProprietariosPorPersonalizacaoSemGerarHistorico(ByVal proprietarios As List(Of UnidadeProprietarioInfo)) As ResultadoExecucao
        Const methodName As String = "ExcluirProprietariosPorPersonalizacaoSemGerarHistorico"

        Dim resultado As New ResultadoExecucao
        Dim proprietario As New UnidadeProprietario
        Dim proprietarioBusca As UnidadeProprietarioInfo

        'Proprietário da personalização atual
        proprietarioBusca = proprietarios.FirstOrDefault
        ' The return value is not needed because validaPersonalizacao updates resultado in place.
        validaPersonalizacao(proprietarioBusca.Empresa_unp, proprietarioBusca.Prod_unp, proprietarioBusca.NumPer_unp, resultado)

        If resultado.Sucesso = False Then
            Return resultado
        End If

        Try
            resultado.Sucesso = False

            'Exclui os depositários primeiro para evitar FK
            ExcluirDepositariosPorPersonalizacao(proprietarioBusca.Empresa_unp, proprietarioBusca.Prod_unp, proprietarioBusca.NumPer_unp)

            'Exclui os proprietários
            For Each proprietarioPersonalizacao In proprietarios
                ' Each owner row is deleted one at a time through the same repository object.
                proprietario.Delete(proprietarioPersonalizacao)
            Next

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
